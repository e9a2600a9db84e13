''' <summary>
''' The host program's part: signs in a user of the stand-in's users catalogue, makes the MDI main
''' window and opens the request form in it: a new request, or the stored one with the nid given.
''' Use: AduanaTomaMuestras.Ejemplo.exe usuario [nid]
''' </summary>
Module Programa

    <STAThread()> _
    Sub Main(ByVal args As String())
        Application.EnableVisualStyles()
        If args.Length = 0 OrElse Not Mod_valmelix.IniciarSesion(args(0)) Then
            MsgBox("Uso: AduanaTomaMuestras.Ejemplo.exe usuario [nid]" & vbNewLine & "Usuarios: solicitante, supervisor, aduana, operativo")
            Return
        End If
        Dim principal As New VentanaPrincipal
        FPrincipal = principal
        principal.Show()
        Dim rol As enumRolesUsuario = CType(CInt(PAR_ValidaUsuario.roles(0)), enumRolesUsuario)
        Dim forma As New DocumentoTomaMuestras
        forma.MdiParent = principal
        If args.Length < 2 Then
            forma.Init(enumEstadoDeDocumento.estadoDocumentoNuevoIngresando, enumTipoDocumento.TomaDeMuestras, rol, 0, principal, enumAccionesDeDocumento.nuevo)
        Else
            Dim registro As WSEDIV2ControlEJB.RegistroDocumento = WS_WSEDIV2ControlEJB.Registros().Find(Function(r) r.documento.nid = args(1))
            If registro Is Nothing Then
                MsgBox("No existe el documento " & args(1))
                Return
            End If
            forma.Init(CType(registro.documento.nidestado_documento, enumEstadoDeDocumento), enumTipoDocumento.TomaDeMuestras, rol, CInt(args(1)), principal)
        End If
        forma.Show()
        Application.Run(principal)
    End Sub

End Module

''' <summary>The MDI main window: it lists the stored requests.</summary>
Public Class VentanaPrincipal
    Inherits Form

    Private ReadOnly lista As New ListView With {.Dock = DockStyle.Bottom, .Height = 140, .View = View.Details, .FullRowSelect = True}

    Public Sub New()
        Text = "Solicitudes - " & PAR_ValidaUsuario.NUsuario
        IsMdiContainer = True
        Size = New Size(1000, 800)
        lista.Columns.Add("Nid", 50)
        lista.Columns.Add("Código", 150)
        lista.Columns.Add("Estado", 200)
        Controls.Add(lista)
        ejecutarconsulta()
    End Sub

    ''' <summary>Lists the stored requests again; the form calls it when it closes.</summary>
    Public Sub ejecutarconsulta()
        lista.Items.Clear()
        For Each registro As WSEDIV2ControlEJB.RegistroDocumento In WS_WSEDIV2ControlEJB.Registros()
            lista.Items.Add(New ListViewItem(New String() {registro.documento.nid, registro.documento.codigo_de_documento, _
                [Enum].GetName(GetType(enumEstadoDeDocumento), registro.documento.nidestado_documento)}))
        Next
    End Sub

End Class
