' Stand-in for the MdlGeneralesEX base form DefaultForm, its toolbar BarraSuperior and the
' interface MFB (the maker's library can't be had here): the toolbar, the error provider, the
' document state and the document steps that go through the document service.

''' <summary>What every document form implements.</summary>
Public Interface MFB
    Function ValidaCampos() As Integer
    Function actualizacionDeDocumento() As Boolean
    Sub EnlazarControles()
    Sub habilitarDeshabilitarCaptura()
End Interface

''' <summary>The document toolbar: one button and one event per action.</summary>
Public Class BarraSuperior
    Inherits ToolStrip

    Public Event ApiNuevo_Click()
    Public Event ApiGrabar_Click()
    Public Event ApiAprobar_Click()
    Public Event ApiRechazar_Click()
    Public Event ApiCopiarDocumento_Click()
    Public Event ApiImpresion_Click()
    Public Event ApiIncidencias_Click()
    Public Event ApiAutoasignar_Click()
    Public Event ApiDesHacer_Click()
    Public Event ApiIzq_Click()
    Public Event ApiDer_Click()
    Public Event ApiCerrar_Click()

    Public ReadOnly tlbarBtnNuevo As New ToolStripButton("Nuevo")
    Public ReadOnly tlbarBtnGrabar As New ToolStripButton("Grabar")
    Public ReadOnly tlbarBtnAprobar As New ToolStripButton("Aprobar")
    Public ReadOnly tlbarBtnRechazar As New ToolStripButton("Rechazar")
    Public ReadOnly tlbarBtnCopiarDocumento As New ToolStripButton("Copiar")
    Public ReadOnly tlbarBtnImpresion As New ToolStripButton("Imprimir") With {.Enabled = False}
    Public ReadOnly tlbarBtnIncidencias As New ToolStripButton("Incidencias")
    Public ReadOnly tlbarBtnAutoasignar As New ToolStripButton("Autoasignar")
    Public ReadOnly tlbarBtnDesHacer As New ToolStripButton("Deshacer")
    Public ReadOnly tlbarBtnIzq As New ToolStripButton("<")
    Public ReadOnly tlbarBtnDer As New ToolStripButton(">")
    Public ReadOnly tlbarBtnCerrar As New ToolStripButton("Cerrar")

    Public Sub New()
        MyBase.New()
        Name = "BarraSuperior1"
        Dock = DockStyle.Top
        Items.AddRange(New ToolStripItem() {tlbarBtnNuevo, tlbarBtnGrabar, tlbarBtnAprobar, tlbarBtnRechazar, tlbarBtnCopiarDocumento, _
            tlbarBtnImpresion, tlbarBtnIncidencias, tlbarBtnAutoasignar, tlbarBtnDesHacer, tlbarBtnIzq, tlbarBtnDer, tlbarBtnCerrar})
        AddHandler tlbarBtnNuevo.Click, Sub() RaiseEvent ApiNuevo_Click()
        AddHandler tlbarBtnGrabar.Click, Sub() RaiseEvent ApiGrabar_Click()
        AddHandler tlbarBtnAprobar.Click, Sub() RaiseEvent ApiAprobar_Click()
        AddHandler tlbarBtnRechazar.Click, Sub() RaiseEvent ApiRechazar_Click()
        AddHandler tlbarBtnCopiarDocumento.Click, Sub() RaiseEvent ApiCopiarDocumento_Click()
        AddHandler tlbarBtnImpresion.Click, Sub() RaiseEvent ApiImpresion_Click()
        AddHandler tlbarBtnIncidencias.Click, Sub() RaiseEvent ApiIncidencias_Click()
        AddHandler tlbarBtnAutoasignar.Click, Sub() RaiseEvent ApiAutoasignar_Click()
        AddHandler tlbarBtnDesHacer.Click, Sub() RaiseEvent ApiDesHacer_Click()
        AddHandler tlbarBtnIzq.Click, Sub() RaiseEvent ApiIzq_Click()
        AddHandler tlbarBtnDer.Click, Sub() RaiseEvent ApiDer_Click()
        AddHandler tlbarBtnCerrar.Click, Sub() RaiseEvent ApiCerrar_Click()
    End Sub
