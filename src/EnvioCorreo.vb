' Generates a Crystal Reports PDF of unbilled delivery orders from web-service data and emails it
' as an attachment to a fixed recipient list. EnviarCorreoSeniat drives the flow: it stores the
' server time in the shared FechaServidor, then calls ConsolidarReportes to load the template,
' fill parameters and data, and export the PDF to disk. When that returns "0", it calls
' EnviarCorreo, which rebuilds the file path from the same date and attaches the file. The report
' document, its export options and the date are shared fields, so each step depends on the
' previous one having set them. Failures come back as strings and are logged rather than rethrown.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.IO
Imports EVSAZA.Globales
Imports EVSAZA.InterConectadosLib

Public Class EnvioCorreo

    ''' <summary>
    ''' Shared across runs; each call to ConsolidarReportes loads the template into this same
    ''' instance again.
    ''' </summary>
    Private Shared CRDocument As New ReportDocument
    Friend Shared rptDiskOptions As New DiskFileDestinationOptions()
    Friend Shared rptOpciones As ExportOptions
    Friend Shared CrFormatTypeOptions As New PdfRtfWordFormatOptions()
    Private Shared rutaArchivos As String = My.Application.Info.DirectoryPath & "\Reportes\crystal\"
    Private Shared rutaArchivosPDF As String = My.Application.Info.DirectoryPath & "\Reportes\PDF"
    ''' <summary>
    ''' Set only by EnviarCorreoSeniat and read by both path builders, so it must be assigned before
    ''' either of them runs.
    ''' </summary>
    Private Shared FechaServidor As Date


    ''' <summary>
    ''' Builds the unbilled delivery-order PDF and emails it. Failures from report building are
    ''' written to the log; exceptions raised outside it are written to the log as well.
    ''' </summary>
    Public Shared Sub EnviarCorreoSeniat()
        Try
            ' Reading the server time once, before both steps, keeps the date in the exported file
            ' name equal to the date in the attachment path.
            FechaServidor = GetServerTimeOrDefault()
            Dim respuesta As String = ConsolidarReportes()

            ' "0" is the success marker; any other value is an error message produced by
            ' ConsolidarReportes.
            If respuesta = "0" Then
                EnviarCorreo()
            Else
                ErrorLog(respuesta)
            End If
        Catch ex As Exception
            ErrorLog("Error: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns "0" after the PDF is written, or a message starting with "Error:" for the step that
    ''' failed. The web-service call and the copy sit outside the Try, so their exceptions reach the
    ''' catch in EnviarCorreoSeniat instead.
    ''' </summary>
    Private Shared Function ConsolidarReportes() As String
        Dim Resultado As String

        Dim ds As New DataSet

        ds = Ws.GetNotaDeEntregaPorFacturarPeriodosAnterioresReporte()

        ' Data_Reporte is a shared field outside this class; it is replaced with a copy of the
        ' fetched set, which then becomes the report's data source.
        Data_Reporte = Nothing
        Data_Reporte = ds.Copy()

        Try

            CRDocument.Load(rutaArchivos & "Ordenes de Entrega No Facturadas.rpt")

            CRDocument.SetParameterValue("compañia", "")
            CRDocument.SetParameterValue("rif", "")
            CRDocument.SetParameterValue("direccion", "")
            CRDocument.SetParameterValue("telefono", "")
            CRDocument.SetParameterValue("web", "")
            CRDocument.SetParameterValue("correo", "")
            CRDocument.SetParameterValue("usuario", "")

            CRDocument.SetDataSource(Data_Reporte)


            ' These capitalised names carry the company details and the logo path that the report
            ' prints; the user name is fixed as "ADMIN".
            CRDocument.SetParameterValue("Compañia", ConfigEmpresa.Compañia)
            CRDocument.SetParameterValue("Rif", ConfigEmpresa.Rif)
            CRDocument.SetParameterValue("Direccion", ConfigEmpresa.Direccion)
            CRDocument.SetParameterValue("Telefono", ConfigEmpresa.Telefono1)
            CRDocument.SetParameterValue("Web", ConfigEmpresa.Web)
            CRDocument.SetParameterValue("Correo", ConfigEmpresa.Correo)
            CRDocument.SetParameterValue("Usuario", "ADMIN")
            CRDocument.SetParameterValue("RutaLogo", rutaArchivos & ConfigPOS.LogoReportes)

            Dim rangoReporte As String
            ' Day and month are zero padded: 5 March 2024 gives "05032024". EnviarCorreo rebuilds this string from
            ' the same FechaServidor, and the two must match.
            rangoReporte = FechaServidor.Day.ToString("00") & FechaServidor.Month.ToString("00") & FechaServidor.Year

            ' Both the PDF folder and its SENIAT subfolder must exist before export. Each creation
            ' is checked again with Directory.Exists, and an error string is returned if the
            ' folder is still missing or creation throws.
            If Not (Directory.Exists(rutaArchivosPDF)) Then

                Try
                    My.Computer.FileSystem.CreateDirectory(rutaArchivosPDF)
                    If Not (Directory.Exists(rutaArchivosPDF)) Then
                        Resultado = String.Format("Error: No es posible crear el directorio '{0}'", rutaArchivosPDF)
                        Return Resultado
                    Else

                        If Not (Directory.Exists(rutaArchivosPDF & "\SENIAT")) Then
                            Try
                                My.Computer.FileSystem.CreateDirectory(rutaArchivosPDF & "\SENIAT")

                                If Not (Directory.Exists(rutaArchivosPDF & "\SENIAT")) Then
                                    Resultado = String.Format("Error: No es posible crear el directorio '{0}'", rutaArchivosPDF & "\SENIAT")
                                    Return Resultado
                                End If

                            Catch ex As Exception
                                Resultado = String.Format("Error: No es posible crear el directorio '{0}' {1} {2}", rutaArchivosPDF & "\SENIAT", vbCrLf, ex.Message)
                                Return Resultado
                            End Try
                        End If

                    End If
                Catch ex As Exception
                    Resultado = String.Format("Error: No es posible crear el directorio '{0}' {1} {2}", rutaArchivosPDF, vbCrLf, ex.Message)
                    Return Resultado
                End Try

            ElseIf (Directory.Exists(rutaArchivosPDF)) Then
                If Not (Directory.Exists(rutaArchivosPDF & "\SENIAT")) Then
                    Try
                        My.Computer.FileSystem.CreateDirectory(rutaArchivosPDF & "\SENIAT")
                        If Not (Directory.Exists(rutaArchivosPDF & "\SENIAT")) Then
                            Resultado = String.Format("Error: No es posible crear el directorio '{0}'", rutaArchivosPDF & "\SENIAT")
                            Return Resultado
                        End If

                    Catch ex As Exception
                        Resultado = String.Format("Error: No es posible crear el directorio '{0}' {1} {2}", rutaArchivosPDF & "\SENIAT", vbCrLf, ex.Message)
                        Return Resultado
                    End Try
                End If
            End If

            ' For company "X" on 5 March 2024 this gives "...\Reportes\PDF\SENIAT\Ordenes de
            ' Entrega No Facturadas X 05032024.pdf".
            rptDiskOptions.DiskFileName = rutaArchivosPDF & "\SENIAT\" & "Ordenes de Entrega No Facturadas" & " " & ConfigEmpresa.Compañia & " " & rangoReporte & ".pdf"

            ' The options object belongs to the document and is set here to write a PDF to the
            ' disk path above.
            rptOpciones = CRDocument.ExportOptions
            With rptOpciones
                .ExportDestinationType = ExportDestinationType.DiskFile
                .ExportFormatType = ExportFormatType.PortableDocFormat
                .DestinationOptions = rptDiskOptions
                .FormatOptions = CrFormatTypeOptions
            End With
            CRDocument.Export()

            Resultado = "0"
            Return Resultado

        Catch ex As Exception
            Resultado = "Error: " & ex.Message
            Return Resultado
        End Try


    End Function

    ''' <summary>
    ''' Returns False if any exception is raised and True otherwise. The value returned by
    ''' Globales.EnviarCorreo is not inspected, so True means only that no exception occurred.
    ''' </summary>
    Private Shared Async Function EnviarCorreo() As Task(Of Boolean)
        Try
            Dim rangoReporte As String
            rangoReporte = FechaServidor.Day.ToString("00") & FechaServidor.Month.ToString("00") & FechaServidor.Year


            Dim Asunto As String = String.Format("Notificación de Ordenes de Entrega No Facturadas {0}", ConfigEmpresa.Compañia)


            ' The path must name the file that ConsolidarReportes exported; it is built from the
            ' same folder, company name and date string.
            Dim rutaArchivos As String = String.Format("{0}\SENIAT\\Ordenes de Entrega No Facturadas {1} {2}.pdf", rutaArchivosPDF, ConfigEmpresa.Compañia, rangoReporte)

            ' The recipient list is fixed here and always holds two addresses.
            Dim Correos As New List(Of String)
            Correos.Add("controlfacturacion@seniat.gob.ve")
            Correos.Add("soporte@proveedor.example")
            Dim rutaArchivo As New List(Of String)
            rutaArchivo.Add(rutaArchivos)


            ' The subject text is also passed as the message body, and the company name is passed
            ' as the final argument.
            Dim resultadoCorreo = Await Globales.EnviarCorreo(Correos, rutaArchivo, Asunto, String.Format("Notificación de Ordenes de Entrega No Facturadas {0}", ConfigEmpresa.Compañia), Globales.ConfigEmpresa.Compañia)
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
End Class
