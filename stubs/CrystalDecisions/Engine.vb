' Stand-in for the Crystal Reports runtime (a renderer, not rebuilt): a report is a small XML file
' (<Report Title=".."><Parameter Name=".."/><Table Name=".."/><Subreport Name=".."/></Report>)
' and exporting to PDF writes a plain PDF page that lists the title, the parameter values and the
' rows of the bound DataSet, through PdfPig.
Imports System.IO
Imports System.Xml.Linq
Imports CrystalDecisions.Shared
Imports UglyToad.PdfPig.Writer

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class Section
        Public Property Name As String
    End Class

    Public Class ReportDefinition
        Public ReadOnly Property Sections As New List(Of Section)
    End Class

    Public Class ParameterFieldDefinition
        Implements IParameterField

        Public Sub New(name As String)
            Me.Name = name
        End Sub

        Public ReadOnly Property Name As String Implements IParameterField.Name
        Public Property CurrentValues As New ParameterValues()

        Public Sub ApplyCurrentValues(values As ParameterValues)
            CurrentValues = values
        End Sub
    End Class

    Public Class ParameterFieldDefinitions
        Inherits List(Of ParameterFieldDefinition)
    End Class

    Public Class DataDefinition
        Public ReadOnly Property ParameterFields As New ParameterFieldDefinitions()
    End Class

    Public Class Table
        Public Sub New(name As String)
            Me.Name = name
        End Sub

        Public ReadOnly Property Name As String
        Public Property LogOnInfo As TableLogOnInfo

        ''' <summary>
        ''' Only keeps the info: nothing here opens a database, whereas the library's ApplyLogOnInfo
        ''' sets the connection the table is read through.
        ''' </summary>
        Public Sub ApplyLogOnInfo(info As TableLogOnInfo)
            LogOnInfo = info
        End Sub
    End Class

    Public Class Tables
        Inherits List(Of Table)
    End Class

    Public Class Database
        Public ReadOnly Property Tables As New Tables()
    End Class

    Public Class Subreports
        Inherits List(Of ReportDocument)

        Default Public Overloads ReadOnly Property Item(name As String) As ReportDocument
            Get
                Return Me.First(Function(r) r.Name = name)
            End Get
        End Property
    End Class

    Public Class ReportDocument
        Implements IDisposable

        Private _definition As XElement
        Private _dataSource As DataSet
        Private ReadOnly _reportDefinition As New ReportDefinition()
        Private ReadOnly _dataDefinition As New DataDefinition()
        Private ReadOnly _database As New Database()
        Private ReadOnly _subreports As New Subreports()

        Public Property Name As String = ""
        Public Property Site As ComponentModel.ISite

        ''' <summary>
        ''' Reads an XML definition, where the library's Load opens a compiled .rpt file.
        ''' </summary>
        Public Sub Load(filename As String)
            Apply(XElement.Load(filename))
        End Sub

        ''' <summary>Reads the report definition: title, parameters, tables and subreports.</summary>
        Protected Sub Apply(definition As XElement)
            _definition = definition
            Name = CStr(definition.Attribute("Title"))
            _dataDefinition.ParameterFields.Clear()
            For Each p In definition.Elements("Parameter")
                _dataDefinition.ParameterFields.Add(New ParameterFieldDefinition(CStr(p.Attribute("Name"))))
            Next
            _database.Tables.Clear()
            For Each t In definition.Elements("Table")
                _database.Tables.Add(New Table(CStr(t.Attribute("Name"))))
            Next
            _reportDefinition.Sections.Clear()
            For Each s In definition.Elements("Section")
                _reportDefinition.Sections.Add(New Section With {.Name = CStr(s.Attribute("Name"))})
            Next
            _subreports.Clear()
            For Each s In definition.Elements("Subreport")
                Dim subreport As New ReportDocument()
                subreport.Apply(New XElement("Report", New XAttribute("Title", CStr(s.Attribute("Name"))), s.Elements()))
                _subreports.Add(subreport)
            Next
        End Sub

        ''' <summary>The definition; a report class loads its embedded one on first use.</summary>
        Protected Overridable Function Definition() As XElement
            If _definition Is Nothing Then Throw New InvalidOperationException("Load report failed: no report loaded.")
            Return _definition
        End Function

        Public ReadOnly Property ReportDefinition As ReportDefinition
            Get
                Definition()
                Return _reportDefinition
            End Get
        End Property

        Public ReadOnly Property DataDefinition As DataDefinition
            Get
                Definition()
                Return _dataDefinition
            End Get
        End Property

        Public ReadOnly Property Database As Database
            Get
                Definition()
                Return _database
            End Get
        End Property

        Public ReadOnly Property Subreports As Subreports
            Get
                Definition()
                Return _subreports
            End Get
        End Property

        ''' <summary>
        ''' Takes only a DataSet, while the library also has overloads for a DataTable, an
        ''' IDataReader and an IEnumerable.
        ''' </summary>
        Public Sub SetDataSource(dataSet As DataSet)
            Definition()
            _dataSource = dataSet
        End Sub

        ''' <summary>
        ''' Only makes sure a definition is loaded; the library's VerifyDatabase checks the report's
        ''' tables against the database.
        ''' </summary>
        Public Sub VerifyDatabase()
            Definition()
        End Sub

        ''' <summary>
        ''' A PDF here is a page listing the title, the parameter values and the data rows, not the
        ''' report's layout as the library renders it, and any format but these two throws
        ''' NotSupportedException.
        ''' </summary>
        Public Sub ExportToDisk(formatType As ExportFormatType, fileName As String)
            Select Case formatType
                Case ExportFormatType.CrystalReport
                    Definition().Save(fileName)
                Case ExportFormatType.PortableDocFormat
                    File.WriteAllBytes(fileName, RenderPdf())
                Case Else
                    Throw New NotSupportedException(formatType.ToString())
            End Select
        End Sub

        ''' <summary>One line per parameter, then per row of each table of the data source (pictures left out).</summary>
        Private Function Lines() As List(Of String)
            Dim result As New List(Of String) From {Name}
            For Each p In _dataDefinition.ParameterFields
                result.Add(String.Format("{0} = {1}", p.Name, String.Join(", ", p.CurrentValues.Select(Function(v) Convert.ToString(v.Value)))))
            Next
            If _dataSource IsNot Nothing Then
                For Each t As DataTable In _dataSource.Tables
                    For Each r As DataRow In t.Rows
                        Dim cells = From c As DataColumn In t.Columns
                                    Where Not IsDBNull(r(c)) AndAlso Not TypeOf r(c) Is Byte()
                                    Select String.Format("{0}={1}", c.ColumnName, r(c))
                        result.Add(t.TableName & ": " & String.Join("; ", cells))
                    Next
                Next
            End If
            Return result
        End Function

        Private Function RenderPdf() As Byte()
            Definition()
            Dim builder As New PdfDocumentBuilder()
            Dim font = builder.AddStandard14Font(UglyToad.PdfPig.Fonts.Standard14Fonts.Standard14Font.Helvetica)
            Dim page = builder.AddPage(UglyToad.PdfPig.Content.PageSize.A4)
            Dim y = 800.0R
            For Each line In Lines()
                ' The standard font has no accented letters: they are written without their accents.
                Dim plain = line.Normalize(System.Text.NormalizationForm.FormD).Where(Function(ch) Globalization.CharUnicodeInfo.GetUnicodeCategory(ch) <> Globalization.UnicodeCategory.NonSpacingMark)
                Dim text = New String(plain.Select(Function(ch) If(AscW(ch) >= 32 AndAlso AscW(ch) < 127, ch, "?"c)).ToArray())
                For start = 0 To Math.Max(text.Length - 1, 0) Step 110
                    If y < 40 Then
                        page = builder.AddPage(UglyToad.PdfPig.Content.PageSize.A4)
                        y = 800
                    End If
                    page.AddText(text.Substring(start, Math.Min(110, text.Length - start)), 8, New UglyToad.PdfPig.Core.PdfPoint(30, y), font)
                    y -= 11
                Next
            Next
            Return builder.Build()
        End Function

        Public Sub Close()
            _dataSource = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class

    ''' <summary>A report compiled into an assembly: its definition is the embedded resource FullResourceName.</summary>
    Public MustInherit Class ReportClass
        Inherits ReportDocument

        Public MustOverride Property ResourceName As String
        Public MustOverride Property NewGenerator As Boolean
        Public MustOverride Property FullResourceName As String

        Protected Overrides Function Definition() As XElement
            Try
                Return MyBase.Definition()
            Catch ex As InvalidOperationException
                Using s = Me.GetType().Assembly.GetManifestResourceStream(FullResourceName)
                    If s Is Nothing Then Throw New InvalidOperationException("Load report failed: resource " & FullResourceName & " not found.")
                    Apply(XElement.Load(s))
                End Using
                Return MyBase.Definition()
            End Try
        End Function
    End Class

End Namespace
