' Stand-in for the Infragistics Windows Forms controls (which can't be had here), written from
' what src/ uses: the layout, band, column and override objects of Infragistics.Win.UltraWinGrid
' that the designer sets, the grid's enums and error arguments, and its rows and cells.

Imports System.ComponentModel

Namespace Infragistics.Win.UltraWinGrid

    Public Enum SortIndicator : [Default] : Ascending : End Enum
    Public Enum AllowRowSummaries : [Default] : [True] : [False] : End Enum
    Public Enum AllowAddNew : [Default] : No : TemplateOnTopWithTabRepeat : End Enum
    Public Enum ColumnAutoSizeMode : [Default] : VisibleRows : End Enum
    Public Enum CellDisplayStyle : [Default] : FormattedText : End Enum
    Public Enum CellClickAction : [Default] : EditAndSelectText : End Enum
    Public Enum HeaderClickAction : [Default] : SortMulti : End Enum
    Public Enum ScrollBounds : [Default] : ScrollToFill : End Enum
    Public Enum ScrollStyle : [Default] : Immediate : End Enum
    Public Enum SelectType : [Default] : Extended : End Enum
    Public Enum ViewStyleBand : [Default] : OutlookGroupBy : End Enum
    Public Enum UltraComboStyle : DropDown : End Enum
    Public Enum ErrorType : Data : End Enum

    ''' <summary>Arguments of UltraGrid.Error: a value the grid refused.</summary>
    Public Class ErrorEventArgs
        Inherits EventArgs
        Public Sub New(ByVal errorType As ErrorType)
            Me.ErrorType = errorType
        End Sub
        Public ReadOnly Property ErrorType As ErrorType
    End Class

    Public Delegate Sub ErrorEventHandler(ByVal sender As Object, ByVal e As ErrorEventArgs)

    Public Class ColumnHeader
        Public Property Caption As String
        Public Property VisiblePosition As Integer
    End Class

    ''' <summary>The settings of one column of a band.</summary>
    Public Class UltraGridColumn
        Public Sub New(ByVal key As String)
            Me.Key = key
        End Sub
        ''' <summary>
        ''' Only the key is kept in this stub: index, valueList, sortIndex, sortIndicator and
        ''' isGroupByColumn are ignored. In Infragistics this constructor also sets the column's
        ''' sort indicator and its group-by state, so here no column is sorted or grouped by these
        ''' arguments.
        ''' </summary>
        Public Sub New(ByVal key As String, ByVal index As Integer, ByVal valueList As Object, ByVal sortIndex As Integer, ByVal sortIndicator As SortIndicator, ByVal isGroupByColumn As Boolean)
            Me.Key = key
        End Sub
        Public ReadOnly Property Key As String
        Public ReadOnly Property Header As New ColumnHeader()
        Public Property AllowRowSummaries As AllowRowSummaries
        Public Property AutoSizeEdit As Infragistics.Win.DefaultableBoolean
        Public Property AutoSizeMode As ColumnAutoSizeMode
        Public Property CellDisplayStyle As CellDisplayStyle
        Public Property CellMultiLine As Infragistics.Win.DefaultableBoolean
        ''' <summary>An UltraCombo (pick from its list) or an UltraNumericEditor (digits only).</summary>
        Public Property EditorControl As System.Windows.Forms.Control
        Public Property Hidden As Boolean
        Public Property MaxLength As Integer
        Public Property MinLength As Integer
        Public Property NullText As String
        Public Property Width As Integer
    End Class

    Public Class ColumnsCollection
        Inherits System.Collections.ObjectModel.Collection(Of UltraGridColumn)

        Public Sub AddRange(ByVal columns As Object())
            For Each c As Object In columns
                Add(CType(c, UltraGridColumn))
            Next
        End Sub

        Friend Function Find(ByVal key As String) As UltraGridColumn
            Return Me.FirstOrDefault(Function(c) String.Equals(c.Key, key, StringComparison.OrdinalIgnoreCase))
        End Function
    End Class

    ''' <summary>Override settings. AllowUpdate, AllowAddNew and AllowDelete rule editing in the
    ''' grid that owns them; the rest is kept only.</summary>
    Public Class UltraGridOverride
        Friend Changed As Action
        Private _allowUpdate, _allowDelete As Infragistics.Win.DefaultableBoolean
        Private _allowAddNew As AllowAddNew

        Public Property AllowUpdate As Infragistics.Win.DefaultableBoolean
            Get
                Return _allowUpdate
            End Get
            Set(ByVal value As Infragistics.Win.DefaultableBoolean)
                _allowUpdate = value
                If Changed IsNot Nothing Then Changed()
            End Set
        End Property

        Public Property AllowAddNew As AllowAddNew
            Get
                Return _allowAddNew
            End Get
            Set(ByVal value As AllowAddNew)
                _allowAddNew = value
                If Changed IsNot Nothing Then Changed()
            End Set
        End Property

        Public Property AllowDelete As Infragistics.Win.DefaultableBoolean
            Get
                Return _allowDelete
            End Get
            Set(ByVal value As Infragistics.Win.DefaultableBoolean)
                _allowDelete = value
                If Changed IsNot Nothing Then Changed()
            End Set
        End Property

        Public Property ActiveCellAppearance As Infragistics.Win.Appearance
        Public Property ActiveRowAppearance As Infragistics.Win.Appearance
        Public Property AllowRowSummaries As AllowRowSummaries
        Public Property BorderStyleCell As Infragistics.Win.UIElementBorderStyle
        Public Property BorderStyleHeader As Infragistics.Win.UIElementBorderStyle
        Public Property BorderStyleRow As Infragistics.Win.UIElementBorderStyle
        Public Property ButtonStyle As Infragistics.Win.UIElementButtonStyle
        Public Property CardAreaAppearance As Infragistics.Win.Appearance
        Public Property CellAppearance As Infragistics.Win.Appearance
        Public Property CellButtonAppearance As Infragistics.Win.Appearance
        Public Property CellClickAction As CellClickAction
        Public Property CellPadding As Integer
        Public Property FilterCellAppearance As Infragistics.Win.Appearance
        Public Property FilterClearButtonAppearance As Infragistics.Win.Appearance
        Public Property FilterRowPromptAppearance As Infragistics.Win.Appearance
        Public Property GroupByRowAppearance As Infragistics.Win.Appearance
        Public Property HeaderAppearance As Infragistics.Win.Appearance
        Public Property HeaderClickAction As HeaderClickAction
        Public Property HeaderStyle As Infragistics.Win.HeaderStyle
        Public Property RowAlternateAppearance As Infragistics.Win.Appearance
        Public Property RowAppearance As Infragistics.Win.Appearance
        Public Property RowSelectorAppearance As Infragistics.Win.Appearance
        Public Property RowSelectors As Infragistics.Win.DefaultableBoolean
        Public Property SelectedCellAppearance As Infragistics.Win.Appearance
        Public Property SelectedRowAppearance As Infragistics.Win.Appearance
        Public Property SelectTypeRow As SelectType
        Public Property TemplateAddRowAppearance As Infragistics.Win.Appearance
    End Class

    ''' <summary>A band: its key and its columns.</summary>
    Public Class UltraGridBand
        ''' <summary>
        ''' Both arguments are ignored and the band has no Key in this stub, unlike Infragistics,
        ''' where the band keeps the key it is given.
        ''' </summary>
        Public Sub New(ByVal key As String, ByVal parentIndex As Integer)
        End Sub
        Public ReadOnly Property Columns As New ColumnsCollection()
        Public ReadOnly Property Override As New UltraGridOverride()
    End Class

    ''' <summary>The bands given by the designer; the grid uses the first.</summary>
    Public Class BandsSerializer
        Inherits System.Collections.ObjectModel.Collection(Of UltraGridBand)
        Friend Changed As Action

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As UltraGridBand)
            MyBase.InsertItem(index, item)
            If Changed IsNot Nothing Then Changed()
        End Sub
    End Class

    Public Class AddNewBox
        Public Property Appearance As Infragistics.Win.Appearance
        Public Property BorderStyle As Infragistics.Win.UIElementBorderStyle
        Public Property ButtonAppearance As Infragistics.Win.Appearance
        Public Property ButtonConnectorColor As Color
        Public Property ButtonStyle As Infragistics.Win.UIElementButtonStyle
        Public Property Prompt As String
    End Class

    Public Class GroupByBox
        Public Property Appearance As Infragistics.Win.Appearance
        Public Property BandLabelAppearance As Infragistics.Win.Appearance
        Public Property BorderStyle As Infragistics.Win.UIElementBorderStyle
        Public Property ButtonBorderStyle As Infragistics.Win.UIElementBorderStyle
        Public Property PromptAppearance As Infragistics.Win.Appearance
    End Class

    ''' <summary>The display layout of a grid or combo.</summary>
    Public Class UltraGridLayout
        Public ReadOnly Property AddNewBox As New AddNewBox()
        Public ReadOnly Property BandsSerializer As New BandsSerializer()
        Public ReadOnly Property GroupByBox As New GroupByBox()
        Public ReadOnly Property Override As New UltraGridOverride()
        Public Property Appearance As Infragistics.Win.Appearance
        Public Property BorderStyle As Infragistics.Win.UIElementBorderStyle
        Public Property CaptionAppearance As Infragistics.Win.Appearance
        Public Property CaptionVisible As Infragistics.Win.DefaultableBoolean
        Public Property MaxColScrollRegions As Integer
        Public Property MaxRowScrollRegions As Integer
        Public Property ScrollBarLook As Infragistics.Win.UltraWinScrollBar.ScrollBarLook
        Public Property ScrollBounds As ScrollBounds
        Public Property ScrollStyle As ScrollStyle
        Public Property ViewStyleBand As ViewStyleBand
    End Class

    ''' <summary>A cell: one row's value in one column.</summary>
    Public Class UltraGridCell
        Private ReadOnly _grid As UltraGrid
        Private ReadOnly _row As System.Windows.Forms.DataGridViewRow
        Private ReadOnly _key As String

        Friend Sub New(ByVal grid As UltraGrid, ByVal row As System.Windows.Forms.DataGridViewRow, ByVal key As String)
            _grid = grid : _row = row : _key = key
        End Sub

        ''' <summary>The value in the data (DBNull.Value when empty). A value set here goes
        ''' through the same checks as one typed in the cell.</summary>
        Public Property Value As Object
            Get
                Return _grid.GetCellValue(_row, _key)
            End Get
            Set(ByVal value As Object)
                _grid.SetCellValue(_row, _key, value)
            End Set
        End Property

        ''' <summary>The shown text: for a column edited through an UltraCombo, the combo's display
        ''' text of the value ("" when none).</summary>
        Public ReadOnly Property Text As String
            Get
                Return _grid.GetCellText(_row, _key)
            End Get
        End Property
    End Class

    Public Class CellsCollection
        Private ReadOnly _grid As UltraGrid
        Private ReadOnly _row As System.Windows.Forms.DataGridViewRow

        Friend Sub New(ByVal grid As UltraGrid, ByVal row As System.Windows.Forms.DataGridViewRow)
            _grid = grid : _row = row
        End Sub

        Default Public ReadOnly Property Item(ByVal key As String) As UltraGridCell
            Get
                If Not _grid.HasColumn(key) Then Throw New ArgumentException("No column " & key)
                Return New UltraGridCell(_grid, _row, key)
            End Get
        End Property
    End Class

    Public Class UltraGridRow
        Friend Sub New(ByVal grid As UltraGrid, ByVal row As System.Windows.Forms.DataGridViewRow)
            Cells = New CellsCollection(grid, row)
        End Sub
        Public ReadOnly Property Cells As CellsCollection
    End Class

    ''' <summary>The data rows of a grid (the new-row placeholder is not counted).</summary>
    Public Class RowsCollection
        Private ReadOnly _grid As UltraGrid

        Friend Sub New(ByVal grid As UltraGrid)
            _grid = grid
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _grid.DataRows().Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As UltraGridRow
            Get
                Return New UltraGridRow(_grid, _grid.DataRows()(index))
            End Get
        End Property
    End Class

    ''' <summary>Finds the list behind a data source and its item properties.</summary>
    Friend NotInheritable Class DataLists
        Private Sub New()
        End Sub

        ''' <summary>The list of a DataSet's table (by member), a DataTable, a BindingSource or
        ''' another list; Nothing when it is not there (yet).</summary>
        Public Shared Function Resolve(ByVal source As Object, ByVal member As String) As IList
            Dim ds As DataSet = TryCast(source, DataSet)
            If ds IsNot Nothing Then
                If String.IsNullOrEmpty(member) OrElse Not ds.Tables.Contains(member) Then Return Nothing
                Return ds.Tables(member).DefaultView
            End If
            If TypeOf source Is DataTable Then Return CType(source, DataTable).DefaultView
            If TypeOf source Is IList Then Return CType(source, IList)
            If TypeOf source Is IListSource Then Return CType(source, IListSource).GetList()
            Return Nothing
        End Function

        Public Shared Function ItemProperties(ByVal list As IList) As PropertyDescriptorCollection
            Try
                If TypeOf list Is ITypedList Then Return CType(list, ITypedList).GetItemProperties(Nothing)
                If list IsNot Nothing AndAlso list.Count > 0 AndAlso list(0) IsNot Nothing Then Return TypeDescriptor.GetProperties(list(0))
            Catch ex As Exception
            End Try
            Return Nothing
        End Function

        ''' <summary>The DataTable behind a list (a DataView, or a BindingSource over one).</summary>
        Public Shared Function TableOf(ByVal list As IList) As DataTable
            If TypeOf list Is System.Windows.Forms.BindingSource Then list = CType(list, System.Windows.Forms.BindingSource).List
            If TypeOf list Is DataView Then Return CType(list, DataView).Table
            Return Nothing
        End Function

        ''' <summary>A member of a list item (DataRowView, DataRow or object); DBNull.Value when missing.</summary>
        Public Shared Function Read(ByVal item As Object, ByVal member As String) As Object
            If TypeOf item Is DataRowView Then item = CType(item, DataRowView).Row
            Dim dr As DataRow = TryCast(item, DataRow)
            If dr IsNot Nothing Then
                If dr.RowState = DataRowState.Deleted OrElse dr.RowState = DataRowState.Detached AndAlso Not dr.HasVersion(DataRowVersion.Default) Then Return DBNull.Value
                If Not dr.Table.Columns.Contains(member) Then Return DBNull.Value
                Return dr(member)
            End If
            If item Is Nothing Then Return DBNull.Value
            If String.IsNullOrEmpty(member) Then Return item
            Dim p As PropertyDescriptor = TypeDescriptor.GetProperties(item).Find(member, True)
            Return If(p Is Nothing, DBNull.Value, p.GetValue(item))
        End Function
    End Class

End Namespace
