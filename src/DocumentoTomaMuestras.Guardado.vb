' Turns the sample-taking form into a customs document and sends it to the WSEDIV2ControlEJB web
' service, either creating it or updating it. validaDatos clears old error marks, then runs
' ValidaCampos over the header fields and every row of gridRelacionEquipo. CrearDocumento and
' actualizacionDeDocumento copy the same form data into element 0 of
' gobjEJBDocumento.documentoAduanaMultiple, with vehicles taken from UcVehiculos1 and samples from
' the grid. Each save encrypts the document nid, calls AduanaMultipleDocumento with "I" or "U",
' uploads the files in UcArchivos1 (on update only when the company matches) and returns the
' service reply as a Boolean. PAR_ClsValidaUsuario is filled during creation and read during
' update, and EnlazarControles loads the precinct and unit catalogs from XML files beside the
' executable.
Imports System.Xml

Imports System.Windows.Forms
Imports MdlGeneralesEX.WSEDIV2ControlEJB.ClsCifrado
Imports MdlGeneralesEX
Imports MdlGeneralesEX.WSEDIV2ControlEJB
Partial Public Class DocumentoTomaMuestras
    Inherits MdlGeneralesEX.DefaultForm
    Implements MFB

#Region "Metodos y funciones"

    ''' <summary>
    ''' Returns 0 when every check passes and 1 otherwise. After a header failure it keeps checking,
    ''' so all header errors show at once, while the grid loop stops at the first empty cell. In VB
    ''' an Integer compared with Nothing is compared with 0, so each "Length = Nothing" test means
    ''' the trimmed text is empty.
    ''' </summary>
    Private Function ValidaCampos() As Integer Implements MFB.ValidaCampos
        Dim lapsoDeFechas As TimeSpan
        ValidaCampos = 0

        '##################################################
        '########## datos relacionados a la entidad #######
        '##################################################
        '###########  validacion de datos principales  ####
        If Me.cmbTipoMovimiento.Text.Trim.Length = Nothing Then
            Me.errorProviderForm.SetError(Me.cmbTipoMovimiento, "Debe Seleccionar un tramite")

            ValidaCampos = 1
        End If
        ' The entry document is only required for "Salida"; the test reads txtNidDocEntrada, while
        ' the error icon is placed on txtCodigoDocumentoEntrada.
        If Me.cmbTipoMovimiento.Text.Equals("Salida") Then

            If Me.txtNidDocEntrada.Text.Trim.Length = Nothing Then
                Me.errorProviderForm.SetError(Me.txtCodigoDocumentoEntrada, "Debe Seleccionar el documento de entrada")

                ValidaCampos = 1
            End If
        End If
        If Me.txtPantente.Text.Trim.Length = Nothing Then
            Me.errorProviderForm.SetError(Me.txtPantente, "No hay patente")
            ValidaCampos = 1
        End If
        If Me.cmbRecintos.Text.Trim.Length = Nothing Then
            Me.errorProviderForm.SetError(Me.cmbRecintos, "Debe Seleccionar un tramite")

            ValidaCampos = 1
        End If
        ' Both date errors are set on fechaFin. An inverted range gives a negative span, so the
        ' five-day check below cannot also fire and replace this message.
        If Me.fechaFin.Value < Me.fechaInicio.Value Then
            Me.errorProviderForm.SetError(Me.fechaFin, "Fecha Incorrecta")

            ValidaCampos = 1
        End If
        lapsoDeFechas = Me.fechaFin.Value - Me.fechaInicio.Value
        ' TimeSpan.Days counts whole days and drops the remainder. For example, 08:00 on day 1 to
        ' 20:00 on day 6 is 5 days 12 hours, so Days = 5 and it is accepted; ending at 08:00 on
        ' day 7 gives 6 and is rejected.
        If lapsoDeFechas.Days > 5 Then
            Me.errorProviderForm.SetError(Me.fechaFin, "Solo puede solicitar permisos por máximo 5 días")

            ValidaCampos = 1
        End If

        '###########  validacion de grid de equipo  ####
        Dim indice As Integer
        ' Every grid error is set on the grid control itself, so it shows a single message. Within
        ' each row the cells are checked in the order Mercancia, Cantidad, UM, Lotes, Pedimento,
        ' Importador, Motivo, and Exit For ends the whole scan at the first empty one. An empty
        ' grid runs the loop zero times and passes.
        For indice = 0 To Me.gridRelacionEquipo.Rows.Count - 1
            If Me.gridRelacionEquipo.Rows(indice).Cells("Mercancia").Value.ToString.Trim.Length = Nothing Then
                Me.errorProviderForm.SetError(Me.gridRelacionEquipo, "Faltan datos en el campo: Mercancia")

                ValidaCampos = 1
                Exit For
            End If
            If Me.gridRelacionEquipo.Rows(indice).Cells("Cantidad").Value.ToString.Trim.Length = Nothing Then
                Me.errorProviderForm.SetError(Me.gridRelacionEquipo, "Faltan datos en el campo: Cantidad")

                ValidaCampos = 1
                Exit For
            End If

            If Me.gridRelacionEquipo.Rows(indice).Cells("UM").Value.ToString.Trim.Length = Nothing Then
                Me.errorProviderForm.SetError(Me.gridRelacionEquipo, "Faltan datos en el campo: Unimad de medida (UM)")

                ValidaCampos = 1
                Exit For
            End If


            If Me.gridRelacionEquipo.Rows(indice).Cells("Lotes").Value.ToString.Trim.Length = Nothing Then
                Me.errorProviderForm.SetError(Me.gridRelacionEquipo, "Faltan datos en el campo: Lotes")

                ValidaCampos = 1
                Exit For
            End If
            If Me.gridRelacionEquipo.Rows(indice).Cells("Pedimento").Value.ToString.Trim.Length = Nothing Then
                Me.errorProviderForm.SetError(Me.gridRelacionEquipo, "Faltan datos en el campo: Pedimento")

                ValidaCampos = 1
                Exit For
            End If

            If Me.gridRelacionEquipo.Rows(indice).Cells("Importador").Value.ToString.Trim.Length = Nothing Then
                Me.errorProviderForm.SetError(Me.gridRelacionEquipo, "Faltan datos en el campo: Importador")

                ValidaCampos = 1
                Exit For
            End If
            If Me.gridRelacionEquipo.Rows(indice).Cells("Motivo").Value.ToString.Trim.Length = Nothing Then
                Me.errorProviderForm.SetError(Me.gridRelacionEquipo, "Faltan datos en el campo: Motivo")

                ValidaCampos = 1
                Exit For
            End If

        Next indice

    End Function
    ''' <summary>
    ''' Validation entry point before saving: it returns True only when ValidaCampos returns 0.
    ''' </summary>
    Private Function validaDatos() As Boolean
        Dim lError As Integer = 0
        validaDatos = False
        lError = 0
        ' Both clears run first so that icons from an earlier failed attempt do not stay beside
        ' fields that are now correct.
        mdlGenerales.limpiarMensajeroDeError(Me, errorProviderForm)
        errorProviderForm.Clear()
        '#####################################
        '######### validaciones de ficha #####
        '#####################################
        lError = ValidaCampos()
        ' Nothing as an Integer is 0, so this branch is the success case.
        If lError = Nothing Then
            validaDatos = True
        Else
            validaDatos = False
        End If
    End Function
    '#############################
    '####### funciones de documento
    '###################################################################################
    '#################################### Nomal Crud ###################################
    '###################################################################################
    Private Function actualizacionDeDocumento() As Boolean Implements MFB.actualizacionDeDocumento
        ' Update path: rebuilds element 0 from the form, sends it with operation "U", then
        ' refreshes the form. It returns the service reply converted to Boolean, or False on any
        ' exception.
        Dim resultadoDeTransaccion As Boolean = False
        Dim vehiculoIndice As Integer

        Try

            ' Asigancion de valores a objeto de documento de aduana multiple
            ' This fills element 0 in place, so the caller must already have loaded
            ' documentoAduanaMultiple(0). CrearDocumento is the path that creates that element.
            gobjEJBDocumento.documentoAduanaMultiple(0).niddocumento = gobjEJBDocumento.nid
            ' The destination company id is fixed at 9 here and in CrearDocumento; the two methods
            ' must map the form in the same way.
            gobjEJBDocumento.documentoAduanaMultiple(0).nidempresadestino = 9
            ' Dates go to the service as text in the 24-hour "yyyy-MM-dd HH:mm:ss" pattern, so
            ' 2:05 PM becomes 14:05:00.
            gobjEJBDocumento.documentoAduanaMultiple(0).finicioOperacion = Format(Me.fechaInicio.Value, "yyyy-MM-dd HH:mm:ss")
            gobjEJBDocumento.documentoAduanaMultiple(0).ffinOperacion = Format(Me.fechaFin.Value, "yyyy-MM-dd HH:mm:ss")
            gobjEJBDocumento.documentoAduanaMultiple(0).comentarios = Me.txtDescripcion.Text
            ' A "." is appended to both texts, so "ABC" is sent as "ABC." and an empty box as ".".
            gobjEJBDocumento.documentoAduanaMultiple(0).referenciaAduana = Me.txtReferenciaAduana.Text + "."
            gobjEJBDocumento.documentoAduanaMultiple(0).observacionessupervisor = Me.txtobservacionessupervisor.Text + "."
            gobjEJBDocumento.documentoAduanaMultiple(0).tipomovimiento = Me.cmbTipoMovimiento.Value
            ' An empty entry-document box is sent as 0; otherwise its text is sent as typed.
            If Me.txtNidDocEntrada.Text.Length = Nothing Then
                gobjEJBDocumento.documentoAduanaMultiple(0).niddocumentoEntrada = 0
            Else
                gobjEJBDocumento.documentoAduanaMultiple(0).niddocumentoEntrada = Me.txtNidDocEntrada.Text
            End If

            ' ReDim without Preserve drops the previous vehicle list, so removed vehicles
            ' disappear. With Cuantos() = 0 this becomes ReDim (-1), a zero-length array, and the
            ' guard below skips the loop.
            ReDim gobjEJBDocumento.documentoAduanaMultiple(0).aduanaMultipleVehiculos(Me.UcVehiculos1.Cuantos() - 1)

            If Me.UcVehiculos1.Cuantos() > 0 Then

                For vehiculoIndice = 0 To (Me.UcVehiculos1.Cuantos() - 1)

                    gobjEJBDocumento.documentoAduanaMultiple(0).aduanaMultipleVehiculos(vehiculoIndice) = New WSEDIV2ControlEJB.ClsAduanaMultipleVehiculos

                    gobjEJBDocumento.documentoAduanaMultiple(0).aduanaMultipleVehiculos(vehiculoIndice).placa_de_Vehiculo = Me.UcVehiculos1.Placa(vehiculoIndice)
                    gobjEJBDocumento.documentoAduanaMultiple(0).aduanaMultipleVehiculos(vehiculoIndice).marca_de_Vehiculo = Me.UcVehiculos1.Marca(vehiculoIndice)
                    gobjEJBDocumento.documentoAduanaMultiple(0).aduanaMultipleVehiculos(vehiculoIndice).modelo_de_Vehiculo = Me.UcVehiculos1.Modelo(vehiculoIndice)
                    gobjEJBDocumento.documentoAduanaMultiple(0).aduanaMultipleVehiculos(vehiculoIndice).vehiculos_de_cargaPesada = Me.UcVehiculos1.toneladas(vehiculoIndice)


                Next vehiculoIndice
            End If

            Dim cuantos As Integer
            cuantos = Me.gridRelacionEquipo.Rows.Count
            ' Samples are rebuilt the same way, one ClsAduanaMultipleMuestras per grid row: 3 rows
            ' give indexes 0 to 2, and an empty grid gives an empty array.
            ReDim gobjEJBDocumento.documentoAduanaMultiple(0).aduanaMultipleMuestras(cuantos - 1)
            Dim indiceMu As Integer
            For indiceMu = 0 To cuantos - 1
                gobjEJBDocumento.documentoAduanaMultiple(0).aduanaMultipleMuestras(indiceMu) = New WSEDIV2ControlEJB.ClsAduanaMultipleMuestras

                gobjEJBDocumento.documentoAduanaMultiple(0).aduanaMultipleMuestras(indiceMu).descripcion = Me.gridRelacionEquipo.Rows(indiceMu).Cells("Mercancia").Value.ToString
                gobjEJBDocumento.documentoAduanaMultiple(0).aduanaMultipleMuestras(indiceMu).cantidad = Me.gridRelacionEquipo.Rows(indiceMu).Cells("Cantidad").Value.ToString
                gobjEJBDocumento.documentoAduanaMultiple(0).aduanaMultipleMuestras(indiceMu).lotes = Me.gridRelacionEquipo.Rows(indiceMu).Cells("Lotes").Value.ToString
                gobjEJBDocumento.documentoAduanaMultiple(0).aduanaMultipleMuestras(indiceMu).pedimento = Me.gridRelacionEquipo.Rows(indiceMu).Cells("Pedimento").Value.ToString
                ' Every sample gets the company chosen in cmbRecintos rather than a per-row value.
                gobjEJBDocumento.documentoAduanaMultiple(0).aduanaMultipleMuestras(indiceMu).nidempresa = Me.cmbRecintos.Value
                gobjEJBDocumento.documentoAduanaMultiple(0).aduanaMultipleMuestras(indiceMu).nombre_de_importador = Me.gridRelacionEquipo.Rows(indiceMu).Cells("Importador").Value.ToString
                gobjEJBDocumento.documentoAduanaMultiple(0).aduanaMultipleMuestras(indiceMu).justificacion = Me.gridRelacionEquipo.Rows(indiceMu).Cells("Motivo").Value.ToString
                ' The UM cell's raw Value is sent, not its ToString as with the text columns
                ' above.
                gobjEJBDocumento.documentoAduanaMultiple(0).aduanaMultipleMuestras(indiceMu).nidtipounidades = Me.gridRelacionEquipo.Rows(indiceMu).Cells("UM").Value


            Next indiceMu
            Dim usuariovalidado As New WSEDIV2ControlEJB.ClsValidaUsuario
            Dim datoRegreso As String = ""
            Dim DatosDocumentocifrado As New WSEDIV2ControlEJB.ClsCifrado
            Dim ndocum As String = ""
            Try

                ' The credentials sent with the update come from PAR_ValidaUsuario, not from
                ' PAR_ClsValidaUsuario.
                usuariovalidado.nidempresa = PAR_ValidaUsuario.nidempresa
                usuariovalidado.nidusuario = PAR_ValidaUsuario.nidusuario
                If Not usuariovalidado Is Nothing Then
                    Try

                        ndocum = gobjEJBDocumento.nid
                        ' The service receives the document nid encrypted by Encriptado with
                        ' PAR_ControlMensajes.CifradoDocumento, alongside the payload.
                        DatosDocumentocifrado.PCifrado = Encriptado(PAR_ControlMensajes.CifradoDocumento, ndocum)

                        ' "U" selects update on the service. The reply text stays in datoRegreso
                        ' and becomes the method's result at the end.
                        datoRegreso = WS_WSEDIV2ControlEJB.AduanaMultipleDocumento(gobjEJBDocumento.documentoAduanaMultiple(0), "U", usuariovalidado, DatosDocumentocifrado)

                        ' Files are uploaded only when the company in PAR_ClsValidaUsuario, which
                        ' CrearDocumento sets, matches the document's company.
                        If PAR_ClsValidaUsuario.nidempresa.Equals(gobjEJBDocumento.nidempresa) Then
                            Dim i As Integer
                            If Me.UcArchivos1.Cuantos > 0 Then


                                For i = 0 To Me.UcArchivos1.Cuantos - 1

                                    ' Each file's description is passed as both the first and the
                                    ' third argument, with "N" between them.
                                    almacenarArchivo(Me.UcArchivos1.Descripcion(i), "N", UcArchivos1.Descripcion(i))

                                Next i

                            End If

                        End If
                    Catch ex As Exception
                        'Mensajes de excepcion: Error de conexión, por servicio caido o falta de internet
                        MsgBox("Error en actualizacion de documento, verifique su conecxión de internet" & vbNewLine & "Código:clDocumento(2)")

                    End Try
                Else
                    'Mensajes de excepcion: No se encuentra elemento de validacion de usuario
                    MsgBox("Credenciales de validación de acceso no se pueden crear para enviar actualizacion" & vbNewLine & "Código:clDocumento(2)")

                End If
            Catch ex As Exception
                'Mensajes de excepcion: error al hacer conversion a elemento de web service
                MsgBox("Error en conversion de objetos" & vbNewLine & "Código:clDocumento(2)")

            End Try
            '================ actualizacion de los datos en el formato =====================
            Me.habilitarDeshabilitarCaptura()
            ' This refresh runs whether or not the service call succeeded. CType needs nid to be
            ' numeric text; otherwise the outer Catch returns False.
            obtenerDocumento(CType(gobjEJBDocumento.nid, Integer))
            '================ fin de la actualizacion en el formato   =====================
            ' Retorcno de resultado de transaccion
            resultadoDeTransaccion = CType(datoRegreso, Boolean)
        Catch ex As Exception
            ' Reached when the reply is not text CType can read as Boolean ("True", "False" or a
            ' number, where "0" is False and "1" is True), or when mapping the form, refreshing or
            ' converting the nid throws.
            resultadoDeTransaccion = False
        End Try

        Return resultadoDeTransaccion
    End Function

    ''' <summary>
    ''' Pushes the document's relacion_Archivos into UcArchivos1 and always returns True.
    ''' </summary>
    Private Function ArchivosActualizaLista() As Boolean
        UcArchivos1.agregarArchivos(gobjEJBDocumento.relacion_Archivos)
        Return True
    End Function

    Private Function validaExistenciaDeDocumento() As Boolean
        'funcion que valida si existe la carta de porte antes de intentar guardar un articulo o equipo

        validaExistenciaDeDocumento = True

        ' VB's = treats a Nothing string as equal to "", so a nid that was never set also reports
        ' the document as not existing.
        If gobjEJBDocumento.nid = "" Then
            validaExistenciaDeDocumento = False
        End If
    End Function

    ''' <summary>
    ''' Create path: fills the header, requests the code and assignment, and only if a nid then
    ''' exists builds element 0, sends it with operation "I", uploads files and refreshes the file
    ''' list. It returns the service reply as Boolean, or False otherwise.
    ''' </summary>
    Private Function CrearDocumento() As Boolean

        Dim ResultadoDeCreacionDeDocumento As Boolean = False
        Dim respuestaDeFuncionDeCreacion As Boolean
        Dim indiceMu, indiceVe As Integer
        indiceVe = 0
        indiceMu = 0
        Try

            '#################### datos a guardar ###########################
            '########################################
            '# generacion de estados del documento ##
            '########################################
            gobjEJBDocumento.tipodocumento = gTipoDocumento
            ' The owner company and user come from PAR_ValidaUsuario, and the creation date uses
            ' the same text pattern as the operation dates.
            gobjEJBDocumento.nidempresa = PAR_ValidaUsuario.nidempresa
            gobjEJBDocumento.nidusuario = PAR_ValidaUsuario.nidusuario
            gobjEJBDocumento.fechacreacion = Format(Me.dtpFechaDeCreacion.Value, "yyyy-MM-dd HH:mm:ss")

            MyBase.obtenerCodigoDeDocumento("9")

            Autoasignar(PAR_ValidaUsuario.nidempresa, PAR_ValidaUsuario.nidusuario)


            ' The nid is checked only after obtenerCodigoDeDocumento("9") and Autoasignar have
            ' run. If it is still empty, creation counts as failed and nothing is sent.
            If Not gobjEJBDocumento.nid = "" Then
                '###################################################################
                '############################ se creo el documento  ################
                '###################################################################
                ReDim gobjEJBDocumento.documentoAduanaMultiple(0)

                ' ReDim (0) gives one slot, which is then filled with a new object;
                ' actualizacionDeDocumento expects this element to exist.
                gobjEJBDocumento.documentoAduanaMultiple(0) = New WSEDIV2ControlEJB.ClsAduanaMultiple
                gobjEJBDocumento.documentoAduanaMultiple(0).niddocumento = gobjEJBDocumento.nid
                gobjEJBDocumento.documentoAduanaMultiple(0).nidempresadestino = 9

                gobjEJBDocumento.documentoAduanaMultiple(0).finicioOperacion = Format(Me.fechaInicio.Value, "yyyy-MM-dd HH:mm:ss")
                gobjEJBDocumento.documentoAduanaMultiple(0).ffinOperacion = Format(Me.fechaFin.Value, "yyyy-MM-dd HH:mm:ss")

                gobjEJBDocumento.documentoAduanaMultiple(0).comentarios = Me.txtDescripcion.Text
                gobjEJBDocumento.documentoAduanaMultiple(0).referenciaAduana = Me.txtReferenciaAduana.Text + "."
                gobjEJBDocumento.documentoAduanaMultiple(0).observacionessupervisor = Me.txtobservacionessupervisor.Text + "."
                gobjEJBDocumento.documentoAduanaMultiple(0).tipomovimiento = Me.cmbTipoMovimiento.Value
                ' This is the same mapping as in actualizacionDeDocumento, including the 0 for an
                ' empty entry document and the "." suffixes, so a change must be made in both
                ' places.
                If Me.txtNidDocEntrada.Text.Length = Nothing Then
                    gobjEJBDocumento.documentoAduanaMultiple(0).niddocumentoEntrada = 0
                Else
                    gobjEJBDocumento.documentoAduanaMultiple(0).niddocumentoEntrada = Me.txtNidDocEntrada.Text
                End If

                ' As in the update, zero vehicles give an empty vehicle array and zero grid rows
                ' give an empty sample array.
                ReDim gobjEJBDocumento.documentoAduanaMultiple(0).aduanaMultipleVehiculos(Me.UcVehiculos1.Cuantos() - 1)

                If Me.UcVehiculos1.Cuantos() > 0 Then


                    For indiceVe = 0 To (Me.UcVehiculos1.Cuantos() - 1)

                        gobjEJBDocumento.documentoAduanaMultiple(0).aduanaMultipleVehiculos(indiceVe) = New WSEDIV2ControlEJB.ClsAduanaMultipleVehiculos

                        gobjEJBDocumento.documentoAduanaMultiple(0).aduanaMultipleVehiculos(indiceVe).placa_de_Vehiculo = Me.UcVehiculos1.Placa(indiceVe)
                        gobjEJBDocumento.documentoAduanaMultiple(0).aduanaMultipleVehiculos(indiceVe).marca_de_Vehiculo = Me.UcVehiculos1.Marca(indiceVe)
                        gobjEJBDocumento.documentoAduanaMultiple(0).aduanaMultipleVehiculos(indiceVe).modelo_de_Vehiculo = Me.UcVehiculos1.Modelo(indiceVe)
                        gobjEJBDocumento.documentoAduanaMultiple(0).aduanaMultipleVehiculos(indiceVe).vehiculos_de_cargaPesada = Me.UcVehiculos1.toneladas(indiceVe)


                    Next indiceVe
                End If
                Dim cuantos As Integer
                cuantos = Me.gridRelacionEquipo.Rows.Count
                ReDim gobjEJBDocumento.documentoAduanaMultiple(0).aduanaMultipleMuestras(cuantos - 1)

                For indiceMu = 0 To cuantos - 1
                    gobjEJBDocumento.documentoAduanaMultiple(0).aduanaMultipleMuestras(indiceMu) = New WSEDIV2ControlEJB.ClsAduanaMultipleMuestras

                    gobjEJBDocumento.documentoAduanaMultiple(0).aduanaMultipleMuestras(indiceMu).descripcion = Me.gridRelacionEquipo.Rows(indiceMu).Cells("Mercancia").Value.ToString
                    gobjEJBDocumento.documentoAduanaMultiple(0).aduanaMultipleMuestras(indiceMu).cantidad = Me.gridRelacionEquipo.Rows(indiceMu).Cells("Cantidad").Value.ToString
                    gobjEJBDocumento.documentoAduanaMultiple(0).aduanaMultipleMuestras(indiceMu).lotes = Me.gridRelacionEquipo.Rows(indiceMu).Cells("Lotes").Value.ToString
                    gobjEJBDocumento.documentoAduanaMultiple(0).aduanaMultipleMuestras(indiceMu).pedimento = Me.gridRelacionEquipo.Rows(indiceMu).Cells("Pedimento").Value.ToString
                    gobjEJBDocumento.documentoAduanaMultiple(0).aduanaMultipleMuestras(indiceMu).nidempresa = Me.cmbRecintos.Value
                    gobjEJBDocumento.documentoAduanaMultiple(0).aduanaMultipleMuestras(indiceMu).nombre_de_importador = Me.gridRelacionEquipo.Rows(indiceMu).Cells("Importador").Value.ToString
                    gobjEJBDocumento.documentoAduanaMultiple(0).aduanaMultipleMuestras(indiceMu).justificacion = Me.gridRelacionEquipo.Rows(indiceMu).Cells("Motivo").Value.ToString
                    gobjEJBDocumento.documentoAduanaMultiple(0).aduanaMultipleMuestras(indiceMu).nidtipounidades = Me.gridRelacionEquipo.Rows(indiceMu).Cells("UM").Value


                Next indiceMu

                '================ actualizacion de los datos en el formato =====================
                Me.txtEstado.Text = gobjEJBDocumento.estado_documento
                ' Status and code are shown from gobjEJBDocumento before the service call, so they
                ' appear even if the insert then fails.
                Me.txtCodigo.Text = gobjEJBDocumento.codigo_de_documento
                '================ actualizacion de los datos en el formato =====================
                Dim objSeguridad As New WSEDIV2ControlEJB.ClsCifrado
                Dim miCIfrado As String = ""
                Dim miRespuesta As String = ""
                '########################################
                '# variables para control de acceso #####
                '########################################
                Dim objUsarioValidado As New WSEDIV2ControlEJB.ClsValidaUsuario
                ' cifrado de datos
                objUsarioValidado.nidusuario = PAR_ValidaUsuario.nidusuario
                objUsarioValidado.nidempresa = PAR_ValidaUsuario.nidempresa
                miCIfrado = gobjEJBDocumento.nid
                objSeguridad.PCifrado = Encriptado(PAR_ControlMensajes.CifradoDocumento, miCIfrado)
                ' PAR_ClsValidaUsuario is overwritten with the current user here.
                ' actualizacionDeDocumento later compares its nidempresa with the document's
                ' company to decide whether to upload files.
                PAR_ClsValidaUsuario.nidempresa = PAR_ValidaUsuario.nidempresa
                PAR_ClsValidaUsuario.nidusuario = PAR_ValidaUsuario.nidusuario

                ' "I" selects insert, and unlike the update these credentials are
                ' PAR_ClsValidaUsuario.
                miRespuesta = WS_WSEDIV2ControlEJB.AduanaMultipleDocumento(gobjEJBDocumento.documentoAduanaMultiple(0), "I", PAR_ClsValidaUsuario, objSeguridad)
                ' Files are uploaded here without the company check used on update.
                If Me.UcArchivos1.Cuantos > 0 Then
                    Dim i As Integer

                    For i = 0 To Me.UcArchivos1.Cuantos - 1

                        almacenarArchivo(Me.UcArchivos1.Descripcion(i), "N", UcArchivos1.Descripcion(i))

                    Next i
                End If
                ' Reloads UcArchivos1 from gobjEJBDocumento.relacion_Archivos after the uploads.
                ArchivosActualizaLista()
                ' The service's reply to the "I" tells whether the request was stored and sent.
                respuestaDeFuncionDeCreacion = CType(miRespuesta, Boolean)
            Else

                ' Without a nid, the form's document state goes back to Normal and the method
                ' returns False.
                gEstadoDocumentoActual = mdlGenerales.enumEstadoDeDocumento.Normal

                respuestaDeFuncionDeCreacion = False
            End If

            ResultadoDeCreacionDeDocumento = respuestaDeFuncionDeCreacion
        Catch ex As Exception
            ' Any exception, including a reply that CType cannot read as Boolean, yields False.
            ResultadoDeCreacionDeDocumento = False
        End Try

        Return ResultadoDeCreacionDeDocumento
    End Function
    ''#############################################################################################################################
    ''##########################       busqueda de elementos de auxiliares para captura y edicion de controles     ################
    ''#############################################################################################################################
    Private Sub EnlazarControles() Implements MFB.EnlazarControles
        '###########################################
        '## llenado de datos para los catalogos  ####
        '###########################################

        '================ catalogos 
        If Me.DS_Auxiliar1.Tables.Contains("RECINTOS") Then Me.DS_Auxiliar1.Tables("RECINTOS").Clear()
        ' ReadXml merges into the DataSet and appends rows, so the table is cleared first; without
        ' the clear, each call would duplicate the precincts. The path is relative to the
        ' executable's folder.
        Me.DS_Auxiliar1.ReadXml(Application.StartupPath & "\catalogos\recintos.xml")
        ' ResetBindings(False) makes bound controls re-read the rows without a schema change; the
        ' binding is then pointed at the table and the combo rebinds.
        Me.RECINTOSBindingSource.ResetBindings(False)
        Me.RECINTOSBindingSource.DataMember = "RECINTOS"
        Me.cmbRecintos.DataBind()


        ' The unit catalog that feeds cmbUnidades uses the same clear-then-read pattern.
        If Me.DS_Auxiliar1.Tables.Contains("TIPO_UNIDADES") Then Me.DS_Auxiliar1.Tables("TIPO_UNIDADES").Clear()
        Me.DS_Auxiliar1.ReadXml(Application.StartupPath & "\catalogos\tipo_unidades.xml")
        Me.unidadMedidaBinding.ResetBindings(False)
        Me.unidadMedidaBinding.DataMember = "TIPO_UNIDADES"
        Me.cmbUnidades.DataBind()
        '================ catalogos 

    End Sub

#End Region

End Class
