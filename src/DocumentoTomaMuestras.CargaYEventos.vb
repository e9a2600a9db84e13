' Loads a sample-taking customs document into the DocumentoTomaMuestras form and handles the
' form's events. obtenerDocumento fetches the document into the shared gobjEJBDocumento, fills
' header fields from the first documentoAduanaMultiple entry, rebuilds the TomaMuestras table
' behind the grid, and passes vehicles and files to their user controls. Load binds the controls
' and sets gTipoDocumento, which btnBuscarDocumento later sends to the catalog search. The
' movement-type selection enables or clears the entry-document fields. Double-clicking an entry
' code opens that document in a second, read-only instance of this form, and closing asks
' objLlamador to refresh.
Imports Infragistics.Win.Misc
Imports System.Data.OleDb
Imports System.IO
Imports System.Drawing
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports MdlGeneralesEX

Partial Public Class DocumentoTomaMuestras
    Inherits MdlGeneralesEX.DefaultForm

    ''' <summary>
    ''' Each field reads documentoAduanaMultiple(0), so at least one element is required. Any
    ''' exception, whether a service failure, an empty array or a Nothing member, ends in a message
    ''' box and leaves the later controls as they were.
    ''' </summary>
    Public Sub obtenerDocumento(ByVal nid As Integer)
        Dim k As Integer
        Dim objEJBCifrado As New WSEDIV2ControlEJB.ClsCifrado
        Try
            ' The service receives the nid both as a plain argument and as an Encriptado string,
            ' together with the current company and user ids.
            objEJBCifrado.PCifrado = Encriptado(PAR_ControlMensajes.CifradoDocumentoPlaneacion, CStr(nid))
            PAR_ClsValidaUsuario.nidempresa = PAR_ValidaUsuario.nidempresa
            PAR_ClsValidaUsuario.nidusuario = PAR_ValidaUsuario.nidusuario

            gobjEJBDocumento = WS_WSEDIV2ControlEJB.DocumentoConsulta(nid, PAR_ClsValidaUsuario, objEJBCifrado)

            fechaInicio.Value = gobjEJBDocumento.documentoAduanaMultiple(0).finicioOperacion
            fechaFin.Value = gobjEJBDocumento.documentoAduanaMultiple(0).ffinOperacion
            txtCodigo.Text = gobjEJBDocumento.codigo_de_documento
            dtpFechaDeCreacion.Value = gobjEJBDocumento.fechacreacion
            txtEstado.Text = gobjEJBDocumento.descripcion_estado_documento
            txtEmisor.Text = gobjEJBDocumento.usuario_Solicitante.nombre & " " & gobjEJBDocumento.usuario_Solicitante.apellido_Paterno & " " & gobjEJBDocumento.usuario_Solicitante.apellido_Materno
            txtReferenciaAduana.Text = gobjEJBDocumento.documentoAduanaMultiple(0).referencia
            txtDescripcion.Text = gobjEJBDocumento.documentoAduanaMultiple(0).comentarios

            txtobservacionessupervisor.Text = gobjEJBDocumento.documentoAduanaMultiple(0).observacionessupervisor
            ' This overwrites the referencia written to the same box above, so the box shows
            ' referenciaAduana.
            txtReferenciaAduana.Text = gobjEJBDocumento.documentoAduanaMultiple(0).referenciaAduana

            cmbTipoMovimiento.Value = gobjEJBDocumento.documentoAduanaMultiple(0).tipomovimiento

            ' With no entry document, only txtNidDocEntrada is cleared; txtCodigoDocumentoEntrada
            ' keeps its previous text.
            If gobjEJBDocumento.documentoAduanaMultiple(0).niddocumentoEntrada Is Nothing Then
                txtNidDocEntrada.Text = ""
            Else
                txtNidDocEntrada.Text = gobjEJBDocumento.documentoAduanaMultiple(0).niddocumentoEntrada.ToString
                txtCodigoDocumentoEntrada.Text = gobjEJBDocumento.documentoAduanaMultiple(0).codigoDocEntrada.ToString
            End If

            ' Reading Length throws if the service returned no samples array; the Catch below
            ' reports it.
            Dim numRegistrosMuestras As Integer = gobjEJBDocumento.documentoAduanaMultiple(0).aduanaMultipleMuestras.Length

            ' Clearing first keeps a second load from appending duplicate rows.
            DS_Auxiliar1.Tables("TomaMuestras").Clear()

            txtPantente.Text = gobjEJBDocumento.empresa_Solicitante.patente

            If numRegistrosMuestras > 0 Then
                ' The recinto combo takes nidempresa from the first sample only; later samples do
                ' not change it.
                cmbRecintos.Value = Convert.ToInt32(gobjEJBDocumento.documentoAduanaMultiple(0).aduanaMultipleMuestras(0).nidempresa)
                For k = 0 To numRegistrosMuestras - 1
                    ' A field the service leaves empty (Nothing) gives an empty cell. The last
                    ' column is always empty.
                    DS_Auxiliar1.TomaMuestras.AddTomaMuestrasRow(gobjEJBDocumento.documentoAduanaMultiple(0).aduanaMultipleMuestras(k).descripcion, gobjEJBDocumento.documentoAduanaMultiple(0).aduanaMultipleMuestras(k).cantidad, gobjEJBDocumento.documentoAduanaMultiple(0).aduanaMultipleMuestras(k).lotes, gobjEJBDocumento.documentoAduanaMultiple(0).aduanaMultipleMuestras(k).pedimento, gobjEJBDocumento.documentoAduanaMultiple(0).aduanaMultipleMuestras(k).nombre_de_importador, gobjEJBDocumento.documentoAduanaMultiple(0).aduanaMultipleMuestras(k).justificacion, gobjEJBDocumento.documentoAduanaMultiple(0).aduanaMultipleMuestras(k).nidtipounidades, "")
                Next
            End If
            ' Marks the freshly loaded rows as unchanged, so row states afterwards reflect only
            ' user edits.
            DS_Auxiliar1.AcceptChanges()
            TomaMuestrasBindingSource.DataSource = DS_Auxiliar1.TomaMuestras

            txtReferenciaAduana.Text = gobjEJBDocumento.documentoAduanaMultiple(0).referenciaAduana
            txtobservacionessupervisor.Text = gobjEJBDocumento.documentoAduanaMultiple(0).observacionessupervisor
            txtCodigo.Text = gobjEJBDocumento.codigo_de_documento
            ' Vehicles and attached files are handed to their user controls, which fill their own
            ' lists.
            UcVehiculos1.AgregarVehiculos(gobjEJBDocumento.documentoAduanaMultiple(0).aduanaMultipleVehiculos)
            UcArchivos1.agregarArchivos(gobjEJBDocumento.relacion_Archivos)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

#Region "Subs"
    Private Sub BarraSuperior1_ApiIncidencias_Click() Handles BarraSuperior1.ApiIncidencias_Click

    End Sub
    Private Sub buscarAgenteAduanal(ByVal pTipoManiobra As String)
        Dim pAgente As Microsoft.VisualBasic.Collection
        pAgente = busquedaEnCatalogo("AGENTE_ADUANAL", "DS", "", "", "CATALOGOS", "", "", Nothing, True, Nothing)
    End Sub
    Private Sub btnBuscarDocumento_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBuscarDocumento.Click
        Dim buscarNumDocEntrada As Microsoft.VisualBasic.Collection

        ' Searches entry documents filtered by gTipoDocumento, set in Load, and the current
        ' movement type.
        buscarNumDocEntrada = busquedaEnCatalogo("EJBDocumentos", "WS", CStr(gTipoDocumento), CStr(cmbTipoMovimiento.Value), "DS_EDICONTROL", "B", "", Nothing, True, Nothing)

        ' A Nothing result leaves both boxes untouched. Items in the returned Collection are
        ' 1-based: item 1 goes to the nid box and item 2 to the code box.
        If buscarNumDocEntrada IsNot Nothing Then
            If buscarNumDocEntrada.Count > 0 Then
                txtNidDocEntrada.Text = CStr(buscarNumDocEntrada(1))
                txtCodigoDocumentoEntrada.Text = CStr(buscarNumDocEntrada(2))
            Else
                MsgBox("No existen Documentos de Entrada")
            End If
        End If

    End Sub
    Private Sub cmbTipoMovimiento_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipoMovimiento.SelectionChanged
        ' The comparison is exact and case-sensitive. Any other text disables the search and
        ' clears both entry-document boxes, so a stale link cannot remain.
        If cmbTipoMovimiento.Text.Equals("Salida") Then
            btnBuscarDocumento.Enabled = True
            txtCodigoDocumentoEntrada.Enabled = True
        Else
            btnBuscarDocumento.Enabled = False
            txtCodigoDocumentoEntrada.Enabled = False
            txtCodigoDocumentoEntrada.Text = ""
            txtNidDocEntrada.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' On close, the object in objLlamador is asked to rerun its query; the call is late bound
    ''' because objLlamador is typed Object.
    ''' </summary>
    Private Sub DocumentoTomaMuestras_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If (objLlamador IsNot Nothing) Then
            objLlamador.ejecutarconsulta()
        End If

    End Sub
    Private Sub DocumentoTomaMuestras_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' EnlazarControles runs before gTipoDocumento is set, so the binding step cannot rely on
        ' that value.
        Call EnlazarControles()
        gTipoDocumento = enumTipoDocumento.TomaDeMuestras
    End Sub
    Private Sub fechaInicio_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fechaInicio.ValueChanged

    End Sub
    Private Sub txtCodigoDocumentoEntrada_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtCodigoDocumentoEntrada.MouseDoubleClick
        ' CInt requires txtNidDocEntrada to hold an integer. The linked document opens as an MDI
        ' child of FPrincipal in Consultado state with the Solicita role and no caller.
        If (txtCodigoDocumentoEntrada.Text.Trim.Length > 0) Then
            Dim frmDocumento As DocumentoTomaMuestras
            frmDocumento = New DocumentoTomaMuestras
            frmDocumento.MdiParent = FPrincipal
            frmDocumento.Init(enumEstadoDeDocumento.Consultado, enumTipoDocumento.TomaDeMuestras, enumRolesUsuario.Solicita, CInt(txtNidDocEntrada.Text), Nothing, enumAccionesDeDocumento.Ninguna)
            frmDocumento.Show()
            frmDocumento.TopMost = True
        End If
    End Sub
    ''' <summary>
    ''' Shows a fixed message about the pedimento length. It has no Handles clause and runs only
    ''' when gridRelacionEquipo_Error_1 calls it.
    ''' </summary>
    Private Sub gridRelacionEquipo_Error(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.ErrorEventArgs)

        MessageBox.Show("Pedimento de 7 caracteres...")

    End Sub
    Private Sub gridRelacionEquipo_Error_1(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.ErrorEventArgs) Handles gridRelacionEquipo.Error
        ' Only data errors get the custom message; other grid error types keep the grid's default
        ' handling.
        If e.ErrorType = Infragistics.Win.UltraWinGrid.ErrorType.Data Then
            gridRelacionEquipo_Error(sender, e)
        End If
    End Sub
#End Region

End Class
