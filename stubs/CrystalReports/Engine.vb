' Stand-in for CrystalDecisions.CrystalReports.Engine (Crystal Reports runtime, not to be had here).
' Only the members 014_POSReporting calls. A layout (*.rpt) is a small XML file:
'   <Report Title="..." Table="...">
'     <Parameter Name="..." Label="..." Section="..." Object="..." Hidden="true" Format="0.00"/>  shown as "Label: value" once set
'     <Formula Name="GroupName1" Text="..." Header="..."/>                a Group* formula with text groups the rows
'     <Section Name="..." Kind="ReportHeader|PageHeader|GroupHeader|Detail|GroupFooter|PageFooter|ReportFooter"
'              Suppress="true|false" Text="..."/>                      a suppressed Detail section gives group totals only
'     <Object Name="..."/>
'     <Column Field="..." Header="..." Sum="true" Format="0.00"/>       the columns the report shows
'     <Subreport Name="..." Table="..." Section="..."> Column elements </Subreport>
'   </Report>
' Names a layout lacks throw, as they do in the real engine. Printing goes to the named (or default) installed printer
' through System.Drawing.Printing; with no printer installed it is appended as text to the file named by the environment
' variable CRYSTAL_PRINT_FILE (default: CrystalReports_print.txt in the temp folder).
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.IO
Imports System.Text
Imports System.Xml.Linq

