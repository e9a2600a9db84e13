' Stand-in for the Infragistics Windows Forms controls (which can't be had here), written from
' what src/ uses: the label, group box and button of Infragistics.Win.Misc, each a plain Windows
' Forms control underneath.

Imports System.ComponentModel
Imports System.Windows.Forms

Namespace Infragistics.Win.Misc

    ''' <summary>A Label. A transparent appearance makes the back colour transparent; a solid
    ''' outer border gives a single border.</summary>
    Public Class UltraLabel
        Inherits Label

        Private _appearance As Infragistics.Win.Appearance
        Private _borderStyleOuter As Infragistics.Win.UIElementBorderStyle

        Public Property Appearance As Infragistics.Win.Appearance
            Get
                Return _appearance
            End Get
            Set(ByVal value As Infragistics.Win.Appearance)
                _appearance = value
                If value IsNot Nothing AndAlso value.BackColorAlpha = Infragistics.Win.Alpha.Transparent Then BackColor = Color.Transparent
            End Set
        End Property

        Public Property BorderStyleOuter As Infragistics.Win.UIElementBorderStyle
            Get
                Return _borderStyleOuter
            End Get
            Set(ByVal value As Infragistics.Win.UIElementBorderStyle)
                _borderStyleOuter = value
                Dim drawn As Boolean = value = Infragistics.Win.UIElementBorderStyle.Solid OrElse value = Infragistics.Win.UIElementBorderStyle.Dotted
                BorderStyle = If(drawn, System.Windows.Forms.BorderStyle.FixedSingle, System.Windows.Forms.BorderStyle.None)
            End Set
        End Property
    End Class

    ''' <summary>A GroupBox; its children are in its own Controls.</summary>
    Public Class UltraGroupBox
        Inherits GroupBox
        Implements ISupportInitialize

        Public Property Appearance As Infragistics.Win.Appearance

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A Button that shows the image of its Appearance; borderless styles make it flat.</summary>
    Public Class UltraButton
        Inherits Button

        Private _appearance As Infragistics.Win.Appearance
        Private _buttonStyle As Infragistics.Win.UIElementButtonStyle

        Public Property Appearance As Infragistics.Win.Appearance
            Get
                Return _appearance
            End Get
            Set(ByVal value As Infragistics.Win.Appearance)
                _appearance = value
                If value IsNot Nothing AndAlso TypeOf value.Image Is Image Then Image = CType(value.Image, Image)
            End Set
        End Property

        Public Property ButtonStyle As Infragistics.Win.UIElementButtonStyle
            Get
                Return _buttonStyle
            End Get
            Set(ByVal value As Infragistics.Win.UIElementButtonStyle)
                _buttonStyle = value
                FlatStyle = If(value = Infragistics.Win.UIElementButtonStyle.Default, FlatStyle.Standard, FlatStyle.Flat)
                FlatAppearance.BorderSize = 0
            End Set
        End Property
    End Class

End Namespace
