' Stand-in for the Infragistics Windows Forms controls (which can't be had here), written from
' what src/ uses: the grid and the grid combo of Infragistics.Win.UltraWinGrid. UltraGrid is a
' DataGridView underneath, UltraCombo a ComboBox.

Imports System.ComponentModel
Imports System.Globalization
Imports System.Windows.Forms
Imports Infragistics.Win

Namespace Infragistics.Win.UltraWinGrid

    ''' <summary>A DataGridView showing the rows of the DataSource (a BindingSource, DataTable...)
    ''' with the columns of the first band of DisplayLayout.BandsSerializer (caption, place, width,
    ''' hidden, length) and then the data's other columns. The DataGridView is not data-bound itself
    ''' (under Mono a bound DataGridView loses rows): the grid reloads its rows on the list's
    ''' ListChanged and writes each committed cell, typed row and deleted row back to the DataTable.
    ''' A column whose EditorControl is an UltraCombo shows and picks that combo's display texts and
    ''' stores the matching value; one whose EditorControl is an UltraNumericEditor takes digits
    ''' only. A value outside the column's MinLength..MaxLength, or that the data column does not
    ''' take, is not stored and raises Error with ErrorType.Data.</summary>
    Public Class UltraGrid
        Inherits DataGridView
        Implements ISupportInitialize

        Private _dataSource As Object
        Private _list As IBindingList
        Private _propNames As String = ""
        Private _initializing, _loading, _pushing As Boolean
        Private ReadOnly _combos As New List(Of UltraCombo)()

        Public Event [Error] As ErrorEventHandler

        Public Sub New()
            Rows = New RowsCollection(Me)
            AutoGenerateColumns = False
            RowHeadersWidth = 24
            DisplayLayout.Override.Changed = AddressOf ApplyOverride
            DisplayLayout.BandsSerializer.Changed = AddressOf Rebuild
            ApplyOverride()
        End Sub

        Public ReadOnly Property DisplayLayout As New UltraGridLayout()
        Public Property UseOsThemes As DefaultableBoolean

        ''' <summary>The data rows (the new-row placeholder is not counted).</summary>
        Public Shadows ReadOnly Property Rows As RowsCollection

        Public Shadows Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(ByVal value As Object)
                If _list IsNot Nothing Then RemoveHandler _list.ListChanged, AddressOf SourceListChanged
                _dataSource = value
                _list = TryCast(DataLists.Resolve(value, Nothing), IBindingList)
                If _list IsNot Nothing Then AddHandler _list.ListChanged, AddressOf SourceListChanged
                Rebuild()
            End Set
        End Property

        Private Function ColumnDef(ByVal key As String) As UltraGridColumn
            If DisplayLayout.BandsSerializer.Count = 0 Then Return Nothing
            Return DisplayLayout.BandsSerializer(0).Columns.Find(key)
        End Function

        Private Function ComboOf(ByVal key As String) As UltraCombo
            Dim def As UltraGridColumn = ColumnDef(key)
            Return If(def Is Nothing, Nothing, TryCast(def.EditorControl, UltraCombo))
        End Function

        Private Function ItemProps() As PropertyDescriptorCollection
            Return DataLists.ItemProperties(DataLists.Resolve(_dataSource, Nothing))
        End Function

        Private Sub ApplyOverride()
            Dim o As UltraGridOverride = DisplayLayout.Override
            Dim editable As Boolean = o.AllowUpdate <> DefaultableBoolean.False
            If Not editable Then
                If IsCurrentCellInEditMode Then EndEdit()
                SyncNewRows()
            End If
            MyBase.ReadOnly = Not editable
            AllowUserToAddRows = editable AndAlso o.AllowAddNew <> AllowAddNew.No
            AllowUserToDeleteRows = editable AndAlso o.AllowDelete <> DefaultableBoolean.False
        End Sub

        ''' <summary>Builds the columns again and reloads the rows.</summary>
        Private Sub Rebuild()
            If _initializing Then Return
            If IsCurrentCellInEditMode Then EndEdit()
            SyncNewRows()
            _loading = True
            MyBase.Rows.Clear()
            Columns.Clear()
            _loading = False
            For Each c As UltraCombo In _combos
                RemoveHandler c.ListRefreshed, AddressOf ComboListRefreshed
            Next
            _combos.Clear()

            Dim props As PropertyDescriptorCollection = ItemProps()
            _propNames = NamesOf(props)
            If DisplayLayout.BandsSerializer.Count > 0 Then
                ' Stable sort by VisiblePosition.
                Dim defs As List(Of UltraGridColumn) = DisplayLayout.BandsSerializer(0).Columns.
                    Select(Function(c, i) New With {c, i}).OrderBy(Function(x) x.c.Header.VisiblePosition).ThenBy(Function(x) x.i).Select(Function(x) x.c).ToList()
                For Each def As UltraGridColumn In defs
                    If Not HasColumn(def.Key) Then Columns.Add(MakeColumn(def.Key, def))
                Next
            End If
            If props IsNot Nothing Then
                For Each p As PropertyDescriptor In props
                    If Not HasColumn(p.Name) AndAlso Not GetType(IList).IsAssignableFrom(p.PropertyType) Then Columns.Add(MakeColumn(p.Name, Nothing))
                Next
            End If
            ApplyOverride()
            ReloadRows()
        End Sub

        Private Shared Function NamesOf(ByVal props As PropertyDescriptorCollection) As String
            If props Is Nothing Then Return ""
            Return String.Join("|", props.Cast(Of PropertyDescriptor).Select(Function(p) p.Name))
        End Function

        Private Function MakeColumn(ByVal key As String, ByVal def As UltraGridColumn) As DataGridViewColumn
            Dim col As DataGridViewColumn
            Dim combo As UltraCombo = If(def Is Nothing, Nothing, TryCast(def.EditorControl, UltraCombo))
            If combo IsNot Nothing Then
                ' The cells hold the combo's display texts (Mono's combo cell does not map values
                ' to texts); the value is looked up when the cell is written back.
                Dim cc As New DataGridViewComboBoxColumn()
                cc.Items.AddRange(combo.DisplayTexts())
                cc.DisplayStyle = DataGridViewComboBoxDisplayStyle.DropDownButton
                col = cc
                _combos.Add(combo)
                AddHandler combo.ListRefreshed, AddressOf ComboListRefreshed
            Else
                Dim tc As New DataGridViewTextBoxColumn()
                If def IsNot Nothing AndAlso def.MaxLength > 0 Then tc.MaxInputLength = def.MaxLength
                Dim numeric As UltraWinEditors.UltraNumericEditor = If(def Is Nothing, Nothing, TryCast(def.EditorControl, UltraWinEditors.UltraNumericEditor))
                If numeric IsNot Nothing AndAlso numeric.DigitCount > 0 Then tc.MaxInputLength = numeric.DigitCount
                col = tc
            End If
            col.Name = key
            col.HeaderText = key
            col.SortMode = DataGridViewColumnSortMode.NotSortable
            If def IsNot Nothing Then
                If Not String.IsNullOrEmpty(def.Header.Caption) Then col.HeaderText = def.Header.Caption
                If def.Width > 0 Then col.Width = def.Width
                col.Visible = Not def.Hidden
            End If
            Return col
        End Function

        ''' <summary>An UltraCombo used as editor was bound again (DataBind): its columns take the
        ''' new list.</summary>
        Private Sub ComboListRefreshed(ByVal sender As Object, ByVal e As EventArgs)
            Rebuild()
        End Sub

        Private Sub SourceListChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs)
            If _pushing OrElse _initializing Then Return
            If NamesOf(ItemProps()) <> _propNames Then Rebuild() Else ReloadRows()
        End Sub

        Private Shared Function Usable(ByVal dr As DataRow) As Boolean
            Return dr IsNot Nothing AndAlso dr.RowState <> DataRowState.Deleted AndAlso dr.RowState <> DataRowState.Detached
        End Function

        ''' <summary>What a grid cell holds for a data value (the display text in combo columns).</summary>
        Private Function DataToCell(ByVal key As String, ByVal value As Object) As Object
            Dim combo As UltraCombo = ComboOf(key)
            If combo IsNot Nothing Then
                Dim t As String = combo.DisplayTextFor(value)
                Return If(t.Length = 0, Nothing, t)
            End If
            Return If(ValueMatch.IsEmpty(value), Nothing, value)
        End Function

        ''' <summary>The data value of what a grid cell holds (DBNull.Value when empty).</summary>
        Private Function CellToData(ByVal key As String, ByVal value As Object) As Object
            If ValueMatch.IsEmpty(value) OrElse (TypeOf value Is String AndAlso CStr(value).Length = 0) Then Return DBNull.Value
            Dim combo As UltraCombo = ComboOf(key)
            If combo Is Nothing Then Return value
            Dim v As Object = combo.ValueForText(CStr(value))
            Return If(ValueMatch.IsEmpty(v), DBNull.Value, v)
        End Function

        ''' <summary>Fills the grid's rows from the list as it is now.</summary>
        Private Sub ReloadRows()
            If _initializing Then Return
            SyncNewRows()
            Dim keepRow As Integer = -1, keepCol As Integer = -1
            If CurrentCell IsNot Nothing Then
                keepRow = CurrentCell.RowIndex
                keepCol = CurrentCell.ColumnIndex
            End If
            _loading = True
            Try
                If IsCurrentCellInEditMode Then CancelEdit()
                MyBase.Rows.Clear()
                Dim list As IList = DataLists.Resolve(_dataSource, Nothing)
                If list IsNot Nothing AndAlso Columns.Count > 0 Then
                    For Each item As Object In list
                        Dim dr As DataRow = If(TypeOf item Is DataRowView, CType(item, DataRowView).Row, TryCast(item, DataRow))
                        If dr IsNot Nothing AndAlso dr.RowState = DataRowState.Detached Then Continue For
                        Dim gr As DataGridViewRow = MyBase.Rows(MyBase.Rows.Add())
                        gr.Tag = If(dr IsNot Nothing, CObj(dr), item)
                        For Each col As DataGridViewColumn In Columns
                            gr.Cells(col.Index).Value = DataToCell(col.Name, DataLists.Read(item, col.Name))
                        Next
                    Next
                End If
            Finally
                _loading = False
            End Try
            Try
                If keepRow >= 0 AndAlso keepRow < MyBase.Rows.Count AndAlso keepCol < Columns.Count AndAlso Columns(keepCol).Visible Then
                    CurrentCell = MyBase.Rows(keepRow).Cells(keepCol)
                End If
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>Checks a committed cell and writes it back to its DataRow.</summary>
        Protected Overrides Sub OnCellValueChanged(ByVal e As DataGridViewCellEventArgs)
            MyBase.OnCellValueChanged(e)
            If _loading OrElse _pushing OrElse e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
            Dim gr As DataGridViewRow = MyBase.Rows(e.RowIndex)
            Dim key As String = Columns(e.ColumnIndex).Name
            Dim v As Object = CellToData(key, gr.Cells(e.ColumnIndex).Value)
            If Refused(key, v) Then
                RevertCell(gr, e.ColumnIndex)
                Return
            End If
            ' Under Mono a row typed in the placeholder is still the placeholder here; SyncNewRows
            ' writes it once it is not.
            If gr.IsNewRow Then Return
            If gr.Tag Is Nothing Then
                PushNewRow(gr)
                Return
            End If
            Dim dr As DataRow = TryCast(gr.Tag, DataRow)
            If Not Usable(dr) OrElse Not dr.Table.Columns.Contains(key) Then Return
            _pushing = True
            Try
                dr(key) = v
            Catch ex As Exception
                RaiseEvent [Error](Me, New ErrorEventArgs(ErrorType.Data))
                RevertCell(gr, e.ColumnIndex)
            Finally
                _pushing = False
            End Try
        End Sub

        Private Sub RevertCell(ByVal gr As DataGridViewRow, ByVal columnIndex As Integer)
            Dim dr As DataRow = TryCast(gr.Tag, DataRow)
            _loading = True
            gr.Cells(columnIndex).Value = If(Usable(dr), DataToCell(Columns(columnIndex).Name, DataLists.Read(dr, Columns(columnIndex).Name)), Nothing)
            _loading = False
        End Sub

        ''' <summary>A row typed by the user becomes a new DataRow at the end of the source table.</summary>
        Private Sub PushNewRow(ByVal gr As DataGridViewRow)
            If gr.IsNewRow OrElse gr.Tag IsNot Nothing OrElse gr.Index < 0 Then Return
            Dim table As DataTable = DataLists.TableOf(DataLists.Resolve(_dataSource, Nothing))
            If table Is Nothing Then Return
            Dim dr As DataRow = table.NewRow()
            Dim any As Boolean = False
            For Each col As DataGridViewColumn In Columns
                Dim v As Object = CellToData(col.Name, gr.Cells(col.Index).Value)
                If ValueMatch.IsEmpty(v) OrElse Not table.Columns.Contains(col.Name) Then Continue For
                Try
                    dr(col.Name) = v
                    any = True
                Catch ex As Exception
                    RaiseEvent [Error](Me, New ErrorEventArgs(ErrorType.Data))
                    RevertCell(gr, col.Index)
                End Try
            Next
            If Not any Then Return
            _pushing = True
            Try
                table.Rows.Add(dr)
                gr.Tag = dr
            Finally
                _pushing = False
            End Try
        End Sub

        Private Sub SyncNewRows()
            For Each gr As DataGridViewRow In MyBase.Rows
                If Not gr.IsNewRow AndAlso gr.Tag Is Nothing Then PushNewRow(gr)
            Next
        End Sub

        Protected Overrides Sub OnUserAddedRow(ByVal e As DataGridViewRowEventArgs)
            MyBase.OnUserAddedRow(e)
            SyncNewRows()
        End Sub

        Protected Overrides Sub OnUserDeletingRow(ByVal e As DataGridViewRowCancelEventArgs)
            MyBase.OnUserDeletingRow(e)
            Dim dr As DataRow = TryCast(e.Row.Tag, DataRow)
            If e.Cancel OrElse Not Usable(dr) Then Return
            _pushing = True
            Try
                dr.Delete()
            Finally
                _pushing = False
            End Try
        End Sub

        Friend Function HasColumn(ByVal key As String) As Boolean
            Return Columns.Cast(Of DataGridViewColumn).Any(Function(c) String.Equals(c.Name, key, StringComparison.OrdinalIgnoreCase))
        End Function

        ''' <summary>The grid rows that hold data, once a pending cell edit is committed.</summary>
        Friend Function DataRows() As List(Of DataGridViewRow)
            If IsCurrentCellDirty Then
                Try
                    CommitEdit(DataGridViewDataErrorContexts.Commit)
                Catch ex As Exception
                End Try
            End If
            SyncNewRows()
            Return MyBase.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).ToList()
        End Function

        Friend Function GetCellValue(ByVal row As DataGridViewRow, ByVal key As String) As Object
            Dim dr As DataRow = TryCast(row.Tag, DataRow)
            If Usable(dr) AndAlso dr.Table.Columns.Contains(key) Then Return dr(key)
            If row.Tag IsNot Nothing AndAlso dr Is Nothing Then Return DataLists.Read(row.Tag, key)
            Return CellToData(key, row.Cells(key).Value)
        End Function

        Friend Function GetCellText(ByVal row As DataGridViewRow, ByVal key As String) As String
            Dim v As Object = GetCellValue(row, key)
            Dim combo As UltraCombo = ComboOf(key)
            Return If(combo Is Nothing, ValueMatch.AsText(v), combo.DisplayTextFor(v))
        End Function

        Friend Sub SetCellValue(ByVal row As DataGridViewRow, ByVal key As String, ByVal value As Object)
            row.Cells(key).Value = DataToCell(key, value)
        End Sub

        ''' <summary>True (and Error raised) when the column does not take the value: a text
        ''' outside MinLength..MaxLength, or other than digits in a numeric editor column.</summary>
        Private Function Refused(ByVal key As String, ByVal value As Object) As Boolean
            Dim def As UltraGridColumn = ColumnDef(key)
            If def Is Nothing OrElse ValueMatch.IsEmpty(value) Then Return False
            Dim text As String = Convert.ToString(value, CultureInfo.InvariantCulture)
            If Not ((def.MinLength > 0 AndAlso text.Length < def.MinLength) OrElse (def.MaxLength > 0 AndAlso text.Length > def.MaxLength) OrElse _
                    (TypeOf def.EditorControl Is UltraWinEditors.UltraNumericEditor AndAlso UltraWinEditors.UltraNumericEditor.OnlyDigits(text) <> text)) Then Return False
            RaiseEvent [Error](Me, New ErrorEventArgs(ErrorType.Data))
            Return True
        End Function

        Protected Overrides Sub OnEditingControlShowing(ByVal e As DataGridViewEditingControlShowingEventArgs)
            MyBase.OnEditingControlShowing(e)
            RemoveHandler e.Control.KeyPress, AddressOf DigitsOnlyKeyPress
            Dim def As UltraGridColumn = If(CurrentCell Is Nothing, Nothing, ColumnDef(Columns(CurrentCell.ColumnIndex).Name))
            If def IsNot Nothing AndAlso TypeOf def.EditorControl Is UltraWinEditors.UltraNumericEditor Then
                AddHandler e.Control.KeyPress, AddressOf DigitsOnlyKeyPress
            End If
        End Sub

        Private Sub DigitsOnlyKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
            If Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then e.Handled = True
        End Sub

        Protected Overrides Sub OnDataError(ByVal displayErrorDialogIfNoHandler As Boolean, ByVal e As DataGridViewDataErrorEventArgs)
            ' A text missing from a combo column's list only fails to show; nothing is thrown.
            e.ThrowException = False
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            _initializing = False
            Rebuild()
        End Sub
    End Class

    ''' <summary>One entry of an UltraCombo's list.</summary>
    Friend Class ComboRow
        Public Sub New(ByVal value As Object, ByVal text As String)
            Me.Value = value
            Me.Text = text
        End Sub
        Public ReadOnly Property Value As Object
        Public ReadOnly Property Text As String
        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    ''' <summary>A drop-down list (ComboBox) of the rows of DataSource (a DataSet, with DataMember
    ''' naming the table, or a table or list) showing DisplayMember. The list is read at EndInit
    ''' and at each DataBind, from the table as it is then (a missing table gives an empty list).
    ''' Value gets and sets by ValueMember, matched by text or number.</summary>
    Public Class UltraCombo
        Inherits ComboBox
        Implements ISupportInitialize

        Private _pending As Object

        ''' <summary>Raised after each DataBind, for the grids that edit through this combo.</summary>
        Friend Event ListRefreshed As EventHandler

        Public Sub New()
            MyBase.DropDownStyle = ComboBoxStyle.DropDownList
        End Sub

        Public ReadOnly Property DisplayLayout As New UltraGridLayout()
        Public Property CharacterCasing As CharacterCasing
        Public Property DisplayStyle As EmbeddableElementDisplayStyle
        Public Shadows Property DropDownStyle As UltraComboStyle
        Public Shadows Property DataSource As Object
        Public Property DataMember As String = ""
        Public Shadows Property DisplayMember As String = ""
        Public Shadows Property ValueMember As String = ""

        ''' <summary>The selected row's ValueMember value; Nothing when none is selected. A value
        ''' not in the list selects nothing, but is selected by a later DataBind that brings it.</summary>
        Public Property Value As Object
            Get
                Dim r As ComboRow = TryCast(SelectedItem, ComboRow)
                Return If(r Is Nothing, Nothing, r.Value)
            End Get
            Set(ByVal value As Object)
                _pending = value
                Dim i As Integer = IndexOfValue(value)
                If SelectedIndex <> i Then SelectedIndex = i
            End Set
        End Property

        Private Function IndexOfValue(ByVal value As Object) As Integer
            If ValueMatch.IsEmpty(value) Then Return -1
            For i As Integer = 0 To Items.Count - 1
                If ValueMatch.Same(CType(Items(i), ComboRow).Value, value) Then Return i
            Next
            Return -1
        End Function

        Protected Overrides Sub OnSelectionChangeCommitted(ByVal e As EventArgs)
            ' The user picked a row.
            Dim r As ComboRow = TryCast(SelectedItem, ComboRow)
            _pending = If(r Is Nothing, Nothing, r.Value)
            MyBase.OnSelectionChangeCommitted(e)
        End Sub

        ''' <summary>Reads the list again from the table as it is now, keeping the current value
        ''' selected if a row with it is still there.</summary>
        Public Sub DataBind()
            Dim keep As Object = If(Value, _pending)
            Dim rows As New List(Of ComboRow)()
            Dim list As IList = DataLists.Resolve(DataSource, DataMember)
            If list IsNot Nothing Then
                For Each item As Object In list
                    rows.Add(New ComboRow(DataLists.Read(item, ValueMember), ValueMatch.AsText(DataLists.Read(item, DisplayMember))))
                Next
            End If
            BeginUpdate()
            SelectedIndex = -1
            Items.Clear()
            Items.AddRange(rows.ToArray())
            EndUpdate()
            Value = keep
            RaiseEvent ListRefreshed(Me, EventArgs.Empty)
        End Sub

        ''' <summary>The DisplayMember text of the row whose value matches ("" when none).</summary>
        Friend Function DisplayTextFor(ByVal value As Object) As String
            Dim i As Integer = IndexOfValue(value)
            Return If(i < 0, "", CType(Items(i), ComboRow).Text)
        End Function

        ''' <summary>The display texts of the list, without repeats, in order.</summary>
        Friend Function DisplayTexts() As Object()
            Return Items.Cast(Of ComboRow).Select(Function(r) CObj(r.Text)).Distinct().ToArray()
        End Function

        ''' <summary>The value of the first row showing this text (Nothing when none).</summary>
        Friend Function ValueForText(ByVal text As String) As Object
            Dim r As ComboRow = Items.Cast(Of ComboRow).FirstOrDefault(Function(x) x.Text = text)
            Return If(r Is Nothing, Nothing, r.Value)
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Try
                DataBind()
            Catch ex As Exception
                ' Not bound yet; the form calls DataBind when its table is there.
            End Try
        End Sub
    End Class

End Namespace
