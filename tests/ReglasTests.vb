Imports System.Reflection
Imports AduanaTomaMuestras
Imports MdlGeneralesEX.mdlGenerales

''' <summary>The rules and error paths the jobs rest on.</summary>
Public Class ReglasTests

    ''' <summary>
    ''' The state a request saved by Guardada ends in, so every reopened saved request here is
    ''' opened with it.
    ''' </summary>
    Private Const Enviada As enumEstadoDeDocumento = enumEstadoDeDocumento.Enviada_por_el_Informador

    ''' <summary>
    ''' Llenar fills every field, so the dates are the only thing left wrong when the save is
    ''' pressed.
    ''' </summary>
    <Fact>
    Public Sub FinAntesDelInicioSeMarca()
        Preparar()
        Entrar("solicitante")
        Dim forma As DocumentoTomaMuestras = Nueva()
        Llenar(forma)
        ' Llenar leaves fechaFin at its default, which GuardarCreaYReabreConTodo reads back as
        ' today. A start two days ahead therefore puts the end before the start.
        forma.fechaInicio.Value = Date.Today.AddDays(2)
        Pulsar(forma, Function(b) b.tlbarBtnGrabar)
        Assert.Equal({"Debe llenar todos los campos "}, Mensajes)
        Assert.Equal("Fecha Incorrecta", forma.errorProviderForm.GetError(forma.fechaFin))
        ' Llenar set cmbRecintos to 4, so its mark stays empty and the failed save is blamed on
        ' the date alone.
        Assert.Equal("", forma.errorProviderForm.GetError(forma.cmbRecintos))
    End Sub

    <Fact>
    Public Sub ConsultaConCifradoDeOtraClaveSeRechaza()
        Preparar()
        Dim nid As Integer = Guardada()
        Dim forma As DocumentoTomaMuestras = Abrir(Enviada, enumRolesUsuario.Solicita, nid)
        ' The code is read before the key changes, so the last assertion shows that the refused
        ' read left the form's fields as they were.
        Dim codigo As String = forma.txtCodigo.Text
        PAR_ControlMensajes.CifradoDocumentoPlaneacion = "otra clave"
        forma.obtenerDocumento(nid)
        ' Single also proves the refusal showed exactly one message box, because Guardada cleared
        ' the list and opening the form added none.
        Assert.Contains("no autorizada", Mensajes.Single)
        Assert.Equal(codigo, forma.txtCodigo.Text)
    End Sub

    ''' <summary>
    ''' The operativo user takes the task first, so the supervisor's approval meets a task that
    ''' someone else holds.
    ''' </summary>
    <Fact>
    Public Sub TareaDeOtroUsuarioImpideAprobar()
        Preparar()
        Dim nid As Integer = Guardada()
        Entrar("operativo")
        ' The returned form is not needed: opening it with autoAsignarseTarea is enough to take
        ' the task, as AccionesInicialesIncidenciasYAutoasignacion shows through the record's
        ' tarea.
        Abrir(Enviada, 5, nid, enumAccionesDeDocumento.autoAsignarseTarea)
        Entrar("supervisor")
        Dim forma As DocumentoTomaMuestras = Abrir(Enviada, 11, nid)
        Pulsar(forma, Function(b) b.tlbarBtnAprobar)
        Assert.Equal({"El documento esta siendo operado por otro usuario"}, Mensajes)
        ' The refused approval must leave the stored state untouched.
        Assert.Equal(Enviada, Estado(nid))
    End Sub

    <Fact>
    Public Sub ImpresionSoloHastaLaFechaFin()
        Preparar()
        Dim nid As Integer = Guardada()
        Entrar("operativo")
        Pulsar(Abrir(Enviada, 5, nid), Function(b) b.tlbarBtnAprobar)
        Dim forma As DocumentoTomaMuestras = Abrir(enumEstadoDeDocumento.Aprobado, 5, nid)
        Assert.True(Barra(forma).tlbarBtnImpresion.Enabled)
        forma.fechaFin.Value = Date.Today.AddDays(-1)
        ' habilitaImprimir is called directly so the button is judged again against the moved date
        ' without reopening the form.
        forma.habilitaImprimir()
        Assert.False(Barra(forma).tlbarBtnImpresion.Enabled)
    End Sub

    ''' <summary>
    ''' The counts match those of a blank new request in TrabajosTests: three recintos and four unit
    ''' types. Re-reading the catalogues on copy must replace their rows, not append to them.
    ''' </summary>
    <Fact>
    Public Sub CopiarReleeCatalogosSinRepetirNiPerderElRecinto()
        Preparar()
        Dim nid As Integer = Guardada()
        Dim forma As DocumentoTomaMuestras = Abrir(Enviada, enumRolesUsuario.Solicita, nid)
        Pulsar(forma, Function(b) b.tlbarBtnCopiarDocumento)
        Assert.Equal(3, forma.DS_Auxiliar1.Tables("RECINTOS").Rows.Count)
        Assert.Equal(4, forma.DS_Auxiliar1.Tables("TIPO_UNIDADES").Rows.Count)
        Assert.Equal("Terminal de Carga General del Puerto, S.A. de C.V.", forma.cmbRecintos.Text)
        ' The first sample's unit, "2" in Llenar, must still resolve through the reloaded
        ' TIPO_UNIDADES.
        Assert.Equal("KILOGRAMO", forma.gridRelacionEquipo.Rows(0).Cells("UM").Text)
    End Sub

    ''' <summary>
    ''' No save is pressed. Writing the cell is itself enough to raise the check, and "123456" has
    ''' six characters.
    ''' </summary>
    <Fact>
    Public Sub PedimentoDeOtroLargoSeRechazaConAviso()
        Preparar()
        Entrar("solicitante")
        Dim forma As DocumentoTomaMuestras = Nueva()
        Llenar(forma)
        forma.gridRelacionEquipo.Rows(0).Cells("Pedimento").Value = "123456"
        Assert.Equal({"Pedimento de 7 caracteres..."}, Mensajes)
        ' The refused value is not kept; the cell holds the seven-character pedimento that Llenar
        ' entered.
        Assert.Equal("1234567", forma.gridRelacionEquipo.Rows(0).Cells("Pedimento").Value)
    End Sub

    ''' <summary>
    ''' CrearDocumento is private, so it is reached through reflection to test its own return value
    ''' apart from the toolbar.
    ''' </summary>
    <Fact>
    Public Sub CrearDocumentoListaLosArchivosGuardados()
        Preparar()
        Entrar("solicitante")
        Dim forma As DocumentoTomaMuestras = Nueva()
        Llenar(forma)
        Dim crear As MethodInfo = GetType(DocumentoTomaMuestras).GetMethod("CrearDocumento", BindingFlags.NonPublic Or BindingFlags.Instance)
        Assert.True(CBool(crear.Invoke(forma, Nothing)))
        Assert.Equal(1, forma.UcArchivos1.Cuantos)
        ' The file list is compared with the ruta stored in the new record, so after creation it
        ' shows what the store holds.
        Assert.Equal(WS_WSEDIV2ControlEJB.Registros().Single.documento.relacion_Archivos(0).ruta, forma.UcArchivos1.Descripcion(0))
    End Sub

    ''' <summary>
    ''' A different CifradoDocumento key makes the service refuse the creation.
    ''' </summary>
    <Fact>
    Public Sub CreacionRechazadaPorElServicioNoSeDaPorCreada()
        Preparar()
        Entrar("solicitante")
        Dim forma As DocumentoTomaMuestras = Nueva()
        Llenar(forma)
        PAR_ControlMensajes.CifradoDocumento = "otra clave"
        Pulsar(forma, Function(b) b.tlbarBtnGrabar)
        Assert.Equal({"Problemas al Crear el Documento, Verifique el Numero de Viaje"}, Mensajes)
        ' The fresh store from Preparar gives the first record nid 1. It exists, but stays in
        ' EnElaboracion instead of moving on to Enviada.
        Assert.Equal(enumEstadoDeDocumento.EnElaboracion, Estado(1))
    End Sub

    ''' <summary>
    ''' A sample with no justificacion is written straight into the store, then the request is
    ''' reopened to see that loading goes on past it.
    ''' </summary>
    <Fact>
    Public Sub MuestraSinMotivoNoCortaLaCarga()
        Preparar()
        Dim nid As Integer = Guardada()
        Dim detalle As WSEDIV2ControlEJB.ClsAduanaMultiple = WS_WSEDIV2ControlEJB.Registros().Single.documento.documentoAduanaMultiple(0)
        detalle.aduanaMultipleMuestras(0).justificacion = Nothing
        ' The nid is encrypted under the current CifradoDocumento key, the pair the service checks
        ' when it accepts the update.
        Dim cifrado As New WSEDIV2ControlEJB.ClsCifrado With {.PCifrado = Encriptado(PAR_ControlMensajes.CifradoDocumento, CStr(nid))}
        ' The "U" update replies with the string "True" when the service accepts it.
        Assert.Equal("True", WS_WSEDIV2ControlEJB.AduanaMultipleDocumento(detalle, "U", PAR_ClsValidaUsuario, cifrado))
        Dim forma As DocumentoTomaMuestras = Abrir(Enviada, enumRolesUsuario.Solicita, nid)
        Assert.Equal(2, forma.gridRelacionEquipo.Rows.Count)
        Assert.Equal("", forma.gridRelacionEquipo.Rows(0).Cells("Motivo").Value.ToString)
        ' The vehicle is loaded after the samples, so its plate proves the null motive did not
        ' stop the load partway.
        Assert.Equal("ABC-1234", forma.UcVehiculos1.Placa(0))
    End Sub

End Class
