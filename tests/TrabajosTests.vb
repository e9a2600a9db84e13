Imports System.IO
Imports AduanaTomaMuestras
Imports MdlGeneralesEX.mdlGenerales

''' <summary>One test a job, run through the form as the host program starts it.</summary>
Public Class TrabajosTests

    ''' <summary>
    ''' Guardada leaves a saved request in this state, so reopening a saved request uses it.
    ''' </summary>
    Private Const Enviada As enumEstadoDeDocumento = enumEstadoDeDocumento.Enviada_por_el_Informador

    ''' <summary>
    ''' The form is opened but not filled. What it shows comes from the signed-in user, today's date
    ''' and the catalogues that Preparar copied.
    ''' </summary>
    <Fact>
    Public Sub NuevaSolicitudEnBlancoDelUsuario()
        Preparar()
        Entrar("solicitante")
        Dim forma As DocumentoTomaMuestras = Nueva()
        Assert.Equal("Maria Elena Lopez Ruiz", forma.txtEmisor.Text)
        Assert.Equal("3421", forma.txtPantente.Text)
        Assert.Equal("En Elaboración", forma.txtCodigo.Text)
        Assert.Equal("Salida sin Entrada Registrada", forma.cmbTipoMovimiento.Text)
        Assert.False(forma.cmbTipoMovimiento.Enabled)
        Assert.Equal(Date.Today, CDate(forma.fechaInicio.Value))
        Assert.Equal(Date.Today, CDate(forma.dtpFechaDeCreacion.Value))
        ' These are the three recintos and four unit types in the copied catalogue files; the copy
        ' tests compare against the same counts.
        Assert.Equal(3, forma.DS_Auxiliar1.Tables("RECINTOS").Rows.Count)
        Assert.Equal(4, forma.DS_Auxiliar1.Tables("TIPO_UNIDADES").Rows.Count)
        Assert.Empty(Mensajes)
    End Sub

    ''' <summary>
    ''' Contains rather than Equal: the refusal must be among the messages, while others may appear
    ''' too.
    ''' </summary>
    <Fact>
    Public Sub MiembroDeAPINoCrea()
        Preparar()
        Entrar("operativo")
        Nueva()
        Assert.Contains("El Documento no debe ser creado por miembros de API", Mensajes)
    End Sub

    ''' <summary>
    ''' One request is saved, reopened in a new form, edited and saved again, so it covers create,
    ''' read and update against one store.
    ''' </summary>
    <Fact>
    Public Sub GuardarCreaYReabreConTodo()
        Preparar()
        Entrar("solicitante")
        Dim forma As DocumentoTomaMuestras = Nueva()
        Llenar(forma)
        Pulsar(forma, Function(b) b.tlbarBtnGrabar)
        Assert.Equal({"Documento creado con éxito, No olvide Firmar"}, Mensajes)
        ' In the fresh store the first record gets nid 1, hence the suffix 0001; the copy in
        ' CopiarYGuardarCreaOtraSolicitud gets 0002.
        Assert.Matches("^API-\d{6}-0001$", forma.txtCodigo.Text)
        Assert.Equal("Enviada_por_el_Informador", forma.txtEstado.Text)
        Assert.Equal(Enviada, Estado(1))

        ' Nid 1 is the request just created, since Preparar began with an empty store.
        Dim abierta As DocumentoTomaMuestras = Abrir(Enviada, enumRolesUsuario.Solicita, 1)
        Assert.Equal(forma.txtCodigo.Text, abierta.txtCodigo.Text)
        Assert.Equal("Terminal de Carga General del Puerto, S.A. de C.V.", abierta.cmbRecintos.Text)
        Assert.Equal(2, abierta.gridRelacionEquipo.Rows.Count)
        Assert.Equal("Acero en rollo", abierta.gridRelacionEquipo.Rows(0).Cells("Mercancia").Value)
        ' The unit values "2" and "3" from Llenar are shown by their TIPO_UNIDADES text, not by
        ' their raw values.
        Assert.Equal("KILOGRAMO", abierta.gridRelacionEquipo.Rows(0).Cells("UM").Text)
        Assert.Equal("LITRO", abierta.gridRelacionEquipo.Rows(1).Cells("UM").Text)
        Assert.Equal("ABC-1234", abierta.UcVehiculos1.Placa(0))
        Assert.Equal(1, abierta.UcArchivos1.Cuantos)
        Assert.StartsWith("factura-", Path.GetFileName(abierta.UcArchivos1.Descripcion(0)))
        Assert.Equal("MUESTRAS PARA LABORATORIO", abierta.txtDescripcion.Text)
        ' Only the date part is compared, because the stored end value may carry a time of day.
        Assert.Equal(Date.Today, CDate(abierta.fechaFin.Value).Date)

        abierta.txtDescripcion.Text = "OTRAS MUESTRAS"
        Pulsar(abierta, Function(b) b.tlbarBtnGrabar)
        ' Last is used because the list still holds the creation message. A second save of an
        ' existing request updates it instead of creating another.
        Assert.Equal("Documento actualizado, No olvide Firmar", Mensajes.Last)
        Assert.Equal("OTRAS MUESTRAS", Abrir(Enviada, enumRolesUsuario.Solicita, 1).txtDescripcion.Text)
    End Sub

    ''' <summary>
    ''' No Llenar here, so each field left wrong must get its own mark in one pass, and nothing may
    ''' reach the store.
    ''' </summary>
    <Fact>
    Public Sub CampoVacioSeMarcaYNoSeGuarda()
        Preparar()
        Entrar("solicitante")
        Dim forma As DocumentoTomaMuestras = Nueva()
        forma.txtPantente.Text = ""
        ' The start defaults to today, so an end six days out is one day over the limit.
        forma.fechaFin.Value = Date.Today.AddDays(6)
        ' The sixth value, the motive, is left empty so that the grid itself gets marked.
        forma.DS_Auxiliar1.TomaMuestras.AddTomaMuestrasRow("Acero", "3", "L-01", "1234567", "Importadora", "", "2", "")
        Pulsar(forma, Function(b) b.tlbarBtnGrabar)
        Assert.Equal({"Debe llenar todos los campos "}, Mensajes)
        Dim marcas As ErrorProvider = forma.errorProviderForm
        Assert.Equal("No hay patente", marcas.GetError(forma.txtPantente))
        Assert.Equal("Debe Seleccionar un tramite", marcas.GetError(forma.cmbRecintos))
        Assert.Equal("Solo puede solicitar permisos por máximo 5 días", marcas.GetError(forma.fechaFin))
        Assert.Equal("Faltan datos en el campo: Motivo", marcas.GetError(forma.gridRelacionEquipo))
        Assert.Empty(WS_WSEDIV2ControlEJB.Registros())
    End Sub

    ''' <summary>
    ''' The same saved request is opened by three users in turn, each with their own role. What each
    ''' may edit depends on the role.
    ''' </summary>
    <Fact>
    Public Sub CapturaSegunRolYEmpresa()
        Preparar()
        Dim nid As Integer = Guardada()

        Entrar("supervisor")
        Dim forma As DocumentoTomaMuestras = Abrir(Enviada, 11, nid)
        ' Editable means both enabled and not read-only. And evaluates both sides, and either one
        ' alone could block typing.
        Assert.True(forma.txtobservacionessupervisor.Enabled And Not forma.txtobservacionessupervisor.ReadOnly)
        Assert.True(forma.txtReferenciaAduana.ReadOnly)
        Assert.True(forma.txtDescripcion.ReadOnly)
        Assert.Equal(Infragistics.Win.DefaultableBoolean.False, forma.gridRelacionEquipo.DisplayLayout.Override.AllowUpdate)

        Entrar("aduana")
        forma = Abrir(Enviada, 4, nid)
        Assert.True(forma.txtReferenciaAduana.Enabled And Not forma.txtReferenciaAduana.ReadOnly)
        Assert.True(forma.txtobservacionessupervisor.ReadOnly)

        Entrar("solicitante")
        forma = Abrir(Enviada, enumRolesUsuario.Solicita, nid)
        Assert.True(forma.txtDescripcion.Enabled And Not forma.txtDescripcion.ReadOnly)
        Assert.False(forma.txtReferenciaAduana.Enabled)
        Assert.False(forma.txtobservacionessupervisor.Enabled)
        ' Only the requester may still change the sample rows; the supervisor got AllowUpdate
        ' False.
        Assert.Equal(Infragistics.Win.DefaultableBoolean.True, forma.gridRelacionEquipo.DisplayLayout.Override.AllowUpdate)
    End Sub

    <Fact>
    Public Sub AprobarLlegaAAprobadoEImprimible()
        Preparar()
        Dim nid As Integer = Guardada()
        Entrar("operativo")
        Dim forma As DocumentoTomaMuestras = Abrir(Enviada, 5, nid)
        Pulsar(forma, Function(b) b.tlbarBtnAprobar)
        Assert.Equal("Aprobado", forma.txtEstado.Text)
        Assert.Equal(enumEstadoDeDocumento.Aprobado, Estado(nid))
        Assert.True(Barra(forma).tlbarBtnImpresion.Enabled)
        ' Approval must leave a non-empty signature on the latest stored record.
        Assert.NotEqual("", WS_WSEDIV2ControlEJB.Registros().Last.firma)
    End Sub

    <Fact>
    Public Sub RechazarLlegaARechazado()
        Preparar()
        Dim nid As Integer = Guardada()
        Entrar("operativo")
        Dim forma As DocumentoTomaMuestras = Abrir(Enviada, 5, nid)
        Pulsar(forma, Function(b) b.tlbarBtnRechazar)
        Assert.Equal("Rechazado", forma.txtEstado.Text)
        Assert.Equal(enumEstadoDeDocumento.Rechazado, Estado(nid))
        ' A rejected request is reopened to check that printing stays off for it.
        Assert.False(Barra(Abrir(enumEstadoDeDocumento.Rechazado, 5, nid)).tlbarBtnImpresion.Enabled)
    End Sub

    ''' <summary>
    ''' A copy starts as a new request: no code and no customs reference. Saving it must make a
    ''' second record that keeps the samples, the vehicle and the file.
    ''' </summary>
    <Fact>
    Public Sub CopiarYGuardarCreaOtraSolicitud()
        Preparar()
        Dim nid As Integer = Guardada()
        Dim forma As DocumentoTomaMuestras = Abrir(Enviada, enumRolesUsuario.Solicita, nid)
        Pulsar(forma, Function(b) b.tlbarBtnCopiarDocumento)
        Assert.Equal("En Elaboración", forma.txtCodigo.Text)
        Assert.Equal("", forma.txtReferenciaAduana.Text)
        Pulsar(forma, Function(b) b.tlbarBtnGrabar)
        Assert.Equal("Documento creado con éxito, No olvide Firmar", Mensajes.Last)
        Assert.Matches("^API-\d{6}-0002$", forma.txtCodigo.Text)
        Dim copia As WSEDIV2ControlEJB.ClsDocumento = WS_WSEDIV2ControlEJB.Registros().Last.documento
        Assert.Equal("2", copia.nid)
        Assert.Equal(2, copia.documentoAduanaMultiple(0).aduanaMultipleMuestras.Length)
        ' The copied samples keep the recinto 4 chosen by Llenar.
        Assert.Equal("4", copia.documentoAduanaMultiple(0).aduanaMultipleMuestras(0).nidempresa)
        For Each vista As DocumentoTomaMuestras In {forma, Abrir(Enviada, enumRolesUsuario.Solicita, 2)}
            Assert.Equal("ABC-1234", vista.UcVehiculos1.Controls.OfType(Of DataGridView).Single.Rows(0).Cells("placa").Value)
            Assert.Equal(1, vista.UcArchivos1.Cuantos)
            Assert.StartsWith("factura-", Path.GetFileName(vista.UcArchivos1.Descripcion(0)))
        Next
        ' The original still has one file, so copying did not attach anything to it.
        Assert.Equal(1, WS_WSEDIV2ControlEJB.Registros().First.documento.relacion_Archivos.Length)
    End Sub

    ''' <summary>
    ''' The report viewer's text is checked for the parameters and the detail rows, with their
    ''' fields joined by " | ".
    ''' </summary>
    <Fact>
    Public Sub ImprimirMuestraLaSolicitud()
        Preparar()
        Dim nid As Integer = Guardada()
        Entrar("operativo")
        Pulsar(Abrir(Enviada, 5, nid), Function(b) b.tlbarBtnAprobar)
        Dim forma As DocumentoTomaMuestras = Abrir(enumEstadoDeDocumento.Aprobado, 5, nid)
        Pulsar(forma, Function(b) b.tlbarBtnImpresion)
        Dim impresion As FormaDeImpresion = Application.OpenForms.OfType(Of FormaDeImpresion).Single
        Dim texto As String = impresion.CrystalReportViewer1.Text
        Assert.Contains("codigoDocumentos: " & forma.txtCodigo.Text, texto)
        Assert.Contains("patente: 3421", texto)
        Assert.Contains("comentario1: MUESTRAS PARA LABORATORIO", texto)
        ' The document id is printed between asterisks.
        Assert.Contains("idDocumento: *" & nid & "*", texto)
        Assert.Contains("Acero en rollo | 3 | KILOGRAMO | L-01 | 1234567", texto)
        Assert.Contains("Resina | 5 | LITRO", texto)
        Assert.Contains("ABC-1234 | Ford | F-350 | 3.5", texto)
        Assert.Empty(Mensajes)
    End Sub

    ''' <summary>
    ''' Two saved requests: the second becomes an exit that must point to an entry, and the first is
    ''' turned into that entry.
    ''' </summary>
    <Fact>
    Public Sub EnlazarDocumentoDeEntrada()
        Preparar()
        Dim nidEntrada As Integer = Guardada()
        Dim nid As Integer = Guardada()
        Dim forma As DocumentoTomaMuestras = Abrir(Enviada, enumRolesUsuario.Solicita, nid)
        forma.cmbTipoMovimiento.Value = 2
        Assert.True(forma.btnBuscarDocumento.Enabled)
        forma.btnBuscarDocumento.PerformClick()
        ' No request has been saved with type 1 yet, so the search finds nothing to offer.
        Assert.Equal({"No existen Documentos de Entrada"}, Mensajes)
        Pulsar(forma, Function(b) b.tlbarBtnGrabar)
        Assert.Equal("Debe llenar todos los campos ", Mensajes.Last)
        ' While the exit has no entry chosen, the save is refused and the field for the entry code
        ' is marked.
        Assert.Equal("Debe Seleccionar el documento de entrada", forma.errorProviderForm.GetError(forma.txtCodigoDocumentoEntrada))

        Dim entrada As DocumentoTomaMuestras = Abrir(Enviada, enumRolesUsuario.Solicita, nidEntrada)
        entrada.cmbTipoMovimiento.Value = 1
        Pulsar(entrada, Function(b) b.tlbarBtnGrabar)
        Dim listados As String() = Nothing
        ' The search opens a modal dialog, so PerformClick does not return until it closes. The
        ' handler is set first, and the timer in Entorno runs it once and clears it.
        AlAbrirDialogo = Sub(dialogo)
                             Dim lista As ListBox = dialogo.Controls.OfType(Of ListBox).Single
                             listados = lista.Items.Cast(Of Object).Select(AddressOf lista.GetItemText).ToArray
                             dialogo.DialogResult = DialogResult.OK
                         End Sub
        forma.btnBuscarDocumento.PerformClick()
        ' Only the request saved as an entry is listed, not the exit itself.
        Assert.Equal({entrada.txtCodigo.Text}, listados)
        Assert.Equal(CStr(nidEntrada), forma.txtNidDocEntrada.Text)
        Assert.Equal(entrada.txtCodigo.Text, forma.txtCodigoDocumentoEntrada.Text)
        Pulsar(forma, Function(b) b.tlbarBtnGrabar)
        Assert.Equal("Documento actualizado, No olvide Firmar", Mensajes.Last)
        Dim abierta As DocumentoTomaMuestras = Abrir(Enviada, enumRolesUsuario.Solicita, nid)
        Assert.Equal("Salida", abierta.cmbTipoMovimiento.Text)
        Assert.Equal(entrada.txtCodigo.Text, abierta.txtCodigoDocumentoEntrada.Text)
    End Sub

    ''' <summary>
    ''' The double click opens the linked document inside FPrincipal, so FPrincipal must be an MDI
    ''' container that is already shown.
    ''' </summary>
    <Fact>
    Public Sub DobleClicAbreElDocumentoDeEntrada()
        Preparar()
        Dim nid As Integer = Guardada()
        FPrincipal = New Form With {.IsMdiContainer = True}
        FPrincipal.Show()
        Dim forma As DocumentoTomaMuestras = Abrir(Enviada, enumRolesUsuario.Solicita, nid)
        forma.txtNidDocEntrada.Text = CStr(nid)
        forma.txtCodigoDocumentoEntrada.Text = "entrada"
        ' OnMouseDoubleClick is protected, so it is invoked through reflection to raise the event
        ' as a real double click would.
        GetType(Control).GetMethod("OnMouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
            .Invoke(forma.txtCodigoDocumentoEntrada, {New MouseEventArgs(MouseButtons.Left, 2, 1, 1, 0)})
        ' The entry nid points to the same request, so the child must show the same code, opened
        ' in Consultado state.
        Dim hija As DocumentoTomaMuestras = Application.OpenForms.OfType(Of DocumentoTomaMuestras).Single(Function(f) f.MdiParent Is FPrincipal)
        Assert.Equal(forma.txtCodigo.Text, hija.txtCodigo.Text)
        Assert.Equal(enumEstadoDeDocumento.Consultado, hija.gEstadoDocumentoActual)
    End Sub

    ''' <summary>A host window that counts its refreshes.</summary>
    Public Class Principal
        ''' <summary>
        ''' Passed to Init as the form's parent object. Consultas counts the calls to
        ''' ejecutarconsulta, which closing the form is expected to make once.
        ''' </summary>
        Public Consultas As Integer
        Public Sub ejecutarconsulta()
            Consultas += 1
        End Sub
    End Class

    ''' <summary>
    ''' Closing through the toolbar must hide the form and refresh the parent exactly once.
    ''' </summary>
    <Fact>
    Public Sub CerrarRefrescaAlPadre()
        Preparar()
        Entrar("solicitante")
        Dim padre As New Principal
        Dim forma As DocumentoTomaMuestras = Abrir(enumEstadoDeDocumento.estadoDocumentoNuevoIngresando, enumRolesUsuario.Solicita, 0, enumAccionesDeDocumento.nuevo, padre)
        Pulsar(forma, Function(b) b.tlbarBtnCerrar)
        Assert.False(forma.Visible)
        Assert.Equal(1, padre.Consultas)
    End Sub

    <Fact>
    Public Sub AccionesInicialesIncidenciasYAutoasignacion()
        Preparar()
        Dim nid As Integer = Guardada()
        Entrar("operativo")
        Abrir(Enviada, 5, nid, enumAccionesDeDocumento.autoAsignarseTarea)
        ' Opening with autoAsignarseTarea alone writes the task onto the latest stored record.
        Assert.Equal("104", WS_WSEDIV2ControlEJB.Registros().Last.tarea)

        Abrir(Enviada, 5, nid, enumAccionesDeDocumento.mostrarIncidencias)
        Dim lista As ListView = Application.OpenForms.Cast(Of Form).Single(Function(f) f.Name = "Incidencias").Controls.OfType(Of ListView).Single
        ' The third column holds each step's text; the second holds the user.
        Dim pasos As List(Of String) = lista.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(2).Text).ToList
        Assert.Equal({"Creado", "Tarea asignada", "Enviado"}, pasos.Take(3))
        Assert.StartsWith("Archivo factura-", pasos(3))
        ' Index 4 is the assignment just made by the operativo user, after the requester's
        ' creation, assignment, sending and attached file.
        Assert.Equal("Tarea asignada", pasos(4))
        Assert.Equal("Carlos Herrera Vega", lista.Items(4).SubItems(1).Text)
    End Sub

End Class
