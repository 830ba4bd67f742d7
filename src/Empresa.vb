' Loads one company's identification, contact and withholding settings from the DataSet returned
' by Ws.CargarEmpresa, reading only the first row of the first table. Call CargarEmpresa before
' reading the properties, because until then each one holds its declared default.
Imports System.Data

Public Class Empresa
    Public Property Rif As String = ""
    Public Property Compañia As String = ""
    Public Property Direccion As String = ""
    Public Property Telefono1 As String = ""
    Public Property Telefono2 As String = ""
    Public Property Correo As String = ""
    Public Property Web As String = ""
    Public Property IGTF As Boolean = False
    Public Property CodRetencion As String = ""
    Public Property NomRetencion As String = ""
    Public Property PorcRetencion As Decimal = 0
    Public Property TipoContribuyente As String = ""
    ''' <summary>
    ''' Backing store for IdCompaniaLicencia; the public property only passes values through.
    ''' </summary>
    Private Property _IdCompaniaLicencia As Integer = 0

    Public Property IdCompaniaLicencia As Integer
        Get
            Return _IdCompaniaLicencia
        End Get
        Set(value As Integer)
            _IdCompaniaLicencia = value
        End Set
    End Property

    Public Sub CargarEmpresa()
        Dim DtsE As New DataSet
        ' The DataSet created above is replaced by the returned one.
        DtsE = Ws.CargarEmpresa

        ' If no table comes back, every property keeps its current value.
        If DtsE.Tables.Count > 0 Then
            ' An empty table resets the fields, but TipoContribuyente becomes "O" rather than
            ' empty, and IdCompaniaLicencia comes from DesEncripta applied to a fixed string.
            If DtsE.Tables(0).Rows.Count = 0 Then ' rif, RazonSocial, Direccion, Telefono, Correo 
                Rif = ""
                Compañia = ""
                Direccion = ""
                Telefono1 = ""
                Telefono2 = ""
                Correo = ""
                Web = ""
                IGTF = False
                CodRetencion = ""
                NomRetencion = ""
                PorcRetencion = 0
                TipoContribuyente = "O"
                IdCompaniaLicencia = DesEncripta("1E")

            Else
                ' Each field is converted implicitly from Object, so these columns must hold
                ' non-null values of compatible types.
                Rif = DtsE.Tables(0).Rows(0)("Rif")
                Compañia = DtsE.Tables(0).Rows(0)("RazonSocial")
                Direccion = DtsE.Tables(0).Rows(0)("Direccion")
                Telefono1 = DtsE.Tables(0).Rows(0)("Telefono")
                Telefono2 = DtsE.Tables(0).Rows(0)("Telefono1")
                Correo = DtsE.Tables(0).Rows(0)("Correo")
                Web = DtsE.Tables(0).Rows(0)("PaginaWeb")
                IGTF = DtsE.Tables(0).Rows(0)("IGTF")
                CodRetencion = DtsE.Tables(0).Rows(0)("CodigoRetencion")
                NomRetencion = DtsE.Tables(0).Rows(0)("NombreRetencion")
                PorcRetencion = DtsE.Tables(0).Rows(0)("PorcRetencion")
                TipoContribuyente = DtsE.Tables(0).Rows(0)("TipoContribuyente")
                IdCompaniaLicencia = DesEncripta(DtsE.Tables(0).Rows(0)("IDCompania"))

            End If
        End If
    End Sub

End Class
