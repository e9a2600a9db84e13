' Prepares the sample-taking form for one document and can run a first action on it. Init
' refreshes the shared message control and stores the caller, document state, role and type in
' form fields. It then loads the document unless it is new, sets the buttons from those fields,
' and finally runs the requested initial action. Any failure is reported in a message box.
Imports MdlGeneralesEX
Imports MdlGeneralesEX.mdlGenerales
Imports MdlGeneralesEX.Mod_mediport

Imports Infragistics
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Partial Public Class DocumentoTomaMuestras
    Inherits MdlGeneralesEX.DefaultForm

#Region "Métodos relacionados con la forma"
    Public Overloads Sub Init(ByVal penumEstadoDoc As enumEstadoDeDocumento, _
                              ByVal pTipoDocumento As enumTipoDocumento, _
                              ByVal pTipoRolDocumento As enumRolesUsuario, _
                              Optional ByVal pObjDocumento As Integer = 0, _
                              Optional ByVal pParent As Object = Nothing, _
                              Optional ByVal penumAccionInicialDeDocumento As enumAccionesDeDocumento = enumAccionesDeDocumento.ninguna)

        ' The message control is created first so that ActualizaControlMensajes runs on a live
        ' instance, and the object it returns then replaces the global.
        Mod_mediport.PAR_ControlMensajes = New clControlMensajes  'Actualizo el componente de control de mensajes
        Mod_mediport.PAR_ControlMensajes = Mod_mediport.PAR_ControlMensajes.ActualizaControlMensajes()

        ' objLlamador keeps the caller and may be Nothing when no parent is passed.
        objLlamador = pParent

        Me.Text = "Aduana Toma De Muestras"

        ' Steps before this Try are not covered by the error message below.
        Try
            limpiarControles(Me)

            'Delego información a gestate
            gEstadoDocumentoActual = penumEstadoDoc
            ' State, role and type must be stored here because button enabling and the initial
            ' action read them afterwards.
            gobjParent = pParent
            Me.pTipoRolDocumento = pTipoRolDocumento
            gTipoDocumento = pTipoDocumento

            If penumEstadoDoc = enumEstadoDeDocumento.estadoDocumentoNuevoIngresando Then
                'Control 'a nivel de forma''
                habilitaDeshabilitaControles(Me, False)

            ElseIf pObjDocumento = 0 Then
                ' An id of zero still calls obtenerDocumento(0) and then shows the data, while any
                ' other id only loads the document.
                obtenerDocumento(pObjDocumento)
                mostrarDatos(True)

            Else
                obtenerDocumento(pObjDocumento)

            End If

            ' Controls end up disabled on every path, new documents included.
            habilitaDeshabilitaControles(Me, False)

            MyBase.habilitaBotonesPorEstado(gEstadoDocumentoActual, Me.pTipoRolDocumento, CStr(gTipoDocumento), gobjEJBDocumento)
            habilitarDeshabilitarCaptura()
            ' The default ninguna, like requerirAlgo, leaves the form as loaded.
            Select Case penumAccionInicialDeDocumento
                Case enumAccionesDeDocumento.aprobar
                    Me.Aprobar()
                Case enumAccionesDeDocumento.autoAsignarseTarea
                    Me.Autoasignar("", "")
                Case enumAccionesDeDocumento.copiar
                    Me.Copiar()
                Case enumAccionesDeDocumento.guardar
                    Me.Guardar()
                Case enumAccionesDeDocumento.imprimir
                    Me.imprimirDocumento()
                Case enumAccionesDeDocumento.mostrarIncidencias
                    mostrarIncidencias(gobjEJBDocumento)
                Case enumAccionesDeDocumento.nuevo
                    Me.Nuevo()
                Case enumAccionesDeDocumento.rechazar
                    Me.Rechazar()
                Case enumAccionesDeDocumento.ninguna
                    'No hacer nada
                Case enumAccionesDeDocumento.requerirAlgo
                    'Este caso no procede
            End Select
            Exit Sub

        Catch ex As Exception
            ' Any exception from loading or from the initial action lands here, so the form stays
            ' as far as it got.
            MessageBox.Show("´Código(3):Problema al cargar el documento, Informe al administrador del sistema documento")
            Exit Sub
        End Try
    End Sub

#End Region

End Class
