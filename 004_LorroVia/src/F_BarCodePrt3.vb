Public Class F_BarCodePrt3

#Region " 変数宣言 "

    ''' <summary>
    ''' Index i of this array is print position i + 1, so the order in the constructor must match
    ''' the label Tags.
    ''' </summary>
    Private lblStart() As Label         '印字位置のラベル一覧

    ''' <summary>
    ''' Zero-based and 0 by default, which selects the first position; it drives both the blinking
    ''' highlight and the number of blank labels printed.
    ''' </summary>
    Private lblindex As Integer         '選択された位置

#End Region

    Public Sub New()
        ' この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        lblStart = New Label() {lblPrintStart1, lblPrintStart2, lblPrintStart3, _
                             lblPrintStart4, lblPrintStart5, lblPrintStart6, _
                             lblPrintStart7, lblPrintStart8, lblPrintStart9, _
                             lblPrintStart10, lblPrintStart11, lblPrintStart12, _
                             lblPrintStart13, lblPrintStart14, lblPrintStart15, _
                             lblPrintStart16, lblPrintStart17, lblPrintStart18, _
                             lblPrintStart19, lblPrintStart20, lblPrintStart21, _
                             lblPrintStart22, lblPrintStart23, lblPrintStart24, _
                             lblPrintStart25, lblPrintStart26, lblPrintStart27, _
                             lblPrintStart28, lblPrintStart29, lblPrintStart30}

        For count As Integer = 0 To lblStart.Length - 1

            ' One shared handler serves all 30 labels, since it works out the position from the
            ' clicked label's Tag.
            AddHandler lblStart(count).Click, AddressOf lblPrintStart_Click

        Next
    End Sub

    Private Sub F_BarCodePrt3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then

            Me.Close()

        End If

    End Sub

    Private Sub F_BarCodePrt3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        'バーコードのテーブル(TMP_BARCODE)に残っている削除用データを削除する
        Common.CommonUtil.ExecuteSQL("DELETE FROM TMP_BARCODE WHERE コード='-99999' AND 名称1 is Null;", Common.SettingsMain.Setting().strConnectLink)

    End Sub

    Private Sub lblPrintStart_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Tag must hold the position number 1 to 30. For example, Tag 7 gives lblindex 6, so six
        ' blank labels come before the first real one.
        Dim intNum As Integer = CInt(DirectCast(sender, System.Windows.Forms.Label).Tag)

        lblindex = intNum - 1

        ' Every label is reset to white first so that only one position stays highlighted.
        For count As Integer = 0 To lblStart.Length - 1

            lblStart(count).BackColor = Color.White

        Next

        lblStart(intNum - 1).BackColor = Color.Pink

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        '選択位置を点滅する
        If lblStart(lblindex).BackColor = Color.Pink Then

            ' Each tick swaps the chosen label between pink and white to make it blink.
            lblStart(lblindex).BackColor = Color.White

        Else

            lblStart(lblindex).BackColor = Color.Pink

        End If

    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        Call Print(False)

    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click

        Call Print(True)

    End Sub

    ''' <summary>
    ''' TMP_BARCODE のラベル(frmbarcodeprt が1枚1行で書いたもの)を、選んだ開始位置から印刷する。
    ''' 開始位置の前は空ラベル(コード -99999)で埋め、印刷後に消す。
    ''' </summary>
    Private Sub Print(ByVal preview As Boolean)
        Me.Cursor = Cursors.WaitCursor
        ' lblindex is the blank count: position 1 prints no blanks, and position 30 prints 29.
        PrintSheet(Report.RptPrint.PrintInfo.BarcodeLabel3, "商品名 AS 名称1, 売価 AS 単価", lblindex, preview)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>ラベル用紙(3×10 と 5列)共通: 空ラベル blanks 枚の後に TMP_BARCODE の columns を印刷する。</summary>
    Friend Shared Sub PrintSheet(ByVal kind As Report.RptPrint.PrintInfo, ByVal columns As String, ByVal blanks As Integer, ByVal preview As Boolean)
        Dim link As String = Common.SettingsMain.Setting().strConnectLink
        ' A blank count of zero inserts nothing.
        For count As Integer = 1 To blanks
            ' Each blank row sets only コード, so 名称1 stays Null and the cleanup below can find it.
            Common.CommonUtil.ExecuteSQL("INSERT INTO TMP_BARCODE(コード) VALUES('-99999');", link)
        Next
        Dim table As DataTable
        Using db As New JetDbAccess(link)
            ' IIf returns 0 for blank rows and 1 for others, so the blanks sort first and fill the
            ' sheet positions before the real labels.
            table = db.GetDataTable("SELECT コード, " & columns & " FROM TMP_BARCODE ORDER BY IIf(コード='-99999',0,1)", "")
        End Using
        Dim rp As New Report.RptPrint(kind, preview)
        rp.DataTableSource = table
        rp.Print()
        ' Runs after printing so the blanks do not remain in TMP_BARCODE. Rows whose 名称1 is set
        ' are kept.
        Common.CommonUtil.ExecuteSQL("DELETE FROM TMP_BARCODE WHERE コード='-99999' AND 名称1 is Null;", link)
    End Sub
End Class
