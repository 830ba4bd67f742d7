' Applies numbered SQL script files from a local folder to a database through a web service proxy,
' then moves or deletes each applied file. ActualizarBaseDatos drives the run: it asks the service
' to ensure its control table, gets the last executed number, collects local files whose numeric
' names exceed it in ascending order, sends each file's text to the service, updates a progress
' bar and disposes of the file. SincronizarScriptsLocales disposes of local files that the service
' already lists as executed. The folder paths and the move-or-delete choice are shared fields read
' by ProcesarScriptLocal, so ConfigurarMovimientoScripts must be called before a run for it to
' take effect.
Imports System.IO
Imports System.Text

Public Class StandAloneUpdaterClient
    ''' <summary>
    ''' Service proxy used by every remote call in this class; the constructor sets its token and
    ''' Url before any call.
    ''' </summary>
    Dim WsUpDtSTDA As New ServicioUpDateSTDA.StandAloneUpdateService
    Private AutToken As New ServicioUpDateSTDA.AutorizationToken

    Private _scriptsFolderPath As String = $"{My.Application.Info.DirectoryPath}\ScriptsUpdateDBStda"
    Private _webServiceUrl As String = "http://localhost:7036/StandAloneUpdateService.Asmx"
    Private _eliminarScriptsAlEjecutar As Boolean = True
    Private _moverScriptsEnLugarDeEliminar As Boolean = False
    Private _executedFolderPath As String
    Private _timeoutSeconds As Integer

    ''' <summary>
    ''' The scripts folder is created here, so the later Directory.GetFiles calls find it, but the
    ''' Executed folder is created only by ConfigurarMovimientoScripts when moving is enabled.
    ''' </summary>
    Public Sub New()
        AutToken.Token = Globales.AuthorizationToken.Token
        WsUpDtSTDA.AutorizationTokenValue = AutToken
        WsUpDtSTDA.Url = _webServiceUrl
        _executedFolderPath = System.IO.Path.Combine(_scriptsFolderPath, "Executed")
        _timeoutSeconds = 300
        If Not Directory.Exists(_scriptsFolderPath) Then
            Directory.CreateDirectory(_scriptsFolderPath)
        End If
    End Sub

    Public Sub SetTimeout(ByVal seconds As Integer)
        _timeoutSeconds = seconds
    End Sub

    ''' <summary>
    ''' When mover is False the executed path is left unchanged, and ProcesarScriptLocal falls back
    ''' to deleting files because _eliminarScriptsAlEjecutar starts as True.
    ''' </summary>
    Public Sub ConfigurarMovimientoScripts(ByVal mover As Boolean, Optional ByVal executedFolderName As String = "Executed")
        _moverScriptsEnLugarDeEliminar = mover
        If mover Then
            _executedFolderPath = System.IO.Path.Combine(_scriptsFolderPath, executedFolderName)
            If Not Directory.Exists(_executedFolderPath) Then
                Directory.CreateDirectory(_executedFolderPath)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns False if the control table is not ensured, a result is null or unsuccessful, or any
    ''' exception occurs; scripts applied before the failure have already been disposed of, and the
    ''' failing file stays in the folder.
    ''' </summary>
    Public Function ActualizarBaseDatos() As Boolean
        Try
            If Not AsegurarTablaControl() Then
                Return False
            End If

            Dim ultimoScriptEjecutado As Integer = ObtenerUltimoScriptEjecutado()
            Dim scriptsPendientes As List(Of ScriptInfoLocal) = ObtenerScriptsPendientesLocales(ultimoScriptEjecutado)

            If scriptsPendientes.Count = 0 Then
                Return True
            End If

            Dim totalScripts As Integer = scriptsPendientes.Count
            Dim scriptsProcesados As Integer = 0

            ' The run stops at the first failed script, so scripts after it are not sent.
            For Each script As ScriptInfoLocal In scriptsPendientes
                scriptsProcesados += 1
                Dim resultado As ServicioUpDateSTDA.ScriptExecutionResult = EjecutarScriptRemoto(script)

                If resultado Is Nothing OrElse Not resultado.Success Then
                    Return False
                End If

                ' This is the fraction still remaining, so the bar shows the completed share; with
                ' 4 scripts, after the first one (4-1)/4*100 = 75 and the bar gets 25.
                Dim porcentajeAvance As Double = ((Convert.ToDouble(totalScripts) - scriptsProcesados) / Convert.ToDouble(totalScripts)) * 100
                Frm_ActualizadorStandAlone.ProgressBar1.Value = 100 - porcentajeAvance

                ' The file is disposed of only after a successful result, so a file left behind is
                ' one without a confirmed run.
                ProcesarScriptLocal(script)
            Next

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns how many matching files were handed to ProcesarScriptLocal; that method swallows its
    ''' own errors, so the count can include files that were not removed, and an exception here
    ''' returns the count so far.
    ''' </summary>
    Public Function SincronizarScriptsLocales() As Integer
        Dim scriptsEliminados As Integer = 0
        Try
            Dim scriptsEjecutados As List(Of Integer) = ObtenerScriptsEjecutados()
            Dim archivosScripts() As String = Directory.GetFiles(_scriptsFolderPath, "*.sql")
            For Each archivo As String In archivosScripts
                Dim numeroScript As Integer
                ' Only names that parse as integers qualify, so "001.sql" counts as script 1.
                If Integer.TryParse(Path.GetFileNameWithoutExtension(archivo), numeroScript) AndAlso scriptsEjecutados.Contains(numeroScript) Then
                    Dim scriptLocal As New ScriptInfoLocal() With {
                        .Number = numeroScript,
                        .FileName = Path.GetFileName(archivo),
                        .FullPath = archivo
                    }
                    ProcesarScriptLocal(scriptLocal)
                    scriptsEliminados += 1
                End If
            Next
        Catch ex As Exception
        End Try
        Return scriptsEliminados
    End Function

    Private Function ObtenerUltimoScriptEjecutado() As Integer
        Return WsUpDtSTDA.ObtenerUltimoScriptEjecutado()
    End Function

    Private Function AsegurarTablaControl() As Boolean
        Return WsUpDtSTDA.AsegurarTablaControl()
    End Function

    Private Function ObtenerScriptsEjecutados() As List(Of Integer)
        Dim scriptsArray() As Integer = WsUpDtSTDA.ObtenerScriptsEjecutados()
        ' A null array from the service is treated as no scripts executed.
        If scriptsArray Is Nothing Then
            Return New List(Of Integer)()
        End If
        Return scriptsArray.ToList()
    End Function

    Private Function EjecutarScriptRemoto(ByVal script As ScriptInfoLocal) As ServicioUpDateSTDA.ScriptExecutionResult
        ' The file is read with the platform default encoding, and its whole text is sent in one
        ' call.
        Dim contenidoScript As String = System.IO.File.ReadAllText(script.FullPath, System.Text.Encoding.Default)
        Return WsUpDtSTDA.EjecutarScript(script.Number, script.FileName, contenidoScript)
    End Function

    Private Function ObtenerScriptsPendientesLocales(ByVal ultimoScriptEjecutado As Integer) As List(Of ScriptInfoLocal)
        Dim scripts As New List(Of ScriptInfoLocal)()
        If Not Directory.Exists(_scriptsFolderPath) Then
            Return scripts
        End If
        Dim archivosScripts() As String = Directory.GetFiles(_scriptsFolderPath, "*.sql")
        For Each archivo As String In archivosScripts
            Dim numeroScriptStr As String = Path.GetFileNameWithoutExtension(archivo)
            Dim numeroScript As Integer
            ' Files whose names are not integers are skipped silently.
            If Integer.TryParse(numeroScriptStr, numeroScript) Then
                If numeroScript > ultimoScriptEjecutado Then
                    scripts.Add(New ScriptInfoLocal() With {
                        .Number = numeroScript,
                        .FileName = Path.GetFileName(archivo),
                        .FullPath = archivo
                    })
                End If
            End If
        Next
        ' Sorting by the number keeps 9.sql before 10.sql, which plain name order would reverse.
        Return scripts.OrderBy(Function(s) s.Number).ToList()
    End Function

    Private Sub ProcesarScriptLocal(ByVal script As ScriptInfoLocal)
        Try
            If _moverScriptsEnLugarDeEliminar Then
                Dim rutaDestino As String = System.IO.Path.Combine(_executedFolderPath, script.FileName)
                ' On a name clash the moved file gets a timestamp suffix, e.g. 5.sql becomes
                ' 5_yyyyMMdd_HHmmss.sql.
                If File.Exists(rutaDestino) Then
                    Dim nombreSinExtension As String = System.IO.Path.GetFileNameWithoutExtension(script.FileName)
                    Dim extension As String = System.IO.Path.GetExtension(script.FileName)
                    Dim timestamp As String = DateTime.Now.ToString("yyyyMMdd_HHmmss")
                    rutaDestino = Path.Combine(_executedFolderPath, $"{nombreSinExtension}_{timestamp}{extension}")
                End If
                File.Move(script.FullPath, rutaDestino)
            ElseIf _eliminarScriptsAlEjecutar Then
                File.Delete(script.FullPath)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub AgregarScriptLocal(ByVal scriptNumber As Integer, ByVal scriptContent As String)
        ' The file is named by the number alone, so an existing script with that number is
        ' overwritten.
        Dim rutaArchivo As String = System.IO.Path.Combine(_scriptsFolderPath, $"{scriptNumber}.sql")
        System.IO.File.WriteAllText(rutaArchivo, scriptContent, System.Text.Encoding.UTF8)
    End Sub

    Public Sub LimpiarCarpetaScripts()
        Dim archivosScripts() As String = System.IO.Directory.GetFiles(_scriptsFolderPath, "*.sql")
        For Each archivo As String In archivosScripts
            ' Each delete has its own Try, so one locked file does not stop the rest.
            Try
                System.IO.File.Delete(archivo)
            Catch
            End Try
        Next
    End Sub
End Class

''' <summary>
''' Describes one local script file, with Number parsed from its file name.
''' </summary>
Public Class ScriptInfoLocal
    Public Property Number As Integer
    Public Property FileName As String
    Public Property FullPath As String
End Class

Public Class ScriptExecutionResult
    Public Property Success As Boolean
    Public Property Message As String
    Public Property ScriptNumber As Integer
    Public Property ErrorMessage As String
End Class

Public Class ScriptData
    Public Property Number As Integer
    Public Property Name As String
    Public Property Content As String
End Class

Public Class DatabaseStatus
    Public Property UltimoScriptEjecutado As Integer
    Public Property TotalScriptsEjecutados As Integer
    Public Property TablaControlExiste As Boolean
    Public Property ConexionExitosa As Boolean
    Public Property UltimaEjecucion As DateTime?
    Public Property ErrorMessage As String
End Class
