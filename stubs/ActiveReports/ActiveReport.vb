' Stand-in for the ActiveReports report class (DataDynamics.ActiveReports.ActiveReport, with Fields,
' PageSettings and DataSources.OleDBDataSource). Run goes over the rows of the DataSource (a DataTable
' or DataView): it raises ReportStart, DataInitialize, NoData or FetchData for each row, lays out the
' page header, group headers, detail rows (in columns where asked), group footers and page footer with
' their Format events, bound DataField values and summaries, then draws each page, raising BeforePrint
' once page numbers and totals are known. Sections keep their designed height (no growing), and a
' detail row that does not fit starts a new page. Only the members the project calls.
Imports System.ComponentModel
Imports System.Text.RegularExpressions

<Assembly: Runtime.CompilerServices.InternalsVisibleTo("LorroVia.Tests")>

Namespace DataDynamics.ActiveReports

    Public Class Margins
        Public Property Top As Single
        Public Property Bottom As Single
        Public Property Left As Single
        Public Property Right As Single
    End Class

    Public Class PageSettings
        Public ReadOnly Property Margins As New Margins
        ''' <summary>A4 gives its own size; any other kind (Custom) uses PaperWidth and PaperHeight.</summary>
        Public Property PaperKind As Printing.PaperKind = Printing.PaperKind.Custom
        Public Property PaperWidth As Single = 8.5F
        Public Property PaperHeight As Single = 11
        Public Property PaperName As String
        Public Property DefaultPaperSize As Boolean = True
        Public Property Orientation As Global.DataDynamics.ActiveReports.Document.PageOrientation

        ''' <summary>Width and height of the page in inches, turned for Landscape.</summary>
        Friend Function PageSize() As SizeF
            ' Any PaperKind other than A4, Letter and Legal included, takes PaperWidth and
            ' PaperHeight in this stub, so a report left at the defaults comes out 8.5 by 11
            ' inches whatever kind it names. ActiveReports gives each standard paper kind its own
            ' size.
            Dim s As SizeF = If(PaperKind = Printing.PaperKind.A4, New SizeF(8.267716F, 11.69291F), New SizeF(PaperWidth, PaperHeight))
            If Orientation = Global.DataDynamics.ActiveReports.Document.PageOrientation.Landscape AndAlso s.Width < s.Height Then
                s = New SizeF(s.Height, s.Width)
            End If
            Return s
        End Function
    End Class

    Public Class Field
        Public ReadOnly Property Name As String
        Public Property Value As Object

        Friend Sub New(ByVal name As String)
            Me.Name = name
        End Sub
    End Class

    ''' <summary>The fields of the current row: the DataSource's columns, then those added in DataInitialize.</summary>
    Public Class FieldCollection
        Private ReadOnly _fields As New List(Of Field)

        Default Public ReadOnly Property Item(ByVal name As String) As Field
            Get
                Return _fields.Find(Function(f) String.Equals(f.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Field
            Get
                Return _fields(index)
            End Get
        End Property

        Public Sub Add(ByVal name As String)
            _fields.Add(New Field(name))
        End Sub

        Friend Sub Clear()
            _fields.Clear()
        End Sub

        Friend Function Values() As Object()
            Return _fields.Select(Function(f) f.Value).ToArray()
        End Function

        Friend Sub SetValues(ByVal values As Object())
            For i As Integer = 0 To Math.Min(values.Length, _fields.Count) - 1
                _fields(i).Value = values(i)
            Next
        End Sub
    End Class

    ''' <summary>A running sum or distinct count of one summary TextBox.</summary>
    Friend Class SummaryAcc
        Private ReadOnly _func As SummaryFunc
        Private _sum As Decimal
        Private ReadOnly _seen As New HashSet(Of String)

        Sub New(ByVal func As SummaryFunc)
            _func = func
        End Sub

        Sub Add(ByVal v As Object)
            If v Is Nothing OrElse v Is DBNull.Value Then Return
            If _func = SummaryFunc.DCount Then
                _seen.Add(Convert.ToString(v))
            ElseIf IsNumeric(v) Then
                _sum += Convert.ToDecimal(v)
            End If
        End Sub

        ReadOnly Property Value As Object
            Get
                If _func = SummaryFunc.DCount Then Return _seen.Count
                Return _sum
            End Get
        End Property
    End Class

    ''' <summary>One section laid out on a page, with the state of its controls at that moment.</summary>
    Friend Class Placement
        Public Section As Section
        Public X, Y, Width As Single
        Public BackColor As Color
        Public Texts As String()
        Public Fonts As Font()
        Public Visibles As Boolean()
        Public FieldValues As Object()
        ''' <summary>Per summary TextBox: a value, a SummaryAcc still counting, or PageCountMark.</summary>
        Public Summaries As New Dictionary(Of TextBox, Object)
    End Class

    Public Class ActiveReport
        Inherits Component
        Implements ISupportInitialize

        Public Class FetchEventArgs
            Inherits EventArgs
        End Class

        Public Delegate Sub FetchEventHandler(ByVal sender As Object, ByVal eArgs As FetchEventArgs)

        Public Event ReportStart As EventHandler
        Public Event DataInitialize As EventHandler
        Public Event FetchData As FetchEventHandler
        Public Event NoData As EventHandler
        Public Event ReportEnd As EventHandler

        Public ReadOnly Property Sections As SectionCollection
        Public ReadOnly Property PageSettings As New PageSettings
        Public ReadOnly Property StyleSheet As New StyleSheet
        Public ReadOnly Property Fields As New FieldCollection
        Public ReadOnly Property Document As New Global.DataDynamics.ActiveReports.Document.Document("")
        Public Property PrintWidth As Single
        Public Property MasterReport As Boolean
        Public Property DataSource As Object
        Public Property UserData As Object

        ''' <summary>The page last drawn by Run; Nothing when the run gave no page.</summary>
        Public ReadOnly Property CurrentPage As Global.DataDynamics.ActiveReports.Document.Page

        ''' <summary>Page number and count that the ReportInfo controls show while a page is drawn.</summary>
        Friend PageNumber, PageCount As Integer

        Private Shared ReadOnly PageCountMark As New Object
        Private _canceled As Boolean
        ' layout state
        Private _pages As List(Of Global.DataDynamics.ActiveReports.Document.Page)
        Private _page As Global.DataDynamics.ActiveReports.Document.Page
        Private _y, _bottom As Single
        Private _column As Integer
        Private _accs As Dictionary(Of TextBox, SummaryAcc)

        Public Sub New()
            Sections = New SectionCollection(Me)
        End Sub

        Public Shared Function CmToInch(ByVal cm As Single) As Single
            Return cm / 2.54F
        End Function

        ''' <summary>Stops the run; a cancelled run leaves no pages.</summary>
        Public Sub Cancel()
            _canceled = True
        End Sub

        ''' <summary>Runs the report over DataSource into Document. The stand-in always runs to the end before returning.</summary>
        Public Sub Run(Optional ByVal syncDocument As Boolean = True)
            _canceled = False
            _CurrentPage = Nothing
            Document.Pages.Clear()
            Fields.Clear()
            RaiseEvent ReportStart(Me, EventArgs.Empty)
            If _canceled Then Return

            Dim rows As List(Of DataRow) = ReadSource()
            RaiseEvent DataInitialize(Me, EventArgs.Empty)
            If rows.Count = 0 Then
                RaiseEvent NoData(Me, EventArgs.Empty)
                Return
            End If
            If Not Layout(rows) Then Return
            Document.Pages.AddRange(_pages)
            Render()
            RaiseEvent ReportEnd(Me, EventArgs.Empty)
        End Sub

        ''' <summary>The rows of the DataSource; its columns become the fields.</summary>
        Private Function ReadSource() As List(Of DataRow)
            Dim rows As New List(Of DataRow)
            Dim table As DataTable
            If TypeOf DataSource Is DataTable Then
                table = DirectCast(DataSource, DataTable)
                rows.AddRange(table.Rows.Cast(Of DataRow)().Where(Function(r) r.RowState <> DataRowState.Deleted))
            ElseIf TypeOf DataSource Is DataView Then
                table = DirectCast(DataSource, DataView).Table
                rows.AddRange(DirectCast(DataSource, DataView).Cast(Of DataRowView)().Select(Function(v) v.Row))
            Else
                ' ActiveReports also runs over other sources, such as a data reader, a DataSet
                ' with a DataMember, or an OleDBDataSource that it queries itself. This stub reads
                ' only a DataTable or a DataView and throws NotSupportedException for anything
                ' else, Nothing included.
                Throw New NotSupportedException("The report stand-in runs over a DataTable or DataView only.")
            End If
            For Each c As DataColumn In table.Columns
                Fields.Add(c.ColumnName)
            Next
            Return rows
        End Function

        ''' <summary>The value of a DataField: a field, "=System.DateTime.Now" or "=a op b" of fields and numbers.</summary>
        Private Function Eval(ByVal dataField As String, ByRef found As Boolean) As Object
            found = True
            If Not dataField.StartsWith("=") Then
                Dim f As Field = Fields(dataField)
                found = f IsNot Nothing
                Return If(found, f.Value, Nothing)
            End If
            Dim expr As String = dataField.Substring(1).Trim()
            If expr = "System.DateTime.Now" Then Return DateTime.Now
            Dim m As Match = Regex.Match(expr, "^(\w+)\s*([-+*/])\s*(\w+)$")
            ' ActiveReports evaluates a fuller expression language in a DataField. This stub knows
            ' only a bare field name, "=System.DateTime.Now" and one operator between two words
            ' that are field names or numbers, so an expression such as "=(a + b) * 2" throws
            ' here.
            If Not m.Success Then Throw New NotSupportedException("Expression not supported by the report stand-in: " & dataField)
            Dim a As Decimal = Operand(m.Groups(1).Value), b As Decimal = Operand(m.Groups(3).Value)
            Select Case m.Groups(2).Value
                Case "+" : Return a + b
                Case "-" : Return a - b
                Case "*" : Return a * b
                Case Else
                    ' Whole numbers divide as whole numbers, so "=Counter/49" steps once every 49 rows.
                    If a = Decimal.Truncate(a) AndAlso b = Decimal.Truncate(b) Then Return Decimal.Truncate(a / b)
                    Return a / b
            End Select
        End Function

        Private Function Operand(ByVal s As String) As Decimal
            Dim d As Decimal
            If Decimal.TryParse(s, Globalization.NumberStyles.Number, Globalization.CultureInfo.InvariantCulture, d) Then Return d
            Dim f As Field = Fields(s)
            Return If(f Is Nothing OrElse f.Value Is Nothing OrElse f.Value Is DBNull.Value, 0D, Convert.ToDecimal(f.Value))
        End Function

        Private Shared Function FormatValue(ByVal v As Object, ByVal format As String) As String
            If v Is Nothing OrElse v Is DBNull.Value Then Return ""
            If Not String.IsNullOrEmpty(format) AndAlso TypeOf v Is IFormattable Then Return DirectCast(v, IFormattable).ToString(format, Nothing)
            Return v.ToString()
        End Function

