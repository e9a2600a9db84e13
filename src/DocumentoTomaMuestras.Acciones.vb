' Drives the form that creates, edits, approves, copies, rejects and prints one sample-taking
' document, held in gobjEJBDocumento. mostrarDatos copies the document into the controls.
' habilitarDeshabilitarCaptura and habilitaImprimir decide what can be edited or printed, using
' the shared state gEstadoDocumentoActual, the user's roles and the user's company. The toolbar
' events route to Nuevo, Guardar, Aprobar, Copiar, Rechazar and imprimirDocumento. Each action
' that changes gEstadoDocumentoActual then re-runs habilitarDeshabilitarCaptura and
' habilitaBotonesPorEstado, so the controls and buttons follow the new state.
Imports MdlGeneralesEX.Mod_valmelix

Imports System.Windows.Forms
Imports MdlGeneralesEX.mdlGenerales

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinEditors
Imports MdlGeneralesEX.WSEDIV2ControlEJB

Partial Public Class DocumentoTomaMuestras
    Inherits MdlGeneralesEX.DefaultForm
    Implements MdlGeneralesEX.MFB

#Region "Metodos exclusivos del Form"


    ''' <summary>
    ''' Fills the header controls from gobjEJBDocumento. Passing False leaves the code, creation
    ''' date and state boxes untouched. Everything sits inside one outer Try whose Catch does
    ''' nothing, so an exception at any step silently skips every later step.
    ''' </summary>
    Private Sub mostrarDatos(Optional ByVal blnInicializaBloqueEncabezado As Boolean = True)

        Dim cantidadDeBultos, posElementoBulto As Integer
        cantidadDeBultos = 0
        posElementoBulto = 0

        Try
            'Info del documento
            If (blnInicializaBloqueEncabezado) Then
                txtCodigo.Text = gobjEJBDocumento.codigo_de_documento
                dtpFechaDeCreacion.Value = gobjEJBDocumento.fechacreacion
                txtEstado.Text = gobjEJBDocumento.estado_documento
            End If
            ' Data also flows back into the document here: its description and subject both take
            ' the window title, whatever Me.Text holds at this moment.
            gobjEJBDocumento.descripcion = Me.Text
            gobjEJBDocumento.asunto = Me.Text

            ' If usuario_Solicitante is Nothing, this line throws and the outer Catch skips the
            ' customs reference and everything after it.
            txtEmisor.Text = gobjEJBDocumento.usuario_Solicitante.nombre & " " & gobjEJBDocumento.usuario_Solicitante.apellido_Paterno & " " & gobjEJBDocumento.usuario_Solicitante.apellido_Materno

            ' Reads only element 0 of documentoAduanaMultiple, so a Nothing or empty array throws
            ' into the outer Catch. Because the next line assigns the same box again, the text
            ' ends up holding referenciaAduana.
            Me.txtReferenciaAduana.Text = gobjEJBDocumento.documentoAduanaMultiple(0).referencia
            Me.txtReferenciaAduana.Text = gobjEJBDocumento.documentoAduanaMultiple(0).referenciaAduana

            ' This inner Try keeps a failure here, such as relacion_Archivos being Nothing, from
            ' stopping the company block below.
            Try
                cantidadDeBultos = gobjEJBDocumento.relacion_Archivos.Length
                For posElementoBulto = 0 To cantidadDeBultos - 1


                Next

            Catch ex As Exception


            End Try

            Try
                ' The Nothing check avoids calling Length on a missing array. Any other exception
                ' in this block is caught locally.
                If Not (gobjEJBDocumento.documentoAduanaMultiple(0).aduanaMultipleEmpresas Is Nothing) Then
                    cantidadDeBultos = gobjEJBDocumento.documentoAduanaMultiple(0).aduanaMultipleEmpresas.Length
                    posElementoBulto = 0
                    For posElementoBulto = 0 To cantidadDeBultos - 1


                    Next
                End If

            Catch ex As Exception


            End Try




        Catch ex As Exception


        End Try
    End Sub
    ''' <summary>
    ''' Starts by opening the grid and the three text boxes for editing, then narrows access by
    ''' state and role. It always finishes by refreshing the print button and disabling the header
    ''' fields. Because the first branch also accepts Enviada_por_el_Informador, a user without the
    ''' role in that state falls through to the read-only branch below.
    ''' </summary>
    Protected Sub habilitarDeshabilitarCaptura()

        gridRelacionEquipo.Enabled = True
        gridRelacionEquipo.DisplayLayout.Override.AllowUpdate = DefaultableBoolean.True

        txtReferenciaAduana.ReadOnly = False
        Me.txtobservacionessupervisor.ReadOnly = False

        txtDescripcion.ReadOnly = False


        ' The editable path needs two things: a state still open for capture, and
        ' tieneElRolUsuario returning RespuestaCorrecta for the document's role type
        ' pTipoRolDocumento.
        If ((gEstadoDocumentoActual = enumEstadoDeDocumento.EnElaboracion Or gEstadoDocumentoActual = enumEstadoDeDocumento.Enviada_por_el_Informador) And (tieneElRolUsuario(pTipoRolDocumento).Equals(PAR_ControlMensajes.RespuestaCorrecta))) Then


            ' Only the company that owns the document gets full capture. Users from any other
            ' company reach the view-only Else.
            If gobjEJBDocumento.nidempresa = PAR_ValidaUsuario.nidempresa Then

                habilitaDeshabilitaControles(Me, True)
                habilitaBotonesPorEstado(gEstadoDocumentoActual, pTipoRolDocumento, gTipoDocumento, gobjEJBDocumento)

                ' These two boxes are switched off by name after everything was enabled, so the
                ' owner cannot edit the customs reference or the supervisor observations.
                habilitaDeshabilitaControlesPorNombre(Me, False, "txtReferenciaAduana")
                habilitaDeshabilitaControlesPorNombre(Me, False, "txtobservacionessupervisor")


            Else


                ' Setting Enabled True together with ReadOnly True keeps the text selectable and
                ' scrollable while blocking edits.
                txtDescripcion.Enabled = True
                txtDescripcion.ReadOnly = True
                txtReferenciaAduana.Enabled = True
                txtReferenciaAduana.ReadOnly = True
                Me.txtobservacionessupervisor.Enabled = True
                Me.txtobservacionessupervisor.ReadOnly = True

                Me.gridRelacionEquipo.Enabled = True
                gridRelacionEquipo.DisplayLayout.Override.AllowUpdate = DefaultableBoolean.False

                ' The two role checks are independent. A user holding role 11 can edit the
                ' supervisor observations, a user holding role 4 can edit the customs reference,
                ' and a user holding both can edit both.
                If tieneElRolUsuario(11) = True Then

                    Me.txtobservacionessupervisor.Enabled = True
                    Me.txtobservacionessupervisor.ReadOnly = False

                End If

                If tieneElRolUsuario(4) = True Then

                    Me.txtReferenciaAduana.Enabled = True
                    txtReferenciaAduana.ReadOnly = False

                End If


                ' In the non-owner view, the attachments and vehicles controls are only viewable
                ' and the left/right navigation buttons are disabled.
                UcArchivos1.paraVisualizar()
                UcVehiculos1.paraVisualizar()
                BarraSuperior1.tlbarBtnIzq.Enabled = False
                BarraSuperior1.tlbarBtnDer.Enabled = False

            End If


        ElseIf (gEstadoDocumentoActual = enumEstadoDeDocumento.Aprobada_por_Agente_Asociado Or _
                gEstadoDocumentoActual = enumEstadoDeDocumento.Aprobada_por_Usuario_Invitado Or _
                gEstadoDocumentoActual = enumEstadoDeDocumento.Aprobado Or _
              gEstadoDocumentoActual = enumEstadoDeDocumento.Recuperada_de_Aprobada_por_Usuario_Invitado Or _
             gEstadoDocumentoActual = enumEstadoDeDocumento.Enviada_por_el_Informador Or _
             gEstadoDocumentoActual = enumEstadoDeDocumento.Rechazado Or _
            gEstadoDocumentoActual = enumEstadoDeDocumento.Aprobada_por_API_operativo_TM) Then

            ' In closed or sent states, every capture control is read-only whatever the user's
            ' role.
            UcArchivos1.Enabled = True
            UcArchivos1.paraVisualizar()
            UcVehiculos1.paraVisualizar()
            txtDescripcion.Enabled = True
            txtDescripcion.ReadOnly = True
            txtReferenciaAduana.Enabled = True
            txtReferenciaAduana.ReadOnly = True
            Me.txtobservacionessupervisor.Enabled = True
            Me.txtobservacionessupervisor.ReadOnly = True
            Me.gridRelacionEquipo.Enabled = True
            gridRelacionEquipo.DisplayLayout.Override.AllowUpdate = DefaultableBoolean.False

        ElseIf (gEstadoDocumentoActual = enumEstadoDeDocumento.Aprobada_por_API_operativo_TM) And (tieneElRolUsuario(pTipoRolDocumento).Equals(PAR_ControlMensajes.RespuestaCorrecta)) Then

            UcArchivos1.paraVisualizar()
            UcVehiculos1.paraVisualizar()

        End If
        ' This tail runs after every branch. Because txtCodigoDocumentoEntrada is set twice, it
        ' ends up enabled.
        habilitaImprimir()
        txtCodigo.Enabled = False
        txtEmisor.Enabled = False
        txtEstado.Enabled = False
        dtpFechaDeCreacion.Enabled = False
        txtCodigoDocumentoEntrada.Enabled = False
        btnBuscarDocumento.Enabled = False
        txtCodigoDocumentoEntrada.Enabled = True

    End Sub


#End Region


#Region "Métodos obligatorios de la Interface"


    ''' <summary>
    ''' Interface entry point. It only forwards to the form's own method so that shared code can
    ''' refresh capture through MFB.
    ''' </summary>
    Private Sub MFB_habilitarDeshabilitarCaptura() Implements MdlGeneralesEX.MFB.habilitarDeshabilitarCaptura
        Me.habilitarDeshabilitarCaptura()
    End Sub

    ''' <summary>
    ''' Touches the print button only when the state is not Rechazado, EnElaboracion or
    ''' Recuperada_de_Enviada_por_el_Informador, and only when the role type is 5 or the state is
    ''' Aprobada_por_Agente_Asociado. In every other case the button keeps whatever setting it
    ''' already had.
    ''' </summary>
    Public Sub habilitaImprimir()


        Try
            If Not ((gEstadoDocumentoActual = enumEstadoDeDocumento.Rechazado)) And Not ((gEstadoDocumentoActual = enumEstadoDeDocumento.EnElaboracion)) And Not ((gEstadoDocumentoActual = enumEstadoDeDocumento.Recuperada_de_Enviada_por_el_Informador)) Then
                If pTipoRolDocumento = 5 Or gEstadoDocumentoActual = enumEstadoDeDocumento.Aprobada_por_Agente_Asociado Then

                    Dim fechaActual, fechaFinal As Date
                    ' Both dates go through a yyyy-MM-dd string, which drops the time of day. An
                    ' end date equal to today therefore still enables printing, while any end date
                    ' before today disables it.
                    fechaActual = Format(Date.Now, "yyyy-MM-dd")

                    fechaFinal = Format(fechaFin.Value, "yyyy-MM-dd")

                    If fechaActual <= fechaFinal Then

                        BarraSuperior1.tlbarBtnImpresion.Enabled = True
                    Else
                        BarraSuperior1.tlbarBtnImpresion.Enabled = False
                    End If

                End If

            End If


        Catch ex As Exception

            ' Only exceptions from the date formatting or the comparison reach this message.
            MessageBox.Show("Problemas al habilitar el boton de imprimir")
        End Try


    End Sub


    ''' <summary>
    ''' Replaces gobjEJBDocumento with a fresh object before checking permission, so even a refused
    ''' attempt discards the document previously loaded. EnlazarControles runs on both paths.
    ''' </summary>
    Sub Nuevo()

        gobjEJBDocumento = New MdlGeneralesEX.WSEDIV2ControlEJB.ClsDocumento

        If validaPermisoDeCreacion(enumTipoDocumento.TomaDeMuestras) Then

            gobjEJBDocumento.nidempresa = MdlGeneralesEX.Mod_valmelix.PAR_ValidaUsuario.nidempresa

            ' The order matters: controls are enabled and cleared before the placeholders below
            ' are written, so limpiarControles cannot wipe them.
            habilitaDeshabilitaControles(Me, True)

            gEstadoDocumentoActual = enumEstadoDeDocumento.EnElaboracion

            limpiarControles(Me)

            txtEmisor.Text = MdlGeneralesEX.Mod_valmelix.PAR_ValidaUsuario.NUsuario
            Me.txtEstado.Text = "Nuevo"
            Me.txtCodigo.Text = "En Elaboración"

            ' MinDate keeps both pickers from accepting a day earlier than today.
            fechaInicio.MinDate = Date.Today
            fechaFin.MinDate = Date.Today

            Me.BarraSuperior1.tlbarBtnIzq.Visible = False
            Me.BarraSuperior1.tlbarBtnDer.Visible = False

            habilitarDeshabilitarCaptura()

            habilitaBotonesPorEstado(gEstadoDocumentoActual, pTipoRolDocumento, gTipoDocumento, gobjEJBDocumento)

            ' The patent box is filled only when the user's patente is not the "N/D" marker.
            If Not (PAR_ValidaUsuario.patente.Equals("N/D")) Then
                Me.txtPantente.Text = PAR_ValidaUsuario.patente
            End If


            ' When objLlamador is set, both pickers are also moved onto today so their values
            ' respect the new minimum.
            If Not objLlamador Is Nothing Then
                fechaInicio.Value = Date.Today
                fechaInicio.MinDate = Date.Today

                fechaFin.Value = Date.Today
                fechaFin.MinDate = Date.Today

            End If

            ' The movement type is fixed to 4 and locked for every new document.
            Me.cmbTipoMovimiento.Value = 4
            cmbTipoMovimiento.Enabled = False

        Else

            MsgBox("El Documento no debe ser creado por miembros de API")
        End If

        EnlazarControles()
    End Sub


    ''' <summary>
    ''' Runs a chain: validation, auto-assignment check, update, digital signature, flow change.
    ''' Each step runs only if the previous one returned True, and the first failure shows its own
    ''' message and leaves the state unchanged.
    ''' </summary>
    Sub Aprobar()
        Me.Cursor = Cursors.WaitCursor


        If validaDatos() Then

            If validaAutoAsignacion(False) Then

                If actualizacionDeDocumento() Then

                    If firmarDocumentoDigitalmente() Then

                        If ControlDeFlujos(MdlGeneralesEX.Mod_valmelix.PAR_ValidaUsuario.nidempresa, MdlGeneralesEX.Mod_valmelix.PAR_ValidaUsuario.nidusuario) Then

                            ' The document object and the global state are set together, because
                            ' the refresh calls below read gEstadoDocumentoActual.
                            gobjEJBDocumento.nidestado_documento = enumEstadoDeDocumento.Aprobado
                            txtEstado.Text = "Aprobado"
                            gEstadoDocumentoActual = enumEstadoDeDocumento.Aprobado
                            habilitaDeshabilitaControles(Me, False)
                            habilitarDeshabilitarCaptura()
                            habilitaBotonesPorEstado(gEstadoDocumentoActual, pTipoRolDocumento, gTipoDocumento, gobjEJBDocumento)
                        Else
                            MsgBox("Problema con el Cambio de Flujo")

                        End If


                    Else
                        MsgBox("Error al firmar digitalmente el documento")


                    End If

                Else
                    MsgBox("Error en la Actualización Antes del Firmado")

                End If

            Else
                MsgBox("El documento esta siendo operado por otro usuario")
            End If


        Else
            MsgBox("El documento debe estar completo en su información, debe llenar todos los campos")

        End If
        ' This refresh runs on every path, so after a failure the controls again reflect the
        ' unchanged state.
        Me.Cursor = Cursors.Default
        habilitarDeshabilitarCaptura()
        habilitaBotonesPorEstado(gEstadoDocumentoActual, pTipoRolDocumento, gTipoDocumento, gobjEJBDocumento)
    End Sub


    ''' <summary>
    ''' A document in EnElaboracion is created, and a sent or recovered document is updated. Both
    ''' successful paths end in Enviada_por_el_Informador, and any other state saves nothing.
    ''' </summary>
    Private Sub Guardar()

        Me.Cursor = Cursors.WaitCursor
        If validaDatos() Then

            If (gEstadoDocumentoActual = enumEstadoDeDocumento.EnElaboracion) Then

                If CrearDocumento() Then

                    gobjEJBDocumento.nidestado_documento = enumEstadoDeDocumento.Enviada_por_el_Informador
                    gEstadoDocumentoActual = enumEstadoDeDocumento.Enviada_por_el_Informador

                    MsgBox("Documento creado con éxito, No olvide Firmar")
                    gblnHuboCambios = True

                Else
                    ' gEstadoDocumentoActual stays EnElaboracion, so the next save tries to create
                    ' the document again.
                    gobjEJBDocumento.nidestado_documento = 0
                    MsgBox("Problemas al Crear el Documento, Verifique el Numero de Viaje")
                End If


            ElseIf (gEstadoDocumentoActual = enumEstadoDeDocumento.Enviada_por_el_Informador) Or (gEstadoDocumentoActual = enumEstadoDeDocumento.Recuperada_de_Enviada_por_el_Informador) Then

                If actualizacionDeDocumento() Then
                    gobjEJBDocumento.nidestado_documento = enumEstadoDeDocumento.Enviada_por_el_Informador
                    gEstadoDocumentoActual = enumEstadoDeDocumento.Enviada_por_el_Informador
                    gblnHuboCambios = True

                    MsgBox("Documento actualizado, No olvide Firmar")
                End If

            End If
            ' Reloads the document by nid after every valid save attempt, including failed or
            ' skipped ones, so the form shows what the server holds.
            obtenerDocumento(CInt(gobjEJBDocumento.nid))


            habilitaBotonesPorEstado(gEstadoDocumentoActual, pTipoRolDocumento, gTipoDocumento, gobjEJBDocumento)
        Else
            MsgBox("Debe llenar todos los campos ")
        End If
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Unlike Nuevo, this keeps the loaded gobjEJBDocumento, rebinds and shows its data first, and
    ''' then resets only the fields below so the copy starts as a new draft. The role type is forced
    ''' to 1 before the permission check.
    ''' </summary>
    Sub Copiar()


        Try
            EnlazarControles()
            mostrarDatos()
            pTipoRolDocumento = 1

            If validaPermisoDeCreacion(enumTipoDocumento.TomaDeMuestras) Then


                gobjEJBDocumento.nidempresa = PAR_ValidaUsuario.nidempresa

                habilitaDeshabilitaControles(Me, True)

                gEstadoDocumentoActual = enumEstadoDeDocumento.EnElaboracion

                txtEmisor.Text = MdlGeneralesEX.Mod_valmelix.PAR_ValidaUsuario.NUsuario
                Me.txtEstado.Text = "Nuevo"
                Me.txtCodigo.Text = "En Elaboración"

                ' These first limits allow dates from today up to 15 days ahead.
                Me.fechaInicio.MinDate = Date.Today
                Me.fechaInicio.MaxDate = DateAdd(DateInterval.Day, 15, Date.Today)
                Me.fechaFin.MinDate = Date.Today
                Me.fechaFin.MaxDate = DateAdd(DateInterval.Day, 15, Date.Today)
                Me.BarraSuperior1.tlbarBtnIzq.Visible = False
                Me.BarraSuperior1.tlbarBtnDer.Visible = False

                habilitarDeshabilitarCaptura()
                habilitaBotonesPorEstado(gEstadoDocumentoActual, pTipoRolDocumento, gTipoDocumento, gobjEJBDocumento)

                If Not (PAR_ValidaUsuario.patente.Equals("N/D")) Then
                    Me.txtPantente.Text = PAR_ValidaUsuario.patente
                End If

                ' Both values are set to today before the final limits, because the end-date
                ' maximum is computed from fechaInicio.Value.
                Me.fechaInicio.Value = Date.Today
                Me.fechaFin.Value = Date.Today

                Me.fechaInicio.MinDate = Date.Today
                Me.fechaFin.MinDate = Date.Today
                ' With fechaInicio on today, the end date finally ranges from today to today plus
                ' 5 days, narrower than the 15 set above.
                Me.fechaFin.MaxDate = DateAdd(DateInterval.Day, 5, Me.fechaInicio.Value)

                Me.cmbTipoMovimiento.Value = 4
                cmbTipoMovimiento.Enabled = False

                ' The customs reference and supervisor observations are cleared so they are not
                ' carried into the copy.
                Me.txtReferenciaAduana.Clear()

                Me.txtobservacionessupervisor.Clear()
            Else
                MsgBox("El Documento no debe ser creado por miembros de API")
            End If

        Catch ex As Exception
            MessageBox.Show("COMUNICAR MENSAJE A ADMINISTRADOR:" & ex.Message, "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the Crystal Reports letter-size portrait report from DS_Auxiliar1 plus the vehicles
    ''' subreport and shows it in a separate window. Any exception shows a single generic message.
    ''' </summary>
    Sub imprimirDocumento()


        Try

            Dim frmAuxiliarDeFormasDeImpresion As New MdlGeneralesEX.FormaDeImpresion
            Dim CR As New CrTomaMuestras
            Dim fila As DataRow

            'configuracion de papel
            CR.PrintOptions.PaperSize = CrystalDecisions.Shared.PaperSize.PaperLetter 'tamaño hoja carta
            CR.PrintOptions.PaperOrientation = CrystalDecisions.Shared.PaperOrientation.Portrait ' orientacion normal

            'asignando a cada fila el nombre de su unidad de medida
            Dim um As String
            ' Copies each grid row's UM text into the matching row of the TomaMuestras table by
            ' index. This relies on both having the same order, and a table with fewer rows than
            ' the grid throws into the Catch.
            For indice As Integer = 0 To gridRelacionEquipo.Rows.Count - 1
                um = gridRelacionEquipo.Rows(indice).Cells.Item("UM").Text()
                fila = DS_Auxiliar1.Tables("TomaMuestras").Rows(indice)
                fila.Item("nomUM") = um
            Next

            PAR_DIRECTORIOROOT = Application.StartupPath
            generarCodigoBarras(DS_Auxiliar1)
            ' AcceptChanges runs after the unit names and barcodes are written, so the report
            ' reads a dataset with no pending row states.
            DS_Auxiliar1.AcceptChanges()


            RelacionVehiculosBindingSource.DataSource = DS_Auxiliar1.RelacionVehiculos

            CR.SetDataSource(DS_Auxiliar1)
            ' Subreport 0 takes its data from the vehicles control, not from DS_Auxiliar1.
            CR.Subreports(0).SetDataSource(UcVehiculos1.Vehiculos1)

            CR.SetParameterValue("RecintoFiscalizado", gobjEJBDocumento.empresa_Solicitante.razon_Social)
            CR.SetParameterValue("FechaDeSolicitud", dtpFechaDeCreacion.Value.ToString)

            CR.SetParameterValue("ExpedienteFirma", firmaReportes)

            CR.SetParameterValue("codigoDocumentos", gobjEJBDocumento.codigo_de_documento)
            CR.SetParameterValue("tipoTramite", Me.cmbTipoMovimiento.Text.ToUpper())

            CR.SetParameterValue("fechaInicio", Me.fechaInicio.Value)
            CR.SetParameterValue("fechaFin", Me.fechaFin.Value)
            CR.SetParameterValue("patente", Me.txtPantente.Text)
            ' The document id is passed between asterisks, not as the raw nid.
            CR.SetParameterValue("idDocumento", "*" + gobjEJBDocumento.nid + "*")
            CR.SetParameterValue("comentario1", Me.txtDescripcion.Text)
            CR.SetParameterValue("comentario2", Me.txtReferenciaAduana.Text)
            CR.SetParameterValue("comentario3", Me.txtobservacionessupervisor.Text)


            frmAuxiliarDeFormasDeImpresion.CrystalReportViewer1.ReportSource = CR
            frmAuxiliarDeFormasDeImpresion.Show()

        Catch ex As Exception
            MsgBox("Problemas en la información de Impresión, Comunique a la API para verificar")
        End Try

    End Sub


    ''' <summary>
    ''' The document is updated before the rejection call. The capture refresh and the state text
    ''' run only if RechazarDocumento actually left gEstadoDocumentoActual at Rechazado.
    ''' </summary>
    Sub Rechazar()
        If actualizacionDeDocumento() Then
            RechazarDocumento()
            If gEstadoDocumentoActual = MdlGeneralesEX.mdlGenerales.enumEstadoDeDocumento.Rechazado Then

                habilitarDeshabilitarCaptura()
                habilitaBotonesPorEstado(gEstadoDocumentoActual, pTipoRolDocumento, gTipoDocumento, gobjEJBDocumento)

                txtEstado.Text = "Rechazado"
            End If


        Else
            MessageBox.Show("Error el documento no puede ser actualizado")
        End If
        ' The buttons are refreshed on every path, including a failed update.
        habilitaBotonesPorEstado(gEstadoDocumentoActual, pTipoRolDocumento, gTipoDocumento, gobjEJBDocumento)
    End Sub




#End Region

#Region "Eventos de la Barra SuperiorS"


    ''' <summary>
    ''' Each toolbar event only forwards to the matching form action, so the rules stay in those
    ''' methods.
    ''' </summary>
    Private Sub BarraSuperior1_ApiAprobar_Click() Handles BarraSuperior1.ApiAprobar_Click
        Aprobar()
    End Sub

    Private Sub BarraSuperior1_ApiAutoasignar_Click() Handles BarraSuperior1.ApiAutoasignar_Click

    End Sub

    Private Sub BarraSuperior1_ApiCerrar_Click() Handles BarraSuperior1.ApiCerrar_Click
        Salir()
    End Sub

    Private Sub BarraSuperior1_ApiCopiarDocumento_Click() Handles BarraSuperior1.ApiCopiarDocumento_Click
        Copiar()
    End Sub

    Private Sub BarraSuperior1_ApiDer_Click() Handles BarraSuperior1.ApiDer_Click

    End Sub

    Private Sub BarraSuperior1_ApiDesHacer_Click() Handles BarraSuperior1.ApiDesHacer_Click

    End Sub

    Private Sub BarraSuperior1_ApiGrabar_Click() Handles BarraSuperior1.ApiGrabar_Click
        Guardar()
    End Sub

    Private Sub BarraSuperior1_ApiImpresion_Click() Handles BarraSuperior1.ApiImpresion_Click
        imprimirDocumento()
    End Sub

    Private Sub BarraSuperior1_ApiIzq_Click() Handles BarraSuperior1.ApiIzq_Click

    End Sub


    Private Sub BarraSuperior1_ApiRechazar_Click() Handles BarraSuperior1.ApiRechazar_Click
        Rechazar()
    End Sub


    Private Sub BarraSuperior1_ApiNuevo_Click() Handles BarraSuperior1.ApiNuevo_Click
        Nuevo()
    End Sub
#End Region

End Class
