Imports Common
Imports Report
Imports System.Drawing
Imports DataDynamics.ActiveReports

''' <summary>
''' The reports of 003 run through RptPrint as the program hands them a table: the preview opens on the
''' pages the run drew (it is closed as soon as it shows), and the pages carry the rows' values.
''' </summary>
Public Class ReportTests

    ''' <summary>Prints with preview; the preview window is closed once it is open. Returns RptPrint.Print's result.</summary>
    Private Shared Function PrintPreview(ByVal rp As RptPrint) As Boolean
        Dim result As Boolean
        ' Print runs inside PreviewPages, and the lambda captures its result; a non-Nothing return
        ' is taken to mean that a preview window appeared.
        Dim shown As Boolean = LocalSlipTests.PreviewPages(Sub() result = rp.Print()) IsNot Nothing
        ' A successful print must show a preview and a failed one none, so the two must agree.
        Assert.Equal(result, shown)
        Return result
    End Function

    ''' <summary>The texts drawn on each page of the report's last run.</summary>
    Private Shared Function PageTexts(ByVal rp As RptPrint) As List(Of List(Of String))
        ' One list of drawn strings per page, in page order, taken from the document of the last
        ' Print call.
        Return rp.PrintObj.Document.Pages.Select(Function(p) p.Texts).ToList()
    End Function

    <Fact>
    Public Sub ConsignmentSlipShowsItsRowsAndTotal()
        SettingsMain.Setting().ItakuNouhinSyoTitle = "委託納品書"
        SettingsMain.Setting().ItakuFooterMemo1 = "早めの返却でお願いします"
        HbInfo.CompanyName = "見本商事"
        Dim table As New DataTable()
        ' Every column is text except 単価, which is Decimal so the slip can sum it.
        For Each c As String In {"委託先名", "伝票番号", "伝票日付", "備考1", "備考2", "備考", "行", "商品コード", "商品名", "工房名", "サイズ1", "サイズ2"}
            table.Columns.Add(c)
        Next
        table.Columns.Add("単価", GetType(Decimal))
        ' Both rows carry the same slip number and customer, so they form one slip on one page.
        table.Rows.Add("山田商店", "1001", "2026/12/01", "至急", "A1", "", 1, "S-001", "茶碗", "青工房", "10", "20", 1200D)
        table.Rows.Add("山田商店", "1001", "2026/12/01", "至急", "A1", "", 2, "S-002", "湯呑", "青工房", "8", "9", 800D)

        Dim rp As New RptPrint(RptPrint.PrintInfo.ItakuNouhin, True) With {.DataTableSource = table}
        Assert.True(PrintPreview(rp))

        Dim pages As List(Of List(Of String)) = PageTexts(rp)
        Assert.Single(pages)
        Dim texts As List(Of String) = pages(0)
        ' The customer name is followed by a full-width space and 御中.
        Assert.Contains("山田商店　御中", texts)
        ' The title setting is combined with the row's 備考2 value in parentheses.
        Assert.Contains("委託納品書 (A1)", texts)
        ' The slash-separated date is redrawn in year, month and day form.
        Assert.Contains("2026年12月01日", texts)
        Assert.Contains("見本商事", texts)
        Assert.Contains("至急", texts)
        Assert.Contains("S-001", texts)
        Assert.Contains("湯呑", texts)
        Assert.Contains("早めの返却でお願いします", texts)
        ' 1200 + 800 = 2000, the sum of 単価 over both rows, drawn without a thousands separator.
        Assert.Contains("2000", texts)
        Assert.Contains("1 / 1", texts)
    End Sub

    <Fact>
    Public Sub SalesListRunsOverPagesAndTotalsOnTheLastOnly()
        SettingsHb.Setting().HbSyoLimitKomoku("商品名１") = "商品名"
        Dim table As New DataTable()
        For Each c As String In {"日付", "伝票番号", "得意先名", "担当者名", "商品コード", "商品名"}
            table.Columns.Add(c)
        Next
        table.Columns.Add("数量", GetType(Integer))
        table.Columns.Add("単価", GetType(Decimal))
        table.Columns.Add("金額", GetType(Decimal))
        ' Sixty rows, each with quantity 2 and amount 300, so the full sums are 60 × 2 = 120 and
        ' 60 × 300 = 18,000, as checked on the last page.
        For i As Integer = 1 To 60
            table.Rows.Add("2026/12/14", CStr(i), "得意先" & i, "担当", "C" & i.ToString("000"), "品物" & i, 2, 150D, 300D)
        Next

        Dim rp As New RptPrint(RptPrint.PrintInfo.HtUriage, True) With {.DataTableSource = table}
        Assert.True(PrintPreview(rp))

        Dim pages As List(Of List(Of String)) = PageTexts(rp)
        Assert.True(pages.Count > 1)
        For i As Integer = 1 To 60
            ' Each product name appears on exactly one page, so no row is lost or repeated across
            ' a page break.
            Assert.Single(pages, Function(p) p.Contains("品物" & i))
        Next
        ' totals are masked on every page but the last, which has the whole sums
        For n As Integer = 0 To pages.Count - 2
            ' Every page before the last carries exactly two masked total fields.
            Assert.Equal(2, pages(n).Where(Function(s) s = "********").Count())
        Next
        Assert.Contains("18,000", pages.Last())
        Assert.Contains("120", pages.Last())
        ' The page footer reads "Page n of n" on the last page.
        Assert.Contains("Page " & pages.Count & " of " & pages.Count, pages.Last())
    End Sub

    ''' <summary>
    ''' The lists whose layout comes from their .resx: over rows with a value in each field they bind,
    ''' every text control shown has a size, stays on the page and overlaps no other one.
    ''' </summary>
    <Fact>
    Public Sub ListLayoutsKeepTheirTextsApart()
        SettingsHb.Setting().HbSyoLimitKomoku("商品名１") = "商品名"
        For Each info As RptPrint.PrintInfo In {RptPrint.PrintInfo.HtUriage, RptPrint.PrintInfo.HtShiire, RptPrint.PrintInfo.HtFurikae,
                                                RptPrint.PrintInfo.HtTana, RptPrint.PrintInfo.HtItaku, RptPrint.PrintInfo.ItakuNouhinList,
                                                RptPrint.PrintInfo.ItakuMeiList, RptPrint.PrintInfo.TanaNoList}
            ' The report is built before it has data, so its sections can be read to learn which
            ' fields they bind.
            Dim rp As New RptPrint(info, True)
            Dim table As New DataTable()
            ' Columns are gathered from every control's DataField and from each group header's
            ' DataField. Blank names and "=" expressions are skipped. The Contains check matters
            ' because adding an existing column name throws.
            For Each s As Section In rp.PrintObj.Sections
                Dim fields As IEnumerable(Of String) = s.Controls.Cast(Of ARControl)().Select(Function(c) c.DataField)
                If TypeOf s Is GroupHeader Then fields = fields.Concat({DirectCast(s, GroupHeader).DataField})
                For Each f As String In fields
                    If f <> "" AndAlso Not f.StartsWith("=") AndAlso Not table.Columns.Contains(f) Then table.Columns.Add(f)
                Next
            Next
            ' Two rows give every bound column the value "1" in the first row and "2" in the
            ' second, so each field has a value and the rows differ in all of them, group keys
            ' included.
            For n As Integer = 1 To 2
                table.Rows.Add(Enumerable.Repeat(CObj(CStr(n)), table.Columns.Count).ToArray())
            Next
            rp.DataTableSource = table
            Assert.True(PrintPreview(rp))

            ' Assert.Single also requires that each of these layouts fits both rows on one page.
            Dim page As DataDynamics.ActiveReports.Document.Page = Assert.Single(rp.PrintObj.Document.Pages)
            Dim boxes As New Dictionary(Of String, RectangleF)
            ' Control positions are relative to their section, so the placement's X and Y are
            ' added to get page coordinates.
            For Each pl As Placement In page.Placements
                For i As Integer = 0 To pl.Section.Controls.Count - 1
                    Dim c As ARControl = pl.Section.Controls(i)
                    ' Visibles is indexed like Controls, so hidden controls and non-text controls
                    ' are skipped.
                    If Not pl.Visibles(i) OrElse Not TypeOf c Is TextControl Then Continue For
                    Dim r As New RectangleF(pl.X + c.Left, pl.Y + c.Top, c.Width, c.Height)
                    ' The key includes the section's Y, so repeated sections, one per row, get
                    ' distinct keys; Dictionary.Add would throw on a duplicate key.
                    Dim where As String = info.ToString() & " " & pl.Section.Name & "(" & pl.Y & ")." & c.Name
                    Assert.True(r.Width > 0 AndAlso r.Height > 0, where & " has no size")
                    Assert.True(r.Right <= page.Width AndAlso r.Bottom <= page.Height, where & " runs off the page")
                    ' Each new box is checked against every box placed before it, so each pair is
                    ' compared once.
                    For Each other As KeyValuePair(Of String, RectangleF) In boxes
                        Dim both As RectangleF = RectangleF.Intersect(r, other.Value)
                        ' The 0.001 tolerance lets boxes that only touch at an edge pass despite
                        ' rounding.
                        Assert.False(both.Width > 0.001 AndAlso both.Height > 0.001, where & " overlaps " & other.Key)
                    Next
                    boxes.Add(where, r)
                Next
            Next
        Next
    End Sub

    <Fact>
    Public Sub LabelSheetLeavesPlaceholderRowsBlank()
        HbInfo.CompanyName = "見本商事"
        HbInfo.CompanyTel = "03-0000-0000"
        ' LabelAutoSizing is set to 0 before printing.
        SettingsMain.Setting().LabelAutoSizing = 0
        Dim table As New DataTable()
        table.Columns.Add("コード")
        table.Columns.Add("名称1")
        table.Columns.Add("単価", GetType(Decimal))
        ' The -99999 row is a placeholder: the sheet must leave its label blank instead of
        ' printing its code.
        table.Rows.Add("-99999", "", DBNull.Value)
        table.Rows.Add("4900000000011", "白いカップ", 500D)
        table.Rows.Add("4900000000028", "黒いカップ", DBNull.Value)

        Dim rp As New RptPrint(RptPrint.PrintInfo.BarcodeLabel3, True) With {.DataTableSource = table}
        Assert.True(PrintPreview(rp))

        Dim texts As List(Of String) = Assert.Single(PageTexts(rp))
        Assert.DoesNotContain("-99999", texts)
        Assert.Contains("4900000000011", texts)
        Assert.Contains("白いカップ", texts)
        ' The expected price uses the same currency format, so the check holds under whatever
        ' culture the test runs in.
        Assert.Contains(String.Format("{0:C}", 500D), texts)
        Assert.Contains("黒いカップ", texts)
        ' The company name is drawn once for each real label, two here, and not on the placeholder
        ' label.
        Assert.Equal(2, texts.Where(Function(s) s = "見本商事").Count())
    End Sub

    <Fact>
    Public Sub EmptyTablePrintsNothing()
        Dim table As New DataTable()
        table.Columns.Add("コード")
        table.Columns.Add("名称1")
        table.Columns.Add("単価", GetType(Decimal))
        Dim rp As New RptPrint(RptPrint.PrintInfo.BarcodeLabel3, True) With {.DataTableSource = table}
        ' With no rows Print returns False, and PrintPreview's equality check then also requires
        ' that no preview appeared.
        Assert.False(PrintPreview(rp))
    End Sub

End Class
