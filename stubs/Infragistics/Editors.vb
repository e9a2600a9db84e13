' Stand-in for the Infragistics Windows Forms controls (which can't be had here), written from
' what src/ uses: the editors of Infragistics.Win.UltraWinEditors, each a plain Windows Forms
' control underneath (TextBox, DateTimePicker, ComboBox).

Imports System.ComponentModel
Imports System.Globalization
Imports System.Windows.Forms
Imports Infragistics.Win

Namespace Infragistics.Win.UltraWinEditors

    ''' <summary>A TextBox. NullText and the appearances are kept but not shown.</summary>
    Public Class UltraTextEditor
        Inherits TextBox
        Implements ISupportInitialize

        Public Property Appearance As Appearance
        Public Property DisplayStyle As EmbeddableElementDisplayStyle
        Public Property NullText As String
        Public Property NullTextAppearance As Appearance

        ''' <summary>The text; CharacterCasing applies to text set by code too.</summary>
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(ByVal value As String)
                If value IsNot Nothing AndAlso CharacterCasing = CharacterCasing.Upper Then value = value.ToUpper()
                If value IsNot Nothing AndAlso CharacterCasing = CharacterCasing.Lower Then value = value.ToLower()
                MyBase.Text = value
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A TextBox that takes digits only, as many as the "n" of MaskInput. Value is the
    ''' number (Integer, or Decimal when longer), Nothing when empty.</summary>
    Public Class UltraNumericEditor
        Inherits TextBox
        Implements ISupportInitialize

        Private _maskInput As String = ""

        Public Property MaskInput As String
            Get
                Return _maskInput
            End Get
            Set(ByVal value As String)
                _maskInput = If(value, "")
                If DigitCount > 0 Then MaxLength = DigitCount
            End Set
        End Property

        ''' <summary>Digits allowed by MaskInput (0 when there is no mask).</summary>
        Friend ReadOnly Property DigitCount As Integer
            Get
                Return _maskInput.Count(Function(c) c = "n"c OrElse c = "#"c OrElse c = "9"c)
            End Get
        End Property

        Friend Shared Function OnlyDigits(ByVal text As String) As String
            Return New String(If(text, "").Where(Function(c) c >= "0"c AndAlso c <= "9"c).ToArray())
        End Function

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            If Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then e.Handled = True
            MyBase.OnKeyPress(e)
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            ' Pasted or code-set text keeps its digits only.
            If OnlyDigits(Text) <> Text Then
                Text = OnlyDigits(Text)
            Else
                MyBase.OnTextChanged(e)
            End If
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A DateTimePicker whose Value is an Object: it takes a Date or a text such as
    ''' "yyyy-MM-dd HH:mm:ss" and gives back a Date. MinDate and MaxDate bound what the user picks;
    ''' a value set by code outside them is kept and shown. ValueChanged is raised for changes by
    ''' code or by the user.</summary>
    Public Class UltraDateTimeEditor
        Inherits DateTimePicker
        Implements ISupportInitialize

        Private _value As Object = Date.Today
        Private _min As Date = DateTimePicker.MinimumDateTime
        Private _max As Date = DateTimePicker.MaximumDateTime
        Private _syncing As Boolean

        Public Sub New()
            Format = DateTimePickerFormat.Short
            Sync()
        End Sub

        Public Property DisplayStyle As EmbeddableElementDisplayStyle
        ''' <summary>When set, changes made in the picker are undone.</summary>
        Public Property [ReadOnly] As Boolean

        Public Shadows Property Value As Object
            Get
                Return _value
            End Get
            Set(ByVal value As Object)
                Dim d As Object = ToDate(value)
                If Object.Equals(d, _value) Then Return
                _value = d
                Sync()
                MyBase.OnValueChanged(EventArgs.Empty)
            End Set
        End Property

        Public Property DateTime As Date
            Get
                Return If(TypeOf _value Is Date, CDate(_value), Date.MinValue)
            End Get
            Set(ByVal value As Date)
                Me.Value = value
            End Set
        End Property

        Public Shadows Property MinDate As Date
            Get
                Return _min
            End Get
            Set(ByVal value As Date)
                _min = value
                Sync()
            End Set
        End Property

        Public Shadows Property MaxDate As Date
            Get
                Return _max
            End Get
            Set(ByVal value As Date)
                _max = value
                Sync()
            End Set
        End Property

        Private Shared ReadOnly Formats As String() = {"yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm", "yyyy-MM-dd", "yyyy-MM-ddTHH:mm:ss"}

        Private Shared Function ToDate(ByVal value As Object) As Object
            If TypeOf value Is Date Then Return value
            Dim text As String = ValueMatch.AsText(value)
            If text.Length = 0 Then Return Nothing
            Dim d As Date
            If Date.TryParseExact(text, Formats, CultureInfo.InvariantCulture, DateTimeStyles.None, d) OrElse
               Date.TryParse(text, CultureInfo.CurrentCulture, DateTimeStyles.None, d) OrElse
               Date.TryParse(text, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return d
            Throw New ArgumentException("Not a date: " & text)
        End Function

        ''' <summary>Shows the value in the picker, whose own bounds are MinDate..MaxDate widened
        ''' to take the value in.</summary>
        Private Sub Sync()
            _syncing = True
            Try
                MyBase.MinDate = DateTimePicker.MinimumDateTime
                MyBase.MaxDate = DateTimePicker.MaximumDateTime
                If TypeOf _value Is Date Then MyBase.Value = Clamp(CDate(_value), MyBase.MinDate, MyBase.MaxDate)
                Dim shown As Date = MyBase.Value
                Dim lo As Date = Clamp(_min, MyBase.MinDate, shown)
                MyBase.MinDate = lo
                MyBase.MaxDate = Clamp(_max, shown, MyBase.MaxDate)
            Finally
                _syncing = False
            End Try
        End Sub

        Private Shared Function Clamp(ByVal d As Date, ByVal lo As Date, ByVal hi As Date) As Date
            Return If(d < lo, lo, If(d > hi, hi, d))
        End Function

        Protected Overrides Sub OnValueChanged(ByVal eventargs As EventArgs)
            If _syncing Then Return
            ' A date picked by the user.
            Dim picked As Date = MyBase.Value
            If [ReadOnly] OrElse picked < _min OrElse picked > _max Then
                Sync()
            ElseIf Not Object.Equals(_value, picked) Then
                _value = picked
                MyBase.OnValueChanged(eventargs)
            End If
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A ComboBox over ValueListItems (Items.AddRange). Value is the selected item's
    ''' DataValue (Nothing when none); setting it selects the item whose DataValue has the same
    ''' text or number, Nothing clears. SelectionChanged follows the selection.</summary>
    Public Class UltraComboEditor
        Inherits ComboBox
        Implements ISupportInitialize

        Public Event SelectionChanged As EventHandler

        Public Sub New()
            ' Only the list's items can be chosen, so Text is always the selected item's text.
            MyBase.DropDownStyle = ComboBoxStyle.DropDownList
        End Sub

        Public Property AutoComplete As Boolean
        Public Property DisplayStyle As EmbeddableElementDisplayStyle
        Public Shadows Property DropDownStyle As DropDownStyle
        Public Property LimitToList As Boolean
        Public Property ShowOverflowIndicator As Boolean

        Public Property Value As Object
            Get
                Dim item As ValueListItem = TryCast(SelectedItem, ValueListItem)
                Return If(item Is Nothing, Nothing, item.DataValue)
            End Get
            Set(ByVal value As Object)
                Dim found As Integer = -1
                For i As Integer = 0 To Items.Count - 1
                    Dim item As ValueListItem = TryCast(Items(i), ValueListItem)
                    If item IsNot Nothing AndAlso Not ValueMatch.IsEmpty(value) AndAlso ValueMatch.Same(item.DataValue, value) Then
                        found = i
                        Exit For
                    End If
                Next
                SelectedIndex = found
            End Set
        End Property

        Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            RaiseEvent SelectionChanged(Me, EventArgs.Empty)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