#Region "Layout"

        Private Function SectionOf(Of T As Section)() As T
            Return Sections.OfType(Of T)().FirstOrDefault()
        End Function

        ''' <summary>The group header that a GroupHeader or GroupFooter belongs to (footers pair with headers from the inside out).</summary>
        Private Function GroupOf(ByVal s As Section) As GroupHeader
            If TypeOf s Is GroupHeader Then Return DirectCast(s, GroupHeader)
            If Not TypeOf s Is GroupFooter Then Return Nothing
            Dim headers As List(Of GroupHeader) = Sections.OfType(Of GroupHeader)().ToList()
            Dim footers As List(Of GroupFooter) = Sections.OfType(Of GroupFooter)().Reverse().ToList()
            Dim i As Integer = footers.IndexOf(DirectCast(s, GroupFooter))
            Return If(i < headers.Count, headers(i), Nothing)
        End Function

        Private Function FooterOf(ByVal header As GroupHeader) As GroupFooter
            Dim i As Integer = Sections.OfType(Of GroupHeader)().ToList().IndexOf(header)
            Dim footers As List(Of GroupFooter) = Sections.OfType(Of GroupFooter)().Reverse().ToList()
            Return If(i < footers.Count, footers(i), Nothing)
        End Function

        ''' <summary>The group whose start resets a summary: SummaryGroup, else the group of the control's own section.</summary>
        Private Function ResetGroupOf(ByVal t As TextBox) As GroupHeader
            If t.SummaryRunning = SummaryRunning.All Then Return Nothing
            If t.SummaryGroup <> "" Then Return Sections.OfType(Of GroupHeader)().FirstOrDefault(Function(h) h.Name = t.SummaryGroup)
            Return GroupOf(t.Section)
        End Function

        Private Function SummaryBoxes() As IEnumerable(Of TextBox)
            Return Sections.SelectMany(Function(s) s.Controls.OfType(Of TextBox)()).Where(Function(t) t.SummaryType <> SummaryType.None)
        End Function

        Private Function Layout(ByVal rows As List(Of DataRow)) As Boolean
            Dim headers As List(Of GroupHeader) = Sections.OfType(Of GroupHeader)().ToList()
            Dim detail As Detail = SectionOf(Of Detail)()
            _pages = New List(Of Global.DataDynamics.ActiveReports.Document.Page)
            _page = Nothing
            _accs = SummaryBoxes().ToDictionary(Function(t) t, Function(t) New SummaryAcc(t.SummaryFunc))
            Dim keys(headers.Count - 1) As String

            For r As Integer = 0 To rows.Count - 1
                For i As Integer = 0 To rows(r).Table.Columns.Count - 1
                    Fields(i).Value = rows(r)(i)
                Next
                RaiseEvent FetchData(Me, New FetchEventArgs())
                If _canceled Then Return False

                ' the outermost group whose value changed, or headers.Count when none did
                Dim level As Integer = headers.Count
                For i As Integer = headers.Count - 1 To 0 Step -1
                    Dim found As Boolean
                    Dim key As String = If(headers(i).DataField = "", "", Convert.ToString(Eval(headers(i).DataField, found)))
                    If r = 0 OrElse key <> keys(i) Then level = i
                    keys(i) = key
                Next
                If r > 0 Then CloseGroups(headers, level)
                If _page Is Nothing Then NewPage()
                For i As Integer = level To headers.Count - 1
                    For Each t As TextBox In _accs.Keys.ToList()
                        If ResetGroupOf(t) Is headers(i) Then _accs(t) = New SummaryAcc(t.SummaryFunc)
                    Next
                    Place(headers(i))
                Next
                If detail IsNot Nothing Then
                    Place(detail)
                    For Each t As TextBox In _accs.Keys
                        Dim found As Boolean
                        Dim v As Object = Eval(t.DataField, found)
                        If found Then _accs(t).Add(v)
                    Next
                End If
                If _canceled Then Return False
            Next
            CloseGroups(headers, 0)
            EndPage()
            Return Not _canceled
        End Function

        Private Sub CloseGroups(ByVal headers As List(Of GroupHeader), ByVal level As Integer)
            For i As Integer = headers.Count - 1 To level Step -1
                Dim footer As GroupFooter = FooterOf(headers(i))
                If footer IsNot Nothing Then Place(footer)
            Next
        End Sub

        Private Sub NewPage()
            Dim size As SizeF = PageSettings.PageSize()
            _page = New Global.DataDynamics.ActiveReports.Document.Page(size.Width, size.Height)
            _pages.Add(_page)
            _y = PageSettings.Margins.Top
            _column = 0
            Dim footer As PageFooter = SectionOf(Of PageFooter)()
            _bottom = size.Height - PageSettings.Margins.Bottom - If(footer Is Nothing OrElse Not footer.Visible, 0, footer.Height)
            For Each t As TextBox In _accs.Keys.ToList()
                If t.SummaryType = SummaryType.PageTotal Then _accs(t) = New SummaryAcc(t.SummaryFunc)
            Next
            Dim header As PageHeader = SectionOf(Of PageHeader)()
            If header IsNot Nothing Then Place(header)
        End Sub

        Private Sub EndPage()
            Dim footer As PageFooter = SectionOf(Of PageFooter)()
            If footer IsNot Nothing Then
                _column = 0
                _y = _bottom
                Place(footer)
            End If
        End Sub

        ''' <summary>Binds, formats and places one section, starting a new page when it does not fit.</summary>
        Private Sub Place(ByVal s As Section)
            For Each c As ARControl In s.Controls
                If c.DataField = "" OrElse (TypeOf c Is TextBox AndAlso DirectCast(c, TextBox).SummaryType <> SummaryType.None) Then Continue For
                Dim found As Boolean
                Dim v As Object = Eval(c.DataField, found)
                If found Then c.TextValue = FormatValue(v, If(TypeOf c Is TextBox, DirectCast(c, TextBox).OutputFormat, Nothing))
            Next
            s.OnFormat()
            If Not s.Visible Then Return

            Dim x As Single = PageSettings.Margins.Left
            Dim width As Single = PrintWidth
            Dim columns As Integer = If(TypeOf s Is Detail, Math.Max(1, DirectCast(s, Detail).ColumnCount), 1)
            If columns = 1 AndAlso _column > 0 Then
                ' a partly filled row of detail columns ends
                _column = 0
                _y += SectionOf(Of Detail)().Height
            End If
            Dim paged As Boolean = TypeOf s Is PageHeader OrElse TypeOf s Is PageFooter
            If Not paged AndAlso _column = 0 AndAlso _y + s.Height > _bottom AndAlso _page.Placements.Any(Function(p) Not TypeOf p.Section Is PageHeader) Then
                EndPage()
                NewPage()
            End If
            If columns > 1 Then
                width = PrintWidth / columns
                x += _column * width
            End If

            Dim pl As New Placement With {.Section = s, .X = x, .Y = _y, .Width = width, .BackColor = s.BackColor,
                                          .Texts = s.Controls.Select(Function(c) c.TextValue).ToArray(),
                                          .Fonts = s.Controls.Select(Function(c) c.FontValue).ToArray(),
                                          .Visibles = s.Controls.Select(Function(c) c.Visible).ToArray(),
                                          .FieldValues = Fields.Values()}
            For Each t As TextBox In s.Controls.OfType(Of TextBox)().Where(Function(b) b.SummaryType <> SummaryType.None)
                If t.SummaryType = SummaryType.PageCount Then
                    pl.Summaries(t) = PageCountMark
                ElseIf t.SummaryType = SummaryType.SubTotal AndAlso t.SummaryRunning <> SummaryRunning.None Then
                    pl.Summaries(t) = _accs(t).Value   ' running: the value so far
                Else
                    pl.Summaries(t) = _accs(t)         ' the group's or page's total, known once it ends
                End If
            Next
            _page.Placements.Add(pl)

            If columns > 1 Then
                _column += 1
                If _column < columns Then Return
                _column = 0
            End If
            _y += s.Height
        End Sub

#End Region

#Region "Drawing"

        ''' <summary>Draws every page: each placed section gets back its state, its summaries and page numbers, then BeforePrint, then is drawn.</summary>
        Private Sub Render()
            PageCount = _pages.Count
            For n As Integer = 0 To _pages.Count - 1
                Dim page As Global.DataDynamics.ActiveReports.Document.Page = _pages(n)
                _CurrentPage = page
                PageNumber = n + 1
                DrawCrossSections(page, True)
                For Each pl As Placement In page.Placements
                    Dim s As Section = pl.Section
                    For i As Integer = 0 To s.Controls.Count - 1
                        s.Controls(i).TextValue = pl.Texts(i)
                        s.Controls(i).FontValue = pl.Fonts(i)
                        s.Controls(i).Visible = pl.Visibles(i)
                    Next
                    s.BackColor = pl.BackColor
                    Fields.SetValues(pl.FieldValues)
                    For Each kv As KeyValuePair(Of TextBox, Object) In pl.Summaries
                        Dim v As Object = kv.Value
                        If v Is PageCountMark Then v = PageCount
                        If TypeOf v Is SummaryAcc Then v = DirectCast(v, SummaryAcc).Value
                        kv.Key.TextValue = FormatValue(v, kv.Key.OutputFormat)
                    Next
                    s.OnBeforePrint()
                    If s.BackColor.A > 0 Then page.FillRect(New RectangleF(pl.X, pl.Y, pl.Width, s.Height), s.BackColor)
                    For Each c As ARControl In s.Controls
                        If c.Visible Then c.Draw(page, pl.X, pl.Y)
                    Next
                Next
                DrawCrossSections(page, False)
            Next
        End Sub

        ''' <summary>
        ''' Cross-section boxes and lines run from their header down to the matching footer on the same page
        ''' (the page footer for a page header), or else to the bottom of the page's body. Box fills go
        ''' under the sections, lines and box outlines over them.
        ''' </summary>
        Private Sub DrawCrossSections(ByVal page As Global.DataDynamics.ActiveReports.Document.Page, ByVal fills As Boolean)
            For Each pl As Placement In page.Placements
                Dim endSection As Section = If(TypeOf pl.Section Is PageHeader, SectionOf(Of PageFooter)(),
                                               If(TypeOf pl.Section Is GroupHeader, FooterOf(DirectCast(pl.Section, GroupHeader)), Nothing))
                Dim endPl As Placement = page.Placements.FirstOrDefault(Function(p) p.Section Is endSection AndAlso p.Y >= pl.Y AndAlso p IsNot pl)
                For i As Integer = 0 To pl.Section.Controls.Count - 1
                    Dim c As ARControl = pl.Section.Controls(i)
                    If Not pl.Visibles(i) Then Continue For
                    Dim top As Single = pl.Y + c.Top
                    If TypeOf c Is CrossSectionBox Then
                        Dim box As CrossSectionBox = DirectCast(c, CrossSectionBox)
                        Dim bottom As Single = If(endPl Is Nothing, _bottom, endPl.Y + box.Bottom)
                        Dim r As New RectangleF(pl.X + box.Left, top, box.Right - box.Left, bottom - top)
                        If fills AndAlso box.BackColor.A > 0 Then page.FillRect(r, box.BackColor)
                        If Not fills Then page.DrawRect(r, box.LineWeight, Color.Black)
                    ElseIf TypeOf c Is CrossSectionLine AndAlso Not fills Then
                        Dim line As CrossSectionLine = DirectCast(c, CrossSectionLine)
                        Dim bottom As Single = If(endPl Is Nothing, _bottom, endPl.Y + line.Bottom)
                        page.DrawLine(pl.X + line.Left, top, pl.X + line.Left, bottom, line.LineWeight, Color.Black)
                    End If
                Next
            Next
        End Sub

#End Region

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

End Namespace

Namespace DataDynamics.ActiveReports.DataSources

    ''' <summary>The designer's OLE DB source; reports are run over the DataTable set in its place.</summary>
    Public Class OleDBDataSource
        ''' <summary>
        ''' Setting ConnectionString and SQL loads no rows in this stub, and Run throws when this
        ''' type is the DataSource. ActiveReports opens the connection and runs the query itself
        ''' when the report runs.
        ''' </summary>
        Public Property ConnectionString As String
        Public Property SQL As String
    End Class

End Namespace
