' Stand-in for the MdlGeneralesEX module mdlGenerales (the maker's library can't be had here):
' the document enums, the helpers that clear and enable a form's input controls and error marks,
' the catalogue search and the program-wide values the form uses.
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinGrid

Public Module mdlGenerales

    Public Enum enumEstadoDeDocumento
        Normal = 0
        EnElaboracion = 1
        Enviada_por_el_Informador = 2
        Recuperada_de_Enviada_por_el_Informador = 3
        Aprobada_por_Agente_Asociado = 4
        Aprobada_por_Usuario_Invitado = 5
        Recuperada_de_Aprobada_por_Usuario_Invitado = 6
        Aprobada_por_API_operativo_TM = 7
        Aprobado = 8
        Rechazado = 9
        Consultado = 10
        estadoDocumentoNuevoIngresando = 11
    End Enum

    Public Enum enumTipoDocumento
        TomaDeMuestras = 9
    End Enum

    Public Enum enumRolesUsuario
        Solicita = 1
    End Enum

    Public Enum enumAccionesDeDocumento
        ninguna
        aprobar
        autoAsignarseTarea
        copiar
        guardar
        imprimir
        mostrarIncidencias
        nuevo
        rechazar
        requerirAlgo
    End Enum

    ''' <summary>The program's folder, set by its caller before printing.</summary>
    Public PAR_DIRECTORIOROOT As String
    ''' <summary>The host program's MDI main window.</summary>
    Public FPrincipal As Form

    ''' <summary>Empties the input controls: texts, lists, dates to today, the grids' rows.</summary>
    Public Sub limpiarControles(ByVal pForma As Control)
        For Each control As Control In pForma.Controls
            If TypeOf control Is UltraTextEditor Then
                CType(control, UltraTextEditor).Clear()
            ElseIf TypeOf control Is UltraComboEditor Then
                CType(control, UltraComboEditor).Value = Nothing
            ElseIf TypeOf control Is UltraCombo Then
                CType(control, UltraCombo).Value = Nothing
            ElseIf TypeOf control Is UltraDateTimeEditor Then
                CType(control, UltraDateTimeEditor).Value = Date.Today
            ElseIf TypeOf control Is UltraGrid Then
                Dim origen As Object = CType(control, UltraGrid).DataSource
                If TypeOf origen Is BindingSource AndAlso TypeOf CType(origen, BindingSource).List Is DataView Then
                    CType(CType(origen, BindingSource).List, DataView).Table.Clear()
                End If
            ElseIf TypeOf control Is ucVehiculos Then
                CType(control, ucVehiculos).AgregarVehiculos(Nothing)
            ElseIf TypeOf control Is ucArchivos Then
                CType(control, ucArchivos).agregarArchivos(Nothing)
            ElseIf Not TypeOf control Is BarraSuperior Then
                limpiarControles(control)
            End If
        Next
    End Sub

    ''' <summary>Enables or disables the input controls of the form; the toolbar is left alone.</summary>
    Public Sub habilitaDeshabilitaControles(ByVal pForma As Control, ByVal pHabilitar As Boolean)
        For Each control As Control In pForma.Controls
            If TypeOf control Is UltraTextEditor OrElse TypeOf control Is UltraNumericEditor OrElse _
               TypeOf control Is UltraComboEditor OrElse TypeOf control Is UltraCombo OrElse _
               TypeOf control Is UltraDateTimeEditor OrElse TypeOf control Is UltraGrid OrElse _
               TypeOf control Is UltraButton Then
                control.Enabled = pHabilitar
            ElseIf TypeOf control Is ucVehiculos Then
                CType(control, ucVehiculos).Editable(pHabilitar)
            ElseIf TypeOf control Is ucArchivos Then
                CType(control, ucArchivos).Editable(pHabilitar)
            ElseIf Not TypeOf control Is BarraSuperior Then
                habilitaDeshabilitaControles(control, pHabilitar)
            End If
        Next
    End Sub

    Public Sub habilitaDeshabilitaControlesPorNombre(ByVal pForma As Control, ByVal pHabilitar As Boolean, ByVal pNombre As String)
        For Each control As Control In pForma.Controls.Find(pNombre, True)
            control.Enabled = pHabilitar
        Next
    End Sub

    ''' <summary>Removes every error mark of the provider from the form's controls.</summary>
    Public Sub limpiarMensajeroDeError(ByVal pForma As Control, ByVal pMensajero As ErrorProvider)
        For Each control As Control In pForma.Controls.Cast(Of Control).ToList
            If pMensajero.GetError(control) <> "" Then pMensajero.SetError(control, "")
            limpiarMensajeroDeError(control, pMensajero)
        Next
    End Sub

    ''' <summary>
    ''' Searches a catalogue and lets the user pick one entry: a Collection of its nid and code, an
    ''' empty one when there is none, Nothing when the user cancels. "EJBDocumentos" lists, for a
    ''' request of type pFiltro1 and movement pFiltro2 (Salida), the entry documents: the service's
    ''' requests of that type that record an entry (movement Entrada 1 or Entrada-Salida 3).
    ''' </summary>
    Public Function busquedaEnCatalogo(ByVal pCatalogo As String, ByVal pOrigen As String, ByVal pFiltro1 As String, _
            ByVal pFiltro2 As String, ByVal pDataSet As String, ByVal pTipo As String, ByVal pFiltro3 As String, _
            ByVal pControl As Object, ByVal pModal As Boolean, ByVal pParametros As Object) As Microsoft.VisualBasic.Collection
        Dim resultado As New Microsoft.VisualBasic.Collection
        If pCatalogo <> "EJBDocumentos" Then Return resultado
        Dim lista As New ListBox With {.Dock = DockStyle.Fill}
        Dim documentos As New List(Of WSEDIV2ControlEJB.ClsDocumento)
        For Each registro As WSEDIV2ControlEJB.RegistroDocumento In WS_WSEDIV2ControlEJB.Registros()
            If CStr(registro.documento.tipodocumento) = pFiltro1 AndAlso registro.documento.documentoAduanaMultiple IsNot Nothing _
               AndAlso {"1", "3"}.Contains(registro.documento.documentoAduanaMultiple(0).tipomovimiento) Then
                documentos.Add(registro.documento)
                lista.Items.Add(registro.documento.codigo_de_documento)
            End If
        Next
        If lista.Items.Count = 0 Then Return resultado
        lista.SelectedIndex = 0
        Dim aceptar As New Button With {.Text = "Aceptar", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}
        Using dialogo As New Form With {.Name = "busquedaEnCatalogo", .Text = "Documentos de Entrada", .AcceptButton = aceptar, _
                                        .StartPosition = FormStartPosition.CenterScreen}
            dialogo.Controls.Add(lista)
            dialogo.Controls.Add(aceptar)
            AddHandler lista.DoubleClick, Sub() dialogo.DialogResult = DialogResult.OK
            If dialogo.ShowDialog() <> DialogResult.OK OrElse lista.SelectedItem Is Nothing Then Return Nothing
        End Using
        Dim elegido As WSEDIV2ControlEJB.ClsDocumento = documentos(lista.SelectedIndex)
        resultado.Add(elegido.nid)
        resultado.Add(elegido.codigo_de_documento)
        Return resultado
    End Function

    ''' <summary>
    ''' In the maker's library this draws the document's bar code for the report; the text report
    ''' of the Crystal stand-in prints the code (parameter idDocumento) as text, so nothing is drawn.
    ''' </summary>
    Public Sub generarCodigoBarras(ByVal pDatos As DataSet)
    End Sub

End Module