Namespace CrystalDecisions.CrystalReports.Engine

    ''' <summary>A report: layout, bound data, parameter values and print settings.</summary>
    Public Class ReportDocument
        Inherits System.ComponentModel.Component

        Private ReadOnly _dataDefinition As New DataDefinition()
        Private ReadOnly _reportDefinition As New ReportDefinition()
        Private ReadOnly _database As New Database()
        Private ReadOnly _subreports As New Subreports()
        Private ReadOnly _printOptions As New PrintOptions()
        Private ReadOnly _columns As New List(Of ReportColumn)
        Private _title As String = ""
        Private _fileName As String
        Private _data As DataTable
        Private _subreportSection As String

        Public ReadOnly Property DataDefinition As DataDefinition
            Get
                Return _dataDefinition
            End Get
        End Property

        Public ReadOnly Property ReportDefinition As ReportDefinition
            Get
                Return _reportDefinition
            End Get
        End Property

        Public ReadOnly Property Database As Database
            Get
                Return _database
            End Get
        End Property

        Public ReadOnly Property Subreports As Subreports
            Get
                Return _subreports
            End Get
        End Property

        Public ReadOnly Property PrintOptions As PrintOptions
            Get
                Return _printOptions
            End Get
        End Property

        Public ReadOnly Property FileName As String
            Get
                Return _fileName
            End Get
        End Property

        ''' <summary>Reads a layout. Backslashes in the path are taken as folder separators.</summary>
        Public Sub Load(ByVal filename As String)
            Dim path As String = filename.Replace("\"c, System.IO.Path.DirectorySeparatorChar)
            If Not File.Exists(path) Then
                ' A missing file throws IOException in this stub, where Crystal throws its
                ' LoadSaveReportException. The file read here is the XML layout, not a binary
                ' .rpt.
                Throw New IOException(String.Format("Invalid report file path: '{0}'.", filename))
            End If
            ReadLayout(XDocument.Load(path).Root)
            _fileName = filename
        End Sub

        Private Sub ReadLayout(ByVal root As XElement)
            _title = Attr(root, "Title")
            _database.Tables.Add(New Table(Attr(root, "Table")))
            For Each el As XElement In root.Elements()
                Select Case el.Name.LocalName
                    Case "Parameter"
                        _dataDefinition.ParameterFields.Add(New ParameterFieldDefinition(Attr(el, "Name"), Attr(el, "Label"), Attr(el, "Section"), Attr(el, "Object"), Attr(el, "Hidden") = "true", Attr(el, "Format")))
                    Case "Formula"
                        _dataDefinition.FormulaFields.Add(New FormulaFieldDefinition(Attr(el, "Name"), Attr(el, "Text"), Attr(el, "Header")))
                    Case "Section"
                        Dim sec As New Section(Attr(el, "Name"), CType([Enum].Parse(GetType(CrystalDecisions.Shared.AreaSectionKind), Attr(el, "Kind")), CrystalDecisions.Shared.AreaSectionKind), Attr(el, "Text"))
                        sec.SectionFormat.EnableSuppress = Attr(el, "Suppress") = "true"
                        _reportDefinition.Sections.Add(sec)
                    Case "Object"
                        _reportDefinition.ReportObjects.Add(New ReportObject(Attr(el, "Name")))
                    Case "Column"
                        _columns.Add(New ReportColumn(el))
                    Case "Subreport"
                        Dim subreport As New ReportDocument()
                        subreport.ReadLayout(el)
                        subreport._title = Attr(el, "Name")
                        subreport._subreportSection = Attr(el, "Section")
                        _subreports.Add(subreport)
                End Select
            Next
        End Sub

        Private Shared Function Attr(ByVal el As XElement, ByVal name As String) As String
            Dim a As XAttribute = el.Attribute(name)
            Return If(a Is Nothing, Nothing, a.Value)
        End Function

        Public ReadOnly Property Name As String
            Get
                Return _title
            End Get
        End Property

        Public Sub SetDataSource(ByVal dataTable As DataTable)
            ' Only a DataTable is accepted in this stub, whereas Crystal's SetDataSource also
            ' takes a DataSet and other collections.
            _data = dataTable
        End Sub

        ''' <summary>Sets the current value of a parameter the layout defines.</summary>
        Public Sub SetParameterValue(ByVal name As String, ByVal val As Object)
            _dataDefinition.ParameterFields(name).CurrentValue = val
        End Sub

        ''' <summary>Prints every page: to the named installed printer (or the default one), else to the print file.</summary>
        Public Overridable Sub PrintToPrinter(ByVal nCopies As Integer, ByVal collated As Boolean, ByVal startPageN As Integer, ByVal endPageN As Integer)
            ' startPageN and endPageN are ignored and every page prints, whereas Crystal prints
            ' only that page range unless both are 0. What prints is the plain monospace text from
            ' RenderText, not the designed layout.
            Dim text As String = RenderText()
            Dim printer As String = FindPrinter(_printOptions.PrinterName)
            If printer Is Nothing Then
                Dim path As String = Environment.GetEnvironmentVariable("CRYSTAL_PRINT_FILE")
                If String.IsNullOrEmpty(path) Then path = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "CrystalReports_print.txt")
                Dim sb As New StringBuilder()
                For copy As Integer = 1 To Math.Max(nCopies, 1)
                    sb.AppendLine(String.Format("==== Print job {0:yyyy-MM-dd HH:mm:ss} printer '{1}' copy {2} ====", DateTime.Now, _printOptions.PrinterName, copy))
                    sb.AppendLine(text)
                Next
                File.AppendAllText(path, sb.ToString())
            Else
                Dim lines As String() = text.Replace(vbCr, "").Split(ChrW(10))
                Using doc As New PrintDocument()
                    doc.PrinterSettings.PrinterName = printer
                    doc.PrinterSettings.Copies = CShort(Math.Max(nCopies, 1))
                    doc.PrinterSettings.Collate = collated
                    doc.DocumentName = _title
                    Dim lineIndex As Integer = 0
                    Using font As New Font(FontFamily.GenericMonospace, 8)
                        AddHandler doc.PrintPage,
                            Sub(sender As Object, e As PrintPageEventArgs)
                                Dim y As Single = e.MarginBounds.Top
                                Dim lineHeight As Single = font.GetHeight(e.Graphics)
                                While lineIndex < lines.Length AndAlso y + lineHeight <= e.MarginBounds.Bottom
                                    e.Graphics.DrawString(lines(lineIndex), font, Brushes.Black, e.MarginBounds.Left, y)
                                    y += lineHeight
                                    lineIndex += 1
                                End While
                                e.HasMorePages = lineIndex < lines.Length
                            End Sub
                        doc.Print()
                    End Using
                End Using
            End If
        End Sub

        Private Shared Function FindPrinter(ByVal name As String) As String
            Dim installed As New List(Of String)
            Try
                For Each p As String In PrinterSettings.InstalledPrinters
                    installed.Add(p)
                Next
            Catch ex As Exception
                ' No printing system here: same as no printer installed.
            End Try
            If installed.Count = 0 Then Return Nothing
            If String.IsNullOrEmpty(name) Then Return New PrinterSettings().PrinterName
            Return installed.FirstOrDefault(Function(p) String.Equals(p, name, StringComparison.OrdinalIgnoreCase))
        End Function

