' Stand-in for the MdlGeneralesEX module Mod_valmelix (the maker's library can't be had here):
' the signed-in user, read from the stand-in's users catalogue usuarios.xml, and the checks of
' roles and of the permission to create that read it.
Public Module Mod_valmelix

    ''' <summary>The signed-in user.</summary>
    Public PAR_ValidaUsuario As clUsuarioValidado

    ''' <summary>Signs in the user of the catalogue with this login; False when there is none.</summary>
    Public Function IniciarSesion(ByVal pLogin As String) As Boolean
        PAR_ValidaUsuario = Usuarios.Find(Function(u) u.login = pLogin)
        If PAR_ValidaUsuario Is Nothing Then Return False
        PAR_ClsValidaUsuario = New WSEDIV2ControlEJB.ClsValidaUsuario With { _
            .nidempresa = PAR_ValidaUsuario.nidempresa, .nidusuario = PAR_ValidaUsuario.nidusuario}
        Return True
    End Function

    Friend Function BuscarUsuario(ByVal pNidUsuario As String) As clUsuarioValidado
        Return Usuarios.Find(Function(u) u.nidusuario = pNidUsuario)
    End Function

    Private Function Usuarios() As List(Of clUsuarioValidado)
        Dim catalogo As New DataSet
        catalogo.ReadXml(GetType(Mod_valmelix).Assembly.GetManifestResourceStream("usuarios.xml"))
        Dim lista As New List(Of clUsuarioValidado)
        For Each fila As DataRow In catalogo.Tables("usuario").Rows
            lista.Add(New clUsuarioValidado With {.login = fila("login"), .nidusuario = fila("nidusuario"), _
                .nidempresa = fila("nidempresa"), .razon_Social = fila("razon_Social"), .nombre = fila("nombre"), _
                .apellido_Paterno = fila("apellido_Paterno"), .apellido_Materno = fila("apellido_Materno"), _
                .patente = fila("patente"), .roles = CStr(fila("roles")).Split(","c), .miembroAPI = CBool(fila("api"))})
        Next
        Return lista
    End Function

    ''' <summary>True when the signed-in user has the role.</summary>
    Public Function tieneElRolUsuario(ByVal pRol As Integer) As Boolean
        Return PAR_ValidaUsuario IsNot Nothing AndAlso PAR_ValidaUsuario.roles.Contains(CStr(pRol))
    End Function

    ''' <summary>Members of the API company may not create documents.</summary>
    Public Function validaPermisoDeCreacion(ByVal pTipoDocumento As mdlGenerales.enumTipoDocumento) As Boolean
        Return PAR_ValidaUsuario IsNot Nothing AndAlso Not PAR_ValidaUsuario.miembroAPI
    End Function

End Module

''' <summary>A user of the catalogue.</summary>
Public Class clUsuarioValidado
    Public login, nidusuario, nidempresa, razon_Social, nombre, apellido_Paterno, apellido_Materno, patente As String
    Public roles As String()
    Public miembroAPI As Boolean

    Public ReadOnly Property NUsuario() As String
        Get
            Return nombre & " " & apellido_Paterno & " " & apellido_Materno
        End Get
    End Property
End Class
