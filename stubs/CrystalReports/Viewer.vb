' Plain stand-in for the Crystal Reports engine and viewer (which can't be had here): it renders
' no layout. This file: the viewer, a control that shows its report as text in a read-only box.

Imports CrystalDecisions.CrystalReports.Engine

Namespace CrystalDecisions.Windows.Forms

    ''' <summary>Shows the report given as ReportSource (a ReportDocument, or an ICachedReport whose
    ''' CreateReport gives one) as text; Text returns the text shown.</summary>
    Public Class CrystalReportViewer
        Inherits Control

        Private ReadOnly _box As TextBox
        Private _reportSource As Object
        Private _shown As String = ""

        Public Sub New()
            _box = New TextBox With {
                .Multiline = True,
                .ReadOnly = True,
                .ScrollBars = ScrollBars.Both,
                .WordWrap = False,
                .Dock = DockStyle.Fill
            }
            Controls.Add(_box)
        End Sub

        ''' <summary>Mono keeps a docked TextBox one line high: the box follows the viewer's size.</summary>
        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            _box.Bounds = ClientRectangle
        End Sub

        ''' <summary>The report shown. Its text is made when this is set.</summary>
        Public Property ReportSource As Object
            Get
                Return _reportSource
            End Get
            Set(value As Object)
                Dim report As ReportDocument = Nothing
                If TypeOf value Is Global.CrystalDecisions.ReportSource.ICachedReport Then
                    report = DirectCast(value, Global.CrystalDecisions.ReportSource.ICachedReport).CreateReport()
                ElseIf TypeOf value Is ReportDocument Then
                    report = DirectCast(value, ReportDocument)
                ElseIf value IsNot Nothing Then
                    Throw New ArgumentException("The viewer shows a ReportDocument or an ICachedReport.", NameOf(value))
                End If
                _reportSource = value
                Me.Text = If(report Is Nothing, "", report.ToText())
            End Set
        End Property

        ''' <summary>The text shown in the box (the report as text).</summary>
        Public Overrides Property Text As String
            Get
                Return _shown
            End Get
            Set(value As String)
                _shown = If(value, "")
                ' The base constructor may set Text before the box exists.
                If _box IsNot Nothing Then _box.Text = _shown
            End Set
        End Property
    End Class

End Namespace
