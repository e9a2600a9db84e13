' Stand-in for the Infragistics Windows Forms controls (which can't be had here), written from
' what src/ uses: the shared Infragistics.Win types (appearance, value list item, enums), the tab
' enums, the scroll bar look and the data source component.

Imports System.Globalization

Namespace Infragistics.Win

    Public Enum DefaultableBoolean : [Default] : [True] : [False] : End Enum
    Public Enum Alpha : [Default] : UseAlphaLevel : Opaque : Transparent : End Enum
    Public Enum GradientStyle : [Default] : None : Vertical : Horizontal : End Enum
    Public Enum GradientAlignment : [Default] : Element : End Enum
    Public Enum ImageBackgroundStyle : [Default] : Stretched : Tiled : End Enum
    Public Enum UIElementBorderStyle : [Default] : None : Solid : Dotted : End Enum
    Public Enum UIElementButtonStyle : [Default] : Borderless : FlatBorderless : End Enum
    Public Enum EmbeddableElementDisplayStyle : [Default] : VisualStudio2005 : End Enum
    Public Enum HeaderStyle : [Default] : WindowsXPCommand : XPThemed : End Enum
    Public Enum TextTrimming : [Default] : EllipsisCharacter : End Enum
    Public Enum DropDownStyle : [Default] : DropDown : DropDownList : End Enum

    ''' <summary>Margins of a stretched background image (kept only).</summary>
    Public Class ImageBackgroundStretchMargins
        Public Sub New(ByVal left As Integer, ByVal top As Integer, ByVal right As Integer, ByVal bottom As Integer)
        End Sub
    End Class

    ''' <summary>Font settings of an appearance (kept only).</summary>
    Public Class FontData
        Public Property Name As String
        Public Property SizeInPoints As Single
        Public Property BoldAsString As String
    End Class

    ''' <summary>Look of an element. The values are kept; the controls apply only a few of them.</summary>
    Public Class Appearance
        Public ReadOnly Property FontData As New FontData()
        Public Property AlphaLevel As Short
        Public Property BackColor As Color
        Public Property BackColor2 As Color
        Public Property BackColorAlpha As Alpha
        Public Property BackColorDisabled As Color
        Public Property BackGradientAlignment As GradientAlignment
        Public Property BackGradientStyle As GradientStyle
        Public Property BorderColor As Color
        Public Property BorderColor3DBase As Color
        Public Property ForeColor As Color
        Public Property ForeColorDisabled As Color
        Public Property Image As Object
        Public Property ImageBackgroundAlpha As Alpha
        Public Property ImageBackgroundStretchMargins As ImageBackgroundStretchMargins
        Public Property ImageBackgroundStyle As ImageBackgroundStyle
        Public Property TextHAlignAsString As String
        Public Property TextTrimming As TextTrimming
        Public Property ThemedElementAlpha As Alpha
    End Class

    ''' <summary>One entry of a value list: the value kept and the text shown.</summary>
    Public Class ValueListItem
        Public Property DataValue As Object
        Public Property DisplayText As String
        Public Overrides Function ToString() As String
            Return If(DisplayText, ValueMatch.AsText(DataValue))
        End Function
    End Class

    ''' <summary>Value matching shared by the combos and the grid: two values are the same when
    ''' their texts are, or when both read as the same number (2, "2" and 2D match).</summary>
    Friend NotInheritable Class ValueMatch
        Private Sub New()
        End Sub

        Public Shared Function IsEmpty(ByVal value As Object) As Boolean
            Return value Is Nothing OrElse TypeOf value Is DBNull
        End Function

        Public Shared Function AsText(ByVal value As Object) As String
            If IsEmpty(value) Then Return ""
            Return Convert.ToString(value, CultureInfo.InvariantCulture).Trim()
        End Function

        Public Shared Function Same(ByVal a As Object, ByVal b As Object) As Boolean
            If IsEmpty(a) OrElse IsEmpty(b) Then Return IsEmpty(a) AndAlso IsEmpty(b)
            Dim ta As String = AsText(a), tb As String = AsText(b)
            If ta = tb Then Return True
            Dim da, db As Decimal
            Return Decimal.TryParse(ta, NumberStyles.Number, CultureInfo.InvariantCulture, da) AndAlso
                   Decimal.TryParse(tb, NumberStyles.Number, CultureInfo.InvariantCulture, db) AndAlso da = db
        End Function
    End Class

End Namespace

Namespace Infragistics.Win.UltraWinTabs
    Public Enum TabOrientation : [Default] : LeftTop : End Enum
    Public Enum TextOrientation : [Default] : Horizontal : End Enum
End Namespace

Namespace Infragistics.Win.UltraWinScrollBar

    ''' <summary>Scroll bar look of a grid (kept only).</summary>
    Public Class ScrollBarLook
        Public Property Appearance As Infragistics.Win.Appearance
        Public Property AppearanceHorizontal As Infragistics.Win.Appearance
        Public Property AppearanceVertical As Infragistics.Win.Appearance
        Public Property TrackAppearanceHorizontal As Infragistics.Win.Appearance
        Public Property TrackAppearanceVertical As Infragistics.Win.Appearance
    End Class

End Namespace

Namespace Infragistics.Win.UltraWinDataSource

    Public Class UltraDataBand
        Public Property Key As String
    End Class

    ''' <summary>A designer data source component; the form only names its band.</summary>
    Public Class UltraDataSource
        Inherits System.ComponentModel.Component
        Implements System.ComponentModel.ISupportInitialize

        Public Sub New(ByVal container As System.ComponentModel.IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public ReadOnly Property Band As New UltraDataBand()

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
