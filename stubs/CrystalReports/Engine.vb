' Plain stand-in for the Crystal Reports engine and viewer (which can't be had here): it renders
' no layout. This file: the report engine. A report reads its definition (a plain text .rpt, see
' ReportDocument.ApplyDefinition) and holds its parameter values and data tables; the viewer shows
' it as text.

Imports System.Collections.Generic
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Data
Imports System.IO
Imports System.Text
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.CrystalReports.Engine

    ''' <summary>A report: definition (sections, parameters, table and fields, subreports), print
    ''' options, parameter values and data. The definition is read on first use.</summary>
    Public Class ReportDocument
        Inherits Component

        Private _loaded As Boolean
        Private _name As String
        Private ReadOnly _sections As New List(Of Section)
        Private ReadOnly _parameters As New List(Of ParameterFieldDefinition)
        Private ReadOnly _fields As New List(Of String)
        Private ReadOnly _subreports As New List(Of ReportDocument)
        Private _tableName As String
        Private _table As DataTable
        Private ReadOnly _printOptions As New PrintOptions

        Public Sub New()
        End Sub

        ' A subreport: its definition comes with its parent's.
        Private Sub New(name As String)
            _name = name
            _loaded = True
        End Sub

        ''' <summary>Definition text for this report; a plain ReportDocument has none.</summary>
        Friend Overridable Function ReadDefinition() As String
            Return Nothing
        End Function

        Private Sub EnsureLoaded()
            If _loaded Then Return
            ApplyDefinition(ReadDefinition())
            If String.IsNullOrEmpty(_name) Then _name = Me.GetType().Name
            _loaded = True
        End Sub

        ''' <summary>Reads the plain definition: one "keyword name" per line; blank lines and lines
        ''' starting with # are skipped. Keywords: report, section, parameter, table, field,
        ''' subreport. After "subreport" the lines describe that subreport.</summary>
        Private Sub ApplyDefinition(text As String)
            If text Is Nothing Then Return
            Dim target As ReportDocument = Me
            Dim lineNo As Integer = 0
            For Each raw As String In text.Split(New Char() {ControlChars.Lf})
                lineNo += 1
                Dim line As String = raw.Trim()
                If line.Length = 0 OrElse line.StartsWith("#") Then Continue For
                Dim cut As Integer = line.IndexOfAny(New Char() {" "c, ControlChars.Tab})
                Dim name As String = If(cut < 0, "", line.Substring(cut + 1).Trim())
                Dim keyword As String = If(cut < 0, line, line.Substring(0, cut)).ToLowerInvariant()
                If name.Length = 0 Then Throw New FormatException("Report definition line " & lineNo & ": a name is missing.")
                Select Case keyword
                    Case "report" : target._name = name
                    Case "section" : target._sections.Add(New Section(name))
                    Case "parameter" : target._parameters.Add(New ParameterFieldDefinition(name))
                    Case "table" : target._tableName = name
                    Case "field"
                        If target._tableName Is Nothing Then Throw New FormatException("Report definition line " & lineNo & ": a field comes before its table.")
                        target._fields.Add(name)
                    Case "subreport"
                        target = New ReportDocument(name)
                        _subreports.Add(target)
                    Case Else
                        Throw New FormatException("Report definition line " & lineNo & ": unknown keyword '" & keyword & "'.")
                End Select
            Next
        End Sub

        Public ReadOnly Property ReportDefinition As ReportDefinition
            Get
                EnsureLoaded()
                Return New ReportDefinition(New Sections(_sections))
            End Get
        End Property

        Public ReadOnly Property DataDefinition As DataDefinition
            Get
                EnsureLoaded()
                Return New DataDefinition(New ParameterFieldDefinitions(_parameters))
            End Get
        End Property

        Public ReadOnly Property PrintOptions As PrintOptions
            Get
                Return _printOptions
            End Get
        End Property

        Public ReadOnly Property Subreports As Subreports
            Get
                EnsureLoaded()
                Return New Subreports(_subreports)
            End Get
        End Property

        ''' <summary>Takes from the DataSet the table the definition names.</summary>
        Public Sub SetDataSource(dataSet As DataSet)
            If dataSet Is Nothing Then Throw New ArgumentNullException(NameOf(dataSet))
            EnsureLoaded()
            If _tableName Is Nothing Then Throw New InvalidOperationException("Report '" & _name & "' reads no table.")
            Dim table As DataTable = dataSet.Tables(_tableName)
            If table Is Nothing Then Throw New ArgumentException("The data source has no table '" & _tableName & "' for report '" & _name & "'.", NameOf(dataSet))
            SetDataSource(table)
        End Sub

        ''' <summary>Takes the table itself as the report's table.</summary>
        Public Sub SetDataSource(dataTable As DataTable)
            If dataTable Is Nothing Then Throw New ArgumentNullException(NameOf(dataTable))
            EnsureLoaded()
            For Each field As String In _fields
                If Not dataTable.Columns.Contains(field) Then
                    Throw New ArgumentException("Table '" & dataTable.TableName & "' has no column '" & field & "' for report '" & _name & "'.", NameOf(dataTable))
                End If
            Next
            _table = dataTable
        End Sub

        ''' <summary>Sets a parameter's value by its name (case-insensitive); an unknown name throws.</summary>
        Public Sub SetParameterValue(name As String, val As Object)
            EnsureLoaded()
            For Each p As ParameterFieldDefinition In _parameters
                If String.Equals(p.Name, name, StringComparison.OrdinalIgnoreCase) Then
                    p.Value = val
                    Return
                End If
            Next
            Throw New ArgumentException("Report '" & _name & "' has no parameter '" & name & "'.", NameOf(name))
        End Sub

        ''' <summary>The report as text: name, parameters with values, detail rows, then each
        ''' subreport the same way, indented.</summary>
        Friend Function ToText() As String
            Dim sb As New StringBuilder()
            AppendText(sb, "", "Report: ")
            Return sb.ToString()
        End Function

        Private Sub AppendText(sb As StringBuilder, indent As String, title As String)
            EnsureLoaded()
            sb.Append(indent).Append(title).Append(_name).AppendLine()
            If _parameters.Count > 0 Then
                sb.Append(indent).AppendLine("Parameters:")
                For Each p As ParameterFieldDefinition In _parameters
                    sb.Append(indent).Append("  ").Append(p.Name).Append(": ").Append(Show(p.Value)).AppendLine()
                Next
            End If
            If _tableName IsNot Nothing Then
                sb.Append(indent).Append("Detail (").Append(_tableName).AppendLine("):")
                sb.Append(indent).Append("  ").AppendLine(String.Join(" | ", _fields))
                If _table IsNot Nothing Then
                    For Each row As DataRow In _table.Rows
                        If row.RowState = DataRowState.Deleted Then Continue For
                        Dim cells As New List(Of String)
                        For Each field As String In _fields
                            cells.Add(Show(row(field)))
                        Next
                        sb.Append(indent).Append("  ").AppendLine(String.Join(" | ", cells))
                    Next
                End If
            End If
            For Each sub_ As ReportDocument In _subreports
                sub_.AppendText(sb, indent & "  ", "Subreport: ")
            Next
        End Sub

        ' Empty for no value; a Date as a (short) date; anything else as its text.
        Private Shared Function Show(value As Object) As String
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return ""
            If TypeOf value Is Date Then Return CDate(value).ToShortDateString()
            Return Convert.ToString(value)
        End Function
    End Class

    ''' <summary>A report class compiled with its definition embedded as a resource of the report
    ''' class's own assembly, named by FullResourceName.</summary>
    Public Class ReportClass
        Inherits ReportDocument

        Private _resourceName As String
        Private _newGenerator As Boolean
        Private _fullResourceName As String

        Public Overridable Property ResourceName As String
            Get
                Return _resourceName
            End Get
            Set(value As String)
                _resourceName = value
            End Set
        End Property

        Public Overridable Property NewGenerator As Boolean
            Get
                Return _newGenerator
            End Get
            Set(value As Boolean)
                _newGenerator = value
            End Set
        End Property

        Public Overridable Property FullResourceName As String
            Get
                Return _fullResourceName
            End Get
            Set(value As String)
                _fullResourceName = value
            End Set
        End Property

        Friend Overrides Function ReadDefinition() As String
            Dim asm As System.Reflection.Assembly = Me.GetType().Assembly
            Dim resource As String = FullResourceName
            Dim stream As Stream = If(resource Is Nothing, Nothing, asm.GetManifestResourceStream(resource))
            If stream Is Nothing Then
                Throw New InvalidOperationException("Load report failed: no resource '" & resource & "' in assembly " & asm.GetName().Name & ".")
            End If
            Using reader As New StreamReader(stream)
                Return reader.ReadToEnd()
            End Using
        End Function
    End Class

    Public Class ReportDefinition
        Private ReadOnly _sections As Sections

        Friend Sub New(sections As Sections)
            _sections = sections
        End Sub

        Public ReadOnly Property Sections As Sections
            Get
                Return _sections
            End Get
        End Property
    End Class

    Public Class DataDefinition
        Private ReadOnly _parameterFields As ParameterFieldDefinitions

        Friend Sub New(parameterFields As ParameterFieldDefinitions)
            _parameterFields = parameterFields
        End Sub

        Public ReadOnly Property ParameterFields As ParameterFieldDefinitions
            Get
                Return _parameterFields
            End Get
        End Property
    End Class

    ''' <summary>A section of the definition; it has a name only.</summary>
    Public Class Section
        Private ReadOnly _name As String

        Friend Sub New(name As String)
            _name = name
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return _name
            End Get
        End Property
    End Class

    ''' <summary>A parameter of the definition and its current value (Nothing when unset).</summary>
    Public Class ParameterFieldDefinition
        Implements IParameterField

        Private ReadOnly _name As String
        Friend Value As Object

        Friend Sub New(name As String)
            _name = name
        End Sub

        Public ReadOnly Property Name As String Implements IParameterField.Name
            Get
                Return _name
            End Get
        End Property
    End Class

    ''' <summary>The definition's sections in order; an index past the last throws.</summary>
    Public Class Sections
        Inherits ReadOnlyCollection(Of Section)

        Friend Sub New(list As IList(Of Section))
            MyBase.New(list)
        End Sub
    End Class

    ''' <summary>The definition's parameters in order.</summary>
    Public Class ParameterFieldDefinitions
        Inherits ReadOnlyCollection(Of ParameterFieldDefinition)

        Friend Sub New(list As IList(Of ParameterFieldDefinition))
            MyBase.New(list)
        End Sub
    End Class

    ''' <summary>The definition's subreports in order, each a ReportDocument of its own.</summary>
    Public Class Subreports
        Inherits ReadOnlyCollection(Of ReportDocument)

        Friend Sub New(list As IList(Of ReportDocument))
            MyBase.New(list)
        End Sub
    End Class

    Public Class PrintOptions
        Public Property PaperSize As PaperSize
        Public Property PaperOrientation As PaperOrientation
    End Class

End Namespace
