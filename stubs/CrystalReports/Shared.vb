' Plain stand-in for the Crystal Reports engine and viewer (which can't be had here): it renders
' no layout. This file: the shared types (paper settings, export options, request context,
' the parameter field interface).

Namespace CrystalDecisions.Shared

    ''' <summary>Paper size of a report's print options.</summary>
    Public Enum PaperSize
        DefaultPaperSize = 0
        PaperLetter = 1
    End Enum

    ''' <summary>Paper orientation of a report's print options.</summary>
    Public Enum PaperOrientation
        DefaultPaperOrientation = 0
        Portrait = 1
        Landscape = 2
    End Enum

    ''' <summary>Export settings; only named (as a toolbox bitmap anchor), never used.</summary>
    Public Class ExportOptions
    End Class

    ''' <summary>The request a cached report is asked for; carries nothing here.</summary>
    Public Class RequestContext
    End Class

    ''' <summary>A report parameter: its name and the value set for it (Nothing when unset).</summary>
    Public Interface IParameterField
        ReadOnly Property Name As String
    End Interface

End Namespace