#Region "What the report shows"
        ''' <summary>The title: the ReportTitle parameter when set, else the layout's title.</summary>
        Friend ReadOnly Property DisplayTitle As String
            Get
                For Each p As ParameterFieldDefinition In _dataDefinition.ParameterFields
                    If p.Name = "ReportTitle" AndAlso p.CurrentValue IsNot Nothing Then Return p.CurrentValue.ToString()
                Next
                Return _title
            End Get
        End Property

        Private Function IsSuppressed(ByVal sectionName As String) As Boolean
            Dim sec As Section = _reportDefinition.Sections.Find(sectionName)
            Return sec IsNot Nothing AndAlso sec.SectionFormat.EnableSuppress
        End Function

        Private Function IsFooter(ByVal sectionName As String) As Boolean
            Dim sec As Section = _reportDefinition.Sections.Find(sectionName)
            Return sec IsNot Nothing AndAlso (sec.Kind = CrystalDecisions.Shared.AreaSectionKind.ReportFooter OrElse
                sec.Kind = CrystalDecisions.Shared.AreaSectionKind.PageFooter OrElse sec.Kind = CrystalDecisions.Shared.AreaSectionKind.GroupFooter)
        End Function

        ''' <summary>The parameters shown (value set, section and object not suppressed), header ones or footer ones.</summary>
        Friend Function VisibleParameters(ByVal footer As Boolean) As List(Of KeyValuePair(Of String, String))
            Dim list As New List(Of KeyValuePair(Of String, String))
            For Each p As ParameterFieldDefinition In _dataDefinition.ParameterFields
                If p.CurrentValue Is Nothing OrElse p.Hidden OrElse p.Name = "ReportTitle" Then Continue For
                If IsSuppressed(p.SectionName) OrElse IsFooter(p.SectionName) <> footer Then Continue For
                If p.ObjectName IsNot Nothing AndAlso _reportDefinition.ReportObjects(p.ObjectName).ObjectFormat.EnableSuppress Then Continue For
                ' A number parameter shows in its format, whether it was given as a number or as text.
                Dim number As Decimal
                Dim text As String = p.CurrentValue.ToString()
                If p.Format IsNot Nothing AndAlso Decimal.TryParse(text, number) Then text = number.ToString(p.Format)
                list.Add(New KeyValuePair(Of String, String)(If(p.Label, p.Name), text))
            Next
            Return list
        End Function

        ''' <summary>The rows the report shows: group names, the layout's columns, group totals or details, a total row.</summary>
        Friend Function BuildView() As DataTable
            Dim view As New DataTable(_database.Tables(0).Name)
            ' Grouping here comes from formulas whose names start with Group and whose text is
            ' set; in Crystal, groups are defined in the layout and do not depend on formula
            ' names.
            Dim groups As List(Of FormulaFieldDefinition) = _dataDefinition.FormulaFields.Where(Function(f) f.Name.StartsWith("Group") AndAlso Not String.IsNullOrEmpty(f.Text)).ToList()
            For Each g As FormulaFieldDefinition In groups
                view.Columns.Add(g.Header, GetType(String))
            Next
            For Each c As ReportColumn In _columns
                view.Columns.Add(c.Header, GetType(String))
            Next
            If _data Is Nothing Then Return view

            Dim rows = _data.Rows.Cast(Of DataRow)().Select(Function(r) New With {.Row = r, .Keys = groups.Select(Function(g) EvaluateFormula(g.Text, r)).ToArray()}).ToList()
            If groups.Count > 0 Then
                Dim ordered = rows.OrderBy(Function(x) x.Keys(0), GroupOrder)
                For i As Integer = 1 To groups.Count - 1
                    Dim index As Integer = i
                    ordered = ordered.ThenBy(Function(x) x.Keys(index), GroupOrder)
                Next
                rows = ordered.ToList()
            End If

            Dim detail As Section = _reportDefinition.Sections.FirstOrDefault(Function(s) s.Kind = CrystalDecisions.Shared.AreaSectionKind.Detail)
            Dim detailsShown As Boolean = detail Is Nothing OrElse Not detail.SectionFormat.EnableSuppress
            If detailsShown Then
                For Each x In rows
                    Dim values As New List(Of Object)(x.Keys)
                    values.AddRange(_columns.Select(Function(c) c.Text(x.Row)))
                    view.Rows.Add(values.ToArray())
                Next
            ElseIf groups.Count > 0 Then
                For Each grp In rows.GroupBy(Function(x) String.Join(ChrW(0), x.Keys))
                    Dim values As New List(Of Object)(grp.First().Keys)
                    ' A group row shows the totals, and any other value its rows share.
                    values.AddRange(_columns.Select(Function(c) If(c.Sum, c.Format(c.Total(grp.Select(Function(x) x.Row))),
                        If(grp.Select(Function(x) c.Text(x.Row)).Distinct().Count() = 1, c.Text(grp.First().Row), ""))))
                    view.Rows.Add(values.ToArray())
                Next
            End If

            If _columns.Any(Function(c) c.Sum) Then
                Dim values As New List(Of Object)(groups.Select(Function(g) CObj("")))
                Dim labelled As Boolean = False
                For Each c As ReportColumn In _columns
                    If c.Sum Then
                        values.Add(c.Format(c.Total(_data.Rows.Cast(Of DataRow)())))
                    Else
                        values.Add(If(labelled, "", "Total"))
                        labelled = True
                    End If
                Next
                view.Rows.Add(values.ToArray())
            End If
            Return view
        End Function

        ''' <summary>Groups sort by value: numbers as numbers, other text as text.</summary>
        Private Shared ReadOnly GroupOrder As IComparer(Of String) = Comparer(Of String).Create(
            Function(a As String, b As String)
                Dim da, db As Decimal
                If Decimal.TryParse(a, da) AndAlso Decimal.TryParse(b, db) Then Return da.CompareTo(db)
                Return String.Compare(a, b, StringComparison.CurrentCulture)
            End Function)

        ''' <summary>Evaluates a formula of "literal" and {table.field} terms joined by +.</summary>
        Private Function EvaluateFormula(ByVal formula As String, ByVal row As DataRow) As String
            ' Only quoted literals (with a doubled quote for a quote) and {table.field} terms
            ' joined by + are understood. Functions, operators and any other Crystal formula
            ' syntax throw InvalidOperationException here, while Crystal evaluates them.
            Dim sb As New StringBuilder()
            Dim i As Integer = 0
            While i < formula.Length
                Dim c As Char = formula(i)
                If c = """"c Then
                    i += 1
                    While i < formula.Length
                        If formula(i) = """"c Then
                            If i + 1 < formula.Length AndAlso formula(i + 1) = """"c Then
                                sb.Append(""""c)
                                i += 2
                                Continue While
                            End If
                            Exit While
                        End If
                        sb.Append(formula(i))
                        i += 1
                    End While
                    i += 1
                ElseIf c = "{"c Then
                    Dim close As Integer = formula.IndexOf("}"c, i)
                    If close < 0 Then Throw New InvalidOperationException("The } is missing in formula: " & formula)
                    Dim field As String = formula.Substring(i + 1, close - i - 1)
                    Dim dot As Integer = field.LastIndexOf("."c)
                    Dim tableName As String = If(dot < 0, "", field.Substring(0, dot))
                    Dim columnName As String = field.Substring(dot + 1)
                    If Not String.Equals(tableName, _database.Tables(0).Name, StringComparison.OrdinalIgnoreCase) OrElse Not row.Table.Columns.Contains(columnName) Then
                        Throw New InvalidOperationException(String.Format("This field name is not known: {{{0}}}", field))
                    End If
                    If row(columnName) IsNot DBNull.Value Then sb.Append(row(columnName).ToString())
                    i = close + 1
                ElseIf c = "+"c OrElse Char.IsWhiteSpace(c) Then
                    i += 1
                Else
                    Throw New InvalidOperationException("The remaining text does not appear to be part of the formula: " & formula.Substring(i))
                End If
            End While
            Return sb.ToString()
        End Function

        ''' <summary>The report as text: title, header parameters, the rows, footer parameters and sections, subreports.</summary>
        Friend Function RenderText() As String
            Dim sb As New StringBuilder()
            sb.AppendLine(DisplayTitle)
            For Each p In VisibleParameters(False)
                sb.AppendLine(If(p.Key = "", "", p.Key & ": ") & p.Value)
            Next
            sb.AppendLine()
            AppendTable(sb, BuildView())
            For Each p In VisibleParameters(True)
                sb.AppendLine(If(p.Key = "", "", p.Key & ": ") & p.Value)
            Next
            For Each s As Section In _reportDefinition.Sections
                If Not s.SectionFormat.EnableSuppress AndAlso Not String.IsNullOrEmpty(s.Text) Then sb.AppendLine(s.Text)
            Next
            For Each subreport As ReportDocument In _subreports
                If IsSuppressed(subreport._subreportSection) Then Continue For
                sb.AppendLine()
                sb.AppendLine(subreport.DisplayTitle)
                AppendTable(sb, subreport.BuildView())
            Next
            Return sb.ToString()
        End Function

        Private Shared Sub AppendTable(ByVal sb As StringBuilder, ByVal view As DataTable)
            If view.Columns.Count = 0 Then Return
            Dim widths As Integer() = view.Columns.Cast(Of DataColumn)().Select(Function(c) Math.Min(40, Math.Max(c.ColumnName.Length, view.Rows.Cast(Of DataRow)().Select(Function(r) r(c).ToString().Length).DefaultIfEmpty(0).Max()))).ToArray()
            Dim line = Function(cells As IEnumerable(Of String)) String.Join("  ", cells.Select(Function(s, i) If(s.Length > widths(i), s.Substring(0, widths(i)), s.PadRight(widths(i))))).TrimEnd()
            sb.AppendLine(line(view.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName)))
            sb.AppendLine(line(widths.Select(Function(w) New String("-"c, w))))
            For Each r As DataRow In view.Rows
                sb.AppendLine(line(r.ItemArray.Select(Function(v) v.ToString())))
            Next
            sb.AppendLine()
        End Sub
