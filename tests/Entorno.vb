Imports System.IO
Imports System.Reflection
Imports AduanaTomaMuestras
Imports MdlGeneralesEX.mdlGenerales

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: a signed-in user, an empty store, the catalogues beside the running
''' program, the form opened through Init as the host does, and the message boxes it shows.
''' </summary>
Public Module Entorno

    ''' <summary>What the message boxes said, in order, since the last Preparar.</summary>
    Public Mensajes As New List(Of String)
    ''' <summary>When set, answers each dialog that opens (other than a message box).</summary>
    Public AlAbrirDialogo As Action(Of Form)
    Private vigilante As Timer

    ''' <summary>An empty store; the catalogues beside the program, as its build output has them.</summary>
    Public Sub Preparar()
        WS_WSEDIV2ControlEJB.Carpeta = Path.Combine(Path.GetTempPath(), "tm-pruebas-" & Guid.NewGuid.ToString("N"))
        Dim catalogos As String = Path.Combine(Application.StartupPath, "catalogos")
        Directory.CreateDirectory(catalogos)
        For Each archivo As String In Directory.GetFiles(Path.Combine(Environment.CurrentDirectory, "catalogos"))
            File.Copy(archivo, Path.Combine(catalogos, Path.GetFileName(archivo)), True)
        Next
        Mensajes.Clear()
        AlAbrirDialogo = Nothing
        For Each forma As Form In Application.OpenForms.Cast(Of Form).ToList
            forma.Close()
            forma.Dispose()
        Next
        ' What closing them left in the queue must not end the next message box.
        Application.DoEvents()
        ' A timer ticks on the thread that made it: each test makes its own.
        If vigilante IsNot Nothing Then vigilante.Dispose()
        vigilante = New Timer With {.Interval = 50}
        AddHandler vigilante.Tick, AddressOf vigilante_Tick
        vigilante.Start()
    End Sub

    Public Sub Entrar(ByVal pLogin As String)
        Assert.True(Mod_valmelix.IniciarSesion(pLogin))
    End Sub

    ''' <summary>Closes each message box, keeping its text, and hands other dialogs on.</summary>
    Private Sub vigilante_Tick(ByVal sender As Object, ByVal e As EventArgs)
        For Each forma As Form In Application.OpenForms.Cast(Of Form).ToList
            If forma.GetType.Name = "MessageBoxForm" Then
                Mensajes.Add(CStr(forma.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(forma)))
                forma.Close()
            ElseIf forma.Modal AndAlso AlAbrirDialogo IsNot Nothing Then
                Dim accion As Action(Of Form) = AlAbrirDialogo
                AlAbrirDialogo = Nothing
                accion(forma)
            End If
        Next
    End Sub

    ''' <summary>The host's part: the form opened through Init and shown.</summary>
    Public Function Abrir(ByVal pEstado As enumEstadoDeDocumento, ByVal pRol As Integer, Optional ByVal pNid As Integer = 0, _
                          Optional ByVal pAccion As enumAccionesDeDocumento = enumAccionesDeDocumento.ninguna, _
                          Optional ByVal pParent As Object = Nothing) As DocumentoTomaMuestras
        Dim forma As New DocumentoTomaMuestras
        forma.Init(pEstado, enumTipoDocumento.TomaDeMuestras, CType(pRol, enumRolesUsuario), pNid, pParent, pAccion)
        forma.Show()
        Application.DoEvents()
        Return forma
    End Function

    ''' <summary>A new request as the host starts it, for the signed-in user.</summary>
    Public Function Nueva() As DocumentoTomaMuestras
        Return Abrir(enumEstadoDeDocumento.estadoDocumentoNuevoIngresando, enumRolesUsuario.Solicita, 0, enumAccionesDeDocumento.nuevo, New Object)
    End Function

    ''' <summary>Fills a new request with a recinto, two samples, a vehicle and a file.</summary>
    Public Sub Llenar(ByVal forma As DocumentoTomaMuestras)
        forma.cmbRecintos.Value = 4
        forma.DS_Auxiliar1.TomaMuestras.AddTomaMuestrasRow("Acero en rollo", "3", "L-01", "1234567", "Importadora del Norte", "Analisis de laboratorio", "2", "")
        forma.DS_Auxiliar1.TomaMuestras.AddTomaMuestrasRow("Resina", "5", "L-02", "7654321", "Plasticos del Golfo", "Clasificacion arancelaria", "3", "")
        forma.UcVehiculos1.Controls.OfType(Of DataGridView).Single.Rows.Add("ABC-1234", "Ford", "F-350", "3.5")
        Dim archivo As String = Path.Combine(WS_WSEDIV2ControlEJB.Carpeta, "..", "factura-" & Guid.NewGuid.ToString("N") & ".txt")
        File.WriteAllText(archivo, "factura")
        forma.UcArchivos1.AgregarArchivo(archivo)
        forma.txtDescripcion.Text = "MUESTRAS PARA LABORATORIO"
    End Sub

    ''' <summary>Clicks a toolbar button of the form, as a user does.</summary>
    Public Sub Pulsar(ByVal forma As Form, ByVal pBoton As Func(Of BarraSuperior, ToolStripButton))
        Dim boton As ToolStripButton = pBoton(Barra(forma))
        Assert.True(boton.Enabled, boton.Text & " no esta habilitado")
        boton.PerformClick()
        Application.DoEvents()
    End Sub

    Public Function Barra(ByVal forma As Form) As BarraSuperior
        Return CType(forma.Controls.Find("BarraSuperior1", False)(0), BarraSuperior)
    End Function

    ''' <summary>A request saved by the requester: its nid.</summary>
    Public Function Guardada() As Integer
        Entrar("solicitante")
        Dim forma As DocumentoTomaMuestras = Nueva()
        Llenar(forma)
        Pulsar(forma, Function(b) b.tlbarBtnGrabar)
        forma.Close()
        Mensajes.Clear()
        Return WS_WSEDIV2ControlEJB.Registros().Last.documento.nid
    End Function

    Public Function Estado(ByVal pNid As Integer) As enumEstadoDeDocumento
        Return WS_WSEDIV2ControlEJB.Registros().Find(Function(r) r.documento.nid = CStr(pNid)).documento.nidestado_documento
    End Function

End Module
