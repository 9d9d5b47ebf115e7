''' <summary>
''' Lets the user pick where printing starts on a label sheet and then prints or previews the
''' BarcodeLabel5 layout from that spot. Each of the 65 position labels shares one click handler,
''' which stores the chosen index in lblindex and highlights that label pink. Timer1 then blinks the
''' chosen label. The print and preview buttons both pass that index to F_BarCodePrt3.PrintSheet. On
''' load, leftover placeholder rows are cleared from TMP_BARCODE.
''' </summary>
Public Class F_BarCodePrt5
    Private lblStart() As Label

    ''' <summary>
    ''' Zero-based index into lblStart of the chosen start position. Its default of 0 selects the
    ''' first label until the user clicks another.
    ''' </summary>
    Private lblindex As Integer

    Public Sub New()

        '  この呼び出しは必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        lblStart = New Label() {lblPrintStart1, lblPrintStart2, lblPrintStart3, lblPrintStart4, lblPrintStart5, _
                        lblPrintStart6, lblPrintStart7, lblPrintStart8, lblPrintStart9, lblPrintStart10, _
                        lblPrintStart11, lblPrintStart12, lblPrintStart13, lblPrintStart14, lblPrintStart15, _
                        lblPrintStart16, lblPrintStart17, lblPrintStart18, lblPrintStart19, lblPrintStart20, _
                        lblPrintStart21, lblPrintStart22, lblPrintStart23, lblPrintStart24, lblPrintStart25, _
                        lblPrintStart26, lblPrintStart27, lblPrintStart28, lblPrintStart29, lblPrintStart30, _
                        lblPrintStart31, lblPrintStart32, lblPrintStart33, lblPrintStart34, lblPrintStart35, _
                        lblPrintStart36, lblPrintStart37, lblPrintStart38, lblPrintStart39, lblPrintStart40, _
                        lblPrintStart41, lblPrintStart42, lblPrintStart43, lblPrintStart44, lblPrintStart45, _
                        lblPrintStart46, lblPrintStart47, lblPrintStart48, lblPrintStart49, lblPrintStart50, _
                        lblPrintStart51, lblPrintStart52, lblPrintStart53, lblPrintStart54, lblPrintStart55, _
                        lblPrintStart56, lblPrintStart57, lblPrintStart58, lblPrintStart59, lblPrintStart60, _
                        lblPrintStart61, lblPrintStart62, lblPrintStart63, lblPrintStart64, lblPrintStart65}
        Dim i As Integer
        ' Every label shares one click handler, which tells the labels apart by their Tag rather
        ' than by their position in this array.
        For i = 0 To lblStart.Length - 1
            AddHandler lblStart(i).Click, AddressOf lblPrintStart_Click
        Next
    End Sub
    Private Sub F_BarCodePrt5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub F_BarCodePrt5_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Removes rows that match the placeholder pattern, code -99999 with an empty 名称1, so rows
        ' left in TMP_BARCODE are not printed.
        Common.CommonUtil.ExecuteSQL("DELETE FROM TMP_BARCODE WHERE コード='-99999' AND 名称1 is Null;", Common.SettingsMain.Setting().strConnectLink)
    End Sub

    Private Sub lblPrintStart_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim lblTag As Integer
        Dim i As Integer

        lblTag = CInt(CType(sender, Label).Tag)

        lblindex = lblTag - 1
        ' All labels are reset to white first, so only the new choice stays pink.
        For i = 0 To lblStart.Length - 1
            lblStart(i).BackColor = Color.White
        Next
        lblStart(lblTag - 1).BackColor = Color.Pink
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Flipping between pink and white on each tick makes the chosen label blink.
        If lblStart(lblindex).BackColor = Color.Pink Then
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
        ' The cursor is restored only if PrintSheet returns normally, because no Try/Finally
        ' guards this call.
        F_BarCodePrt3.PrintSheet(Report.RptPrint.PrintInfo.BarcodeLabel5, "商品名 AS 名称", lblindex, preview)
        Me.Cursor = Cursors.Default
    End Sub
End Class