#End Region

    End Class

    ''' <summary>A report class compiled into an assembly (typed report).</summary>
    Public Class ReportClass
        Inherits ReportDocument

        ''' <summary>
        ''' These values are only stored in this stub: setting ResourceName loads nothing, whereas a
        ''' Crystal typed report loads its embedded layout from that resource, so here the report
        ''' stays empty until Load is called.
        ''' </summary>
        Public Overridable Property ResourceName As String
        Public Overridable Property NewGenerator As Boolean
        Public Overridable Property FullResourceName As String
    End Class

    ''' <summary>One column the layout shows.</summary>
    Friend Class ReportColumn
        Friend ReadOnly Field As String
        Friend ReadOnly Header As String
        Friend ReadOnly Sum As Boolean
        Private ReadOnly _format As String

        Friend Sub New(ByVal el As XElement)
            Field = el.Attribute("Field").Value
            Header = If(el.Attribute("Header") Is Nothing, Field, el.Attribute("Header").Value)
            Sum = el.Attribute("Sum") IsNot Nothing AndAlso el.Attribute("Sum").Value = "true"
            _format = If(el.Attribute("Format") Is Nothing, Nothing, el.Attribute("Format").Value)
        End Sub

        Friend Function Text(ByVal row As DataRow) As String
            If Not row.Table.Columns.Contains(Field) OrElse row(Field) Is DBNull.Value Then Return ""
            Return Format(row(Field))
        End Function

        Friend Function Format(ByVal value As Object) As String
            If _format IsNot Nothing AndAlso TypeOf value Is IFormattable Then Return DirectCast(value, IFormattable).ToString(_format, Nothing)
            Return value.ToString()
        End Function

        Friend Function Total(ByVal rows As IEnumerable(Of DataRow)) As Decimal
            Dim result As Decimal = 0
            For Each r As DataRow In rows
                Dim d As Decimal
                If r.Table.Columns.Contains(Field) AndAlso Decimal.TryParse(r(Field).ToString(), d) Then result += d
            Next
            Return result
        End Function
    End Class

    ''' <summary>Items of a report looked up by position or by name; an unknown name throws.</summary>
    Public MustInherit Class NamedCollection(Of T As Class)
        Implements IEnumerable(Of T)

        Private ReadOnly _items As New List(Of T)

        Protected MustOverride Function ItemName(ByVal item As T) As String

        Friend Sub Add(ByVal item As T)
            _items.Add(item)
        End Sub

        Friend Function Find(ByVal name As String) As T
            If name Is Nothing Then Return Nothing
            Return _items.FirstOrDefault(Function(i) String.Equals(ItemName(i), name, StringComparison.OrdinalIgnoreCase))
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As T
            Get
                Return _items(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal name As String) As T
            Get
                Dim found As T = Find(name)
                If found Is Nothing Then Throw New ArgumentException(String.Format("Invalid index: '{0}' is not in this report.", name), "name")
                Return found
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
            Return _items.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return _items.GetEnumerator()
        End Function
    End Class

    Public Class DataDefinition
        Public ReadOnly Property ParameterFields As New ParameterFieldDefinitions()
        Public ReadOnly Property FormulaFields As New FormulaFieldDefinitions()
    End Class

    Public Class ParameterFieldDefinition
        Implements CrystalDecisions.Shared.IParameterField

        Friend Sub New(ByVal name As String, ByVal label As String, ByVal sectionName As String, ByVal objectName As String, ByVal hidden As Boolean, ByVal format As String)
            Me.Name = name
            Me.Format = format
            Me.Hidden = hidden
            Me.Label = label
            Me.SectionName = sectionName
            Me.ObjectName = objectName
        End Sub

        Public ReadOnly Property Name As String Implements CrystalDecisions.Shared.IParameterField.Name
        Friend ReadOnly Label As String
        Friend ReadOnly SectionName As String
        Friend ReadOnly ObjectName As String
        Friend ReadOnly Hidden As Boolean
        Friend ReadOnly Format As String
        ''' <summary>
        ''' Values are set only through SetParameterValue in this stub; Crystal's
        ''' ParameterFieldDefinition also offers CurrentValues and ApplyCurrentValues for that.
        ''' </summary>
        Friend CurrentValue As Object
    End Class

    Public Class ParameterFieldDefinitions
        Inherits NamedCollection(Of ParameterFieldDefinition)

        Protected Overrides Function ItemName(ByVal item As ParameterFieldDefinition) As String
            Return item.Name
        End Function
    End Class

    Public Class FormulaFieldDefinition
        Friend Sub New(ByVal name As String, ByVal text As String, ByVal header As String)
            Me.Name = name
            Me.Text = text
            Me.Header = If(header, name)
        End Sub

        Public ReadOnly Property Name As String
        Public Property Text As String
        Friend ReadOnly Header As String
    End Class

    Public Class FormulaFieldDefinitions
        Inherits NamedCollection(Of FormulaFieldDefinition)

        Protected Overrides Function ItemName(ByVal item As FormulaFieldDefinition) As String
            Return item.Name
        End Function
    End Class

    Public Class Database
        Public ReadOnly Property Tables As New Tables()
    End Class

    Public Class Table
        Friend Sub New(ByVal name As String)
            Me.Name = name
        End Sub

        Public ReadOnly Property Name As String
    End Class

    Public Class Tables
        Inherits NamedCollection(Of Table)

        Protected Overrides Function ItemName(ByVal item As Table) As String
            Return item.Name
        End Function
    End Class

    Public Class ReportDefinition
        Public ReadOnly Property Sections As New Sections()
        Public ReadOnly Property ReportObjects As New ReportObjects()
    End Class

    Public Class Section
        Friend Sub New(ByVal name As String, ByVal kind As CrystalDecisions.Shared.AreaSectionKind, ByVal text As String)
            Me.Name = name
            Me.Kind = kind
            Me.Text = text
        End Sub

        Public ReadOnly Property Name As String
        Public ReadOnly Property Kind As CrystalDecisions.Shared.AreaSectionKind
        Public ReadOnly Property SectionFormat As New SectionFormat()
        Friend ReadOnly Text As String
    End Class

    Public Class SectionFormat
        Public Property EnableSuppress As Boolean
    End Class

    Public Class Sections
        Inherits NamedCollection(Of Section)

        Protected Overrides Function ItemName(ByVal item As Section) As String
            Return item.Name
        End Function
    End Class

    Public Class ReportObject
        Friend Sub New(ByVal name As String)
            Me.Name = name
        End Sub

        Public ReadOnly Property Name As String
        Public ReadOnly Property ObjectFormat As New ObjectFormat()
    End Class

    Public Class ObjectFormat
        Public Property EnableSuppress As Boolean
    End Class

    Public Class ReportObjects
        Inherits NamedCollection(Of ReportObject)

        Protected Overrides Function ItemName(ByVal item As ReportObject) As String
            Return item.Name
        End Function
    End Class

    Public Class Subreports
        Inherits NamedCollection(Of ReportDocument)

        Protected Overrides Function ItemName(ByVal item As ReportDocument) As String
            Return item.Name
        End Function
    End Class

    Public Class PrintOptions
        Public Property PrinterName As String
    End Class

End Namespace
