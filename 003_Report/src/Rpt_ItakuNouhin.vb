' Lays out a delivery-slip report. ReportStart sets the document name, the printer from settings
' and an A4 portrait page, and NoData cancels the run when there are no records. For each fetched
' record, the recipient, header title, date and company details are filled from fields and
' settings. Detail rows alternate shading using the iCnt counter, which persists across rows. The
' footer shows settings text and masks the total on every page but the last.
Imports Common

Public Class Rpt_ItakuNouhin

    ''' <summary>行番号カウント</summary>
    Private iCnt As Integer

#Region " イベント処理 "

    ''' <summary>レポートフェッチイベント処理</summary>
    ''' <param name="sender"></param>
    ''' <param name="eArgs"></param>
    ''' <remarks></remarks>
    Private Sub Rpt_ItakuNouhin_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport.FetchEventArgs) Handles Me.FetchData

        ' Appends the 御中 honorific to the recipient name from the current record on each fetch.
        txtItakuNm.Text = Me.Fields("委託先名").Value.ToString & "　御中"
    End Sub
    ''' <summary>データなしイベント処理</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Rpt_ItakuNouhin_NoData(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.NoData
        ' Cancelling stops the run when the data source yields no records, so no empty slip is
        ' produced.
        Me.Cancel()
    End Sub
    ''' <summary>レポート開始イベント処理</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Rpt_ItakuNouhin_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart

        Me.Document.Name = "委託納品書"
        Me.Document.Printer.PrinterName = SettingsMain.Setting.ReportPrinterName

        Me.PageSettings.PaperKind = Printing.PaperKind.A4
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Portrait
        ' Margins are given in inches, so each 1 cm value goes through CmToInch.
        Me.PageSettings.Margins.Top = CmToInch(1.0F)
        Me.PageSettings.Margins.Bottom = CmToInch(1.0F)
        Me.PageSettings.Margins.Left = CmToInch(1.0F)
        Me.PageSettings.Margins.Right = CmToInch(1.0F)
    End Sub
    ''' <summary>ヘッダー部</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PageHeader_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageHeader.Format

        Dim strBikou2 As String = Convert.ToString(Me.Fields("備考2").Value)
        ' If 備考2 holds "A", the title becomes "<setting title> (A)". Null or empty leaves the bare
        ' setting title, because Convert.ToString turns Nothing into an empty string.
        txtTitle.Text = SettingsMain.Setting.ItakuNouhinSyoTitle & If(String.IsNullOrEmpty(strBikou2) = True, "", " (" & strBikou2 & ")")

        txtCompany.Text = HbInfo.CompanyName
        txtAddress1.Text = HbInfo.CompanyAddress1
        txtAddress2.Text = HbInfo.CompanyAddress2
        txtTel.Text = "TEL:" & HbInfo.CompanyTel
        txtFax.Text = "FAX:" & HbInfo.CompanyFax

        Dim dtmDen As DateTime
        ' When 伝票日付 does not parse as a date, txtDateNow keeps its previous text.
        If DateTime.TryParse(Convert.ToString(Fields("伝票日付").Value), dtmDen) = True Then
            txtDateNow.Text = dtmDen.ToString("yyyy年MM月dd日")
        End If

        txtHeaderMemo1.Text = SettingsMain.Setting.ItakuHeaderMemo1
        txtHeaderMemo2.Text = SettingsMain.Setting.ItakuHeaderMemo2
    End Sub
    ''' <summary>商品</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format

        '　明細の行色付
        If iCnt Mod 2 = 0 Then
            '　背景色設定
            Me.Detail.BackColor = Color.FromArgb(192, 192, 255)
        Else
            ' iCnt starts at 0, so rows 0, 2, 4… are shaded light blue and the others are
            ' transparent. Nothing here resets the counter, so the pattern continues across pages.
            Me.Detail.BackColor = Color.Transparent
        End If
        iCnt = iCnt + 1
    End Sub

    ''' <summary>フッター部</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PageFooter_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageFooter.Format
        txtFooterMemo1.Text = SettingsMain.Setting.ItakuFooterMemo1
    End Sub
    ''' <summary>フッター部</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PageFooter_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageFooter.BeforePrint
        Dim iCurPage As Integer = Convert.ToInt32(rInfoCurrentPage.Text)
        Dim iTotalPage As Integer = Convert.ToInt32(rInfoTotalPage.Text)
        ' With 3 pages, pages 1 and 2 show the masked placeholder and only page 3 keeps the real
        ' total.
        If iCurPage <> iTotalPage Then
            txtKingakuKei.Text = "\***,***,***"
        End If
    End Sub

#End Region

End Class