End Class

''' <summary>The base of every document form.</summary>
Public Class DefaultForm
    Inherits Form

    Protected Friend WithEvents BarraSuperior1 As BarraSuperior
    Protected Friend errorProviderForm As ErrorProvider

    Protected Friend gEstadoDocumentoActual As mdlGenerales.enumEstadoDeDocumento
    Protected Friend gTipoDocumento As mdlGenerales.enumTipoDocumento
    Protected Friend pTipoRolDocumento As mdlGenerales.enumRolesUsuario
    Protected Friend gobjEJBDocumento As WSEDIV2ControlEJB.ClsDocumento
    Protected Friend gobjParent As Object
    Protected Friend gblnHuboCambios As Boolean

    Public Sub New()
        BarraSuperior1 = New BarraSuperior
        errorProviderForm = New ErrorProvider With {.ContainerControl = Me}
        Controls.Add(BarraSuperior1)
    End Sub

    Private ReadOnly Property HayDocumento() As Boolean
        Get
            Return gobjEJBDocumento IsNot Nothing AndAlso Not String.IsNullOrEmpty(gobjEJBDocumento.nid)
        End Get
    End Property

    ''' <summary>
    ''' Plain per-state rules: a new or draft document can be started again and saved; a sent one
    ''' saved, and approved or rejected by a role other than Solicita; any stored one copied; the
    ''' history and closing always. The print button is left to the form.
    ''' </summary>
    Public Overridable Sub habilitaBotonesPorEstado(ByVal pEstado As mdlGenerales.enumEstadoDeDocumento, ByVal pRol As mdlGenerales.enumRolesUsuario, _
                                                    ByVal pTipoDocumento As String, ByVal pDocumento As WSEDIV2ControlEJB.ClsDocumento)
        Dim borrador As Boolean = pEstado = mdlGenerales.enumEstadoDeDocumento.estadoDocumentoNuevoIngresando Or pEstado = mdlGenerales.enumEstadoDeDocumento.EnElaboracion
        Dim enviado As Boolean = pEstado = mdlGenerales.enumEstadoDeDocumento.Enviada_por_el_Informador Or pEstado = mdlGenerales.enumEstadoDeDocumento.Recuperada_de_Enviada_por_el_Informador
        BarraSuperior1.tlbarBtnNuevo.Enabled = borrador
        BarraSuperior1.tlbarBtnGrabar.Enabled = borrador Or enviado
        BarraSuperior1.tlbarBtnAprobar.Enabled = enviado And pRol <> mdlGenerales.enumRolesUsuario.Solicita
        BarraSuperior1.tlbarBtnRechazar.Enabled = enviado And pRol <> mdlGenerales.enumRolesUsuario.Solicita
        BarraSuperior1.tlbarBtnCopiarDocumento.Enabled = pDocumento IsNot Nothing AndAlso Not String.IsNullOrEmpty(pDocumento.nid)
        BarraSuperior1.tlbarBtnAutoasignar.Enabled = False
        BarraSuperior1.tlbarBtnDesHacer.Enabled = False
        BarraSuperior1.tlbarBtnIncidencias.Enabled = True
        BarraSuperior1.tlbarBtnCerrar.Enabled = True
    End Sub

    ''' <summary>Creates the document's header in the service: its nid and code.</summary>
    Public Sub obtenerCodigoDeDocumento(ByVal pTipoDocumento As String)
        gobjEJBDocumento.tipodocumento = CInt(pTipoDocumento)
        WS_WSEDIV2ControlEJB.CrearEncabezado(gobjEJBDocumento)
    End Sub

    ''' <summary>Assigns the document's task to the user; "" means the signed-in user.</summary>
    Public Function Autoasignar(ByVal pNidEmpresa As String, ByVal pNidUsuario As String) As Boolean
        If Not HayDocumento Then Return False
        Return WS_WSEDIV2ControlEJB.Autoasignar(gobjEJBDocumento.nid, If(pNidUsuario = "", PAR_ValidaUsuario.nidusuario, pNidUsuario))
    End Function

    ''' <summary>True when the document's task is free or the signed-in user's.</summary>
    Public Function validaAutoAsignacion(ByVal pMostrarMensaje As Boolean) As Boolean
        Dim registro As WSEDIV2ControlEJB.RegistroDocumento = WS_WSEDIV2ControlEJB.Leer(gobjEJBDocumento.nid)
        validaAutoAsignacion = registro IsNot Nothing AndAlso (registro.tarea = "" Or registro.tarea = PAR_ValidaUsuario.nidusuario)
        If pMostrarMensaje And Not validaAutoAsignacion Then MsgBox("La tarea esta asignada a otro usuario")
    End Function

    Public Function firmarDocumentoDigitalmente() As Boolean
        Return HayDocumento AndAlso WS_WSEDIV2ControlEJB.Firmar(gobjEJBDocumento.nid, PAR_ValidaUsuario.nidusuario)
    End Function

    ''' <summary>The document's digital signature, for the printed report.</summary>
    Public ReadOnly Property firmaReportes() As String
        Get
            Dim registro As WSEDIV2ControlEJB.RegistroDocumento = WS_WSEDIV2ControlEJB.Leer(gobjEJBDocumento.nid)
            Return If(registro Is Nothing, "", registro.firma)
        End Get
    End Property

    ''' <summary>The workflow step: a sent document becomes Aprobado.</summary>
    Public Function ControlDeFlujos(ByVal pNidEmpresa As String, ByVal pNidUsuario As String) As Boolean
        Return HayDocumento AndAlso WS_WSEDIV2ControlEJB.CambiarEstado(gobjEJBDocumento.nid, mdlGenerales.enumEstadoDeDocumento.Aprobado, pNidUsuario)
    End Function

    ''' <summary>A sent document becomes Rechazado, and the form's state with it.</summary>
    Public Sub RechazarDocumento()
        If HayDocumento AndAlso WS_WSEDIV2ControlEJB.CambiarEstado(gobjEJBDocumento.nid, mdlGenerales.enumEstadoDeDocumento.Rechazado, PAR_ValidaUsuario.nidusuario) Then
            gEstadoDocumentoActual = mdlGenerales.enumEstadoDeDocumento.Rechazado
            gobjEJBDocumento.nidestado_documento = gEstadoDocumentoActual
        Else
            MsgBox("El documento no puede ser rechazado")
        End If
    End Sub

    ''' <summary>Stores the file at pRuta with the document; the document's file list follows.</summary>
    Public Function almacenarArchivo(ByVal pRuta As String, ByVal pTipo As String, ByVal pDescripcion As String) As Boolean
        If Not HayDocumento Then Return False
        Dim archivos As WSEDIV2ControlEJB.ClsArchivo() = WS_WSEDIV2ControlEJB.AlmacenarArchivo(gobjEJBDocumento.nid, pRuta, PAR_ValidaUsuario.nidusuario)
        If archivos Is Nothing Then Return False
        gobjEJBDocumento.relacion_Archivos = archivos
        Return True
    End Function

    ''' <summary>A window listing the document's history: date, user and step.</summary>
    Public Sub mostrarIncidencias(ByVal pDocumento As WSEDIV2ControlEJB.ClsDocumento)
        If pDocumento Is Nothing Then Return
        Dim registro As WSEDIV2ControlEJB.RegistroDocumento = WS_WSEDIV2ControlEJB.Leer(pDocumento.nid)
        If registro Is Nothing Then Return
        Dim lista As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True}
        lista.Columns.Add("Fecha", 130)
        lista.Columns.Add("Usuario", 180)
        lista.Columns.Add("Incidencia", 160)
        For Each incidencia As WSEDIV2ControlEJB.ClsIncidencia In registro.incidencias
            lista.Items.Add(New ListViewItem(New String() {incidencia.fecha, incidencia.usuario, incidencia.accion}))
        Next
        Dim ventana As New Form With {.Name = "Incidencias", .Text = "Incidencias de " & pDocumento.codigo_de_documento, .Size = New Size(500, 300)}
        ventana.Controls.Add(lista)
        ventana.Show()
    End Sub

    Public Sub Salir()
        Close()
    End Sub

End Class
