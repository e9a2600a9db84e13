' Stand-ins for the MdlGeneralesEX user controls ucVehiculos and ucArchivos and the print window
' FormaDeImpresion (the maker's library can't be had here).

''' <summary>
''' The request's vehicles: placa, marca, modelo and toneladas, typed into a grid. The grid holds
''' its own rows: bound to the table, Mono's grid loses or doubles rows that are added while it shows.
''' </summary>
Public Class ucVehiculos
    Inherits UserControl

    ''' <summary>The vehicles, in table "vehiculos", as the report's subreport reads them; it follows the grid.</summary>
    Public ReadOnly Vehiculos1 As New DataSet("Vehiculos")
    Private ReadOnly tabla As DataTable = Vehiculos1.Tables.Add("vehiculos")
    Private ReadOnly rejilla As New DataGridView With {.Dock = DockStyle.Fill, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}

    Public Sub New()
        For Each columna As String In New String() {"placa", "marca", "modelo", "toneladas"}
            tabla.Columns.Add(columna)
            rejilla.Columns.Add(columna, columna)
        Next
        Controls.Add(rejilla)
        Controls.Add(New Label With {.Text = "Vehículos", .Dock = DockStyle.Top, .Height = 18})
    End Sub

    ''' <summary>The grid's vehicles, copied into the table; blank rows are no vehicles.</summary>
    Private Function Filas() As List(Of DataRow)
        rejilla.EndEdit()
        tabla.Clear()
        For Each fila As DataGridViewRow In rejilla.Rows
            Dim valores As String() = fila.Cells.Cast(Of DataGridViewCell).Select(Function(c) Convert.ToString(c.Value)).ToArray
            If Not fila.IsNewRow AndAlso valores.Any(Function(v) v <> "") Then tabla.Rows.Add(valores)
        Next
        Return tabla.Rows.Cast(Of DataRow).ToList
    End Function

    Public Function Cuantos() As Integer
        Return Filas().Count
    End Function

    Public Function Placa(ByVal pIndice As Integer) As String
        Return Filas()(pIndice)("placa").ToString
    End Function

    Public Function Marca(ByVal pIndice As Integer) As String
        Return Filas()(pIndice)("marca").ToString
    End Function

    Public Function Modelo(ByVal pIndice As Integer) As String
        Return Filas()(pIndice)("modelo").ToString
    End Function

    Public Function toneladas(ByVal pIndice As Integer) As String
        Return Filas()(pIndice)("toneladas").ToString
    End Function

    ''' <summary>Shows these vehicles in place of the ones listed.</summary>
    Public Sub AgregarVehiculos(ByVal pVehiculos As WSEDIV2ControlEJB.ClsAduanaMultipleVehiculos())
        rejilla.Rows.Clear()
        If pVehiculos IsNot Nothing Then
            For Each vehiculo As WSEDIV2ControlEJB.ClsAduanaMultipleVehiculos In pVehiculos
                rejilla.Rows.Add(vehiculo.placa_de_Vehiculo, vehiculo.marca_de_Vehiculo, vehiculo.modelo_de_Vehiculo, vehiculo.vehiculos_de_cargaPesada)
            Next
        End If
        Filas()
    End Sub

    ''' <summary>Read-only: the vehicles can be seen, not changed.</summary>
    Public Sub paraVisualizar()
        Editable(False)
        Enabled = True
    End Sub

    Friend Sub Editable(ByVal pEditable As Boolean)
        Enabled = pEditable
        rejilla.ReadOnly = Not pEditable
        rejilla.AllowUserToAddRows = pEditable
        rejilla.AllowUserToDeleteRows = pEditable
    End Sub
End Class

''' <summary>
''' The request's files, each held by its path and shown by its name: new ones added with a
''' button, stored ones where the store keeps them.
''' </summary>
Public Class ucArchivos
    Inherits UserControl

    Private ReadOnly lista As New ListBox With {.Dock = DockStyle.Fill, .FormattingEnabled = True}
    Private ReadOnly botonAgregar As New Button With {.Text = "Agregar archivo...", .Dock = DockStyle.Top}

    Public Sub New()
        Controls.Add(lista)
        Controls.Add(botonAgregar)
        AddHandler lista.Format, Sub(s, e) e.Value = IO.Path.GetFileName(CStr(e.ListItem))
        AddHandler botonAgregar.Click, Sub()
                                           Using dialogo As New OpenFileDialog
                                               If dialogo.ShowDialog() = DialogResult.OK Then AgregarArchivo(dialogo.FileName)
                                           End Using
                                       End Sub
    End Sub

    ''' <summary>Lists a new file by its path, for the form to store.</summary>
    Friend Sub AgregarArchivo(ByVal pRuta As String)
        lista.Items.Add(pRuta)
    End Sub

    Public ReadOnly Property Cuantos() As Integer
        Get
            Return lista.Items.Count
        End Get
    End Property

    ''' <summary>The path of a new file, or of the store's copy of a stored one.</summary>
    Public ReadOnly Property Descripcion(ByVal pIndice As Integer) As String
        Get
            Return CStr(lista.Items(pIndice))
        End Get
    End Property

    ''' <summary>Lists these stored files in place of the ones listed.</summary>
    Public Sub agregarArchivos(ByVal pArchivos As WSEDIV2ControlEJB.ClsArchivo())
        lista.Items.Clear()
        If pArchivos IsNot Nothing Then
            For Each archivo As WSEDIV2ControlEJB.ClsArchivo In pArchivos
                lista.Items.Add(archivo.ruta)
            Next
        End If
    End Sub

    ''' <summary>Read-only: the files can be seen, none added.</summary>
    Public Sub paraVisualizar()
        Editable(False)
        Enabled = True
    End Sub

    Friend Sub Editable(ByVal pEditable As Boolean)
        Enabled = pEditable
        botonAgregar.Visible = pEditable
    End Sub
End Class

''' <summary>The window that shows a report.</summary>
Public Class FormaDeImpresion
    Inherits Form

    Public CrystalReportViewer1 As New CrystalDecisions.Windows.Forms.CrystalReportViewer With {.Dock = DockStyle.Fill}

    Public Sub New()
        Text = "Impresión"
        Size = New Size(800, 600)
        Controls.Add(CrystalReportViewer1)
    End Sub
End Class
