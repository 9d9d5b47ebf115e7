' Shows one customer's receivables ledger for a single month. The caller sets the write-only
' properties (start month, customer code and the billing totals) before the form is shown. Load
' copies those values into the header controls, and Shown then runs funcSyuukei, which reads the
' year and month back from the text boxes, collects sales and payment detail rows through HbOdds,
' sorts them by date and adds them to GridMoto. GetInstance hands out one shared form, which
' Disposed clears. Function keys and their buttons all go through FuncButton_Click, and Escape
' closes the form.
Option Strict Off
Option Explicit On

Imports Common

'=========================================================================
'売掛元帳確認処理
'=========================================================================
Public Class FormUriMotocyouKakunin

    Dim dbPath As String            'データベースパス


    ''' <summary>
    ''' The single form handed out by GetInstance; it is reset to Nothing when the form is disposed.
    ''' </summary>
    Private Shared instance As FormUriMotocyouKakunin = Nothing

    ''' <summary>
    ''' Header values supplied by the caller; Load reads them once, so they must be set before the
    ''' form is first shown, and later sets do not refresh the screen.
    ''' </summary>
    Dim gSMonth As Date
    Dim gKokyakuCode As String
    Dim gKokyakuName As String
    Dim gZenkai As Decimal
    Dim gNyukin As Decimal
    Dim gKurikosi As Decimal
    Dim gUriage As Decimal
    Dim gZeigaku As Decimal
    Dim gKonkai As Decimal

    Dim FuncButtons() As System.Windows.Forms.Button

    ''' <summary>
    ''' 初期開始月
    ''' </summary>
    Public WriteOnly Property p_SMonth() As Date
        Set(ByVal value As Date)
            gSMonth = value
        End Set
    End Property

    ''' <summary>
    ''' 得意先コード
    ''' </summary>
    Public WriteOnly Property p_kokyakuCode() As String
        Set(ByVal value As String)
            Me.gKokyakuCode = value
        End Set
    End Property

    ''' <summary>
    ''' 得意先名
    ''' </summary>
    Public WriteOnly Property p_kokyakuname() As String
        Set(ByVal value As String)
            Me.gKokyakuName = value
        End Set
    End Property

    ''' <summary>
    ''' 前回請求額
    ''' </summary>
    Public WriteOnly Property p_Zenkai() As Decimal
        Set(ByVal value As Decimal)
            Me.gZenkai = value
        End Set
    End Property
    ''' <summary>
    ''' 入金額
    ''' </summary>
    Public WriteOnly Property p_Nyukin() As Decimal
        Set(ByVal value As Decimal)
            Me.gNyukin = value
        End Set
    End Property
    ''' <summary>
    ''' 繰越金額
    ''' </summary>
    Public WriteOnly Property p_Kurikosi() As Decimal
        Set(ByVal value As Decimal)
            Me.gKurikosi = value
        End Set
    End Property
    ''' <summary>
    ''' 売上額
    ''' </summary>
    Public WriteOnly Property p_Uriage() As Decimal
        Set(ByVal value As Decimal)
            Me.gUriage = value
        End Set
    End Property
    ''' <summary>
    ''' 消費税額
    ''' </summary>
    Public WriteOnly Property p_Zeigaku() As Decimal
        Set(ByVal value As Decimal)
            Me.gZeigaku = value
        End Set
    End Property
    ''' <summary>
    ''' 今回請求額
    ''' </summary>
    Public WriteOnly Property p_konkai() As Decimal
        Set(ByVal value As Decimal)
            Me.gKonkai = value
        End Set
    End Property

    ''' <summary>
    ''' インスタンスの取得用メソッド
    ''' </summary>
    ''' <returns>自画面のインスタンス</returns>
    ''' <remarks>メニューからの呼び出しに使用します</remarks>
    Public Shared Function GetInstance() As FormUriMotocyouKakunin
        ' The form is created on first request; later calls return the same open form until
        ' Disposed clears this field.
        If instance Is Nothing Then
            instance = New FormUriMotocyouKakunin()
        End If
        Return instance
    End Function

    ''' <summary>
    ''' 画面が閉じられる際に発生するイベントです
    ''' </summary>
    Private Sub Form_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        ' Without this reset, GetInstance would keep returning a disposed form after the user
        ' closes it.
        instance = Nothing
    End Sub

    Private Sub FormUriMotocyouKakunin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' funcSyuukei later parses these two text boxes rather than gSMonth, so the query month is
        ' whatever text they hold when it runs; an unset gSMonth gives year 1, month 1.
        TxtYear.Text = gSMonth.Year.ToString
        TxtMonth.Text = gSMonth.Month.ToString
        TxtCode1.Text = gKokyakuCode
        ' The displayed name comes from a lookup by code, not from the value passed in
        ' p_kokyakuname.
        LblName1.Text = CommonUtil.GetTokui(gKokyakuCode)
        ' Amounts are shown with thousands separators and no decimals, for example 1234567 becomes
        ' "1,234,567".
        LblZenkai.Text = gZenkai.ToString("#,##0")
        LblKurikosi.Text = gKurikosi.ToString("#,##0")
        LblNyuukin.Text = gNyukin.ToString("#,##0")
        LblSeikyu.Text = gKonkai.ToString("#,##0")
        LblUriage.Text = gUriage.ToString("#,##0")
        LblZei.Text = gZeigaku.ToString("#,##0")
    End Sub

    Private Sub MkMotocyou()
    End Sub

    Private Sub TokuiDisp()

    End Sub

    Public Sub New()


        ' The connection setting is read before the designer controls are built.
        dbPath = SettingsMain.Setting.strConnectLink
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        GridMoto.RowTemplate.HeaderCell = New myDataGridViewRowHeaderCell

        ' 照会ファンクションボタンの配列
        FuncButtons = New System.Windows.Forms.Button() {ButtonF1, ButtonF2, ButtonF3, ButtonF4, _
            ButtonF5, ButtonF6, ButtonF7, ButtonF8, ButtonF9, ButtonF10, ButtonF11, ButtonF12} 'ファンクションキーボタンを配列化 

        '配列化したファンクションボタンのクリックイベントハンドラを指定
        For index As Integer = 0 To FuncButtons.Length - 1
            ' Mouse clicks and the F-key cases in Form_KeyDown reach the same handler, so each
            ' button's action is defined in one place.
            AddHandler FuncButtons(index).Click, AddressOf FuncButton_Click
        Next

        'データグリッドの設定
        GridMoto.AutoGenerateColumns = False

        ' These names map columns to data fields, but funcSyuukei adds rows by position, so the
        ' grid's column order must match the argument order there.
        GridMoto.Columns(GridMoto.Columns("clmDate").Index).DataPropertyName = "日付"
        GridMoto.Columns(GridMoto.Columns("ClmDenno").Index).DataPropertyName = "伝票番号"
        GridMoto.Columns(GridMoto.Columns("ClmSyubetu").Index).DataPropertyName = "明細種別"
        GridMoto.Columns(GridMoto.Columns("ClmCode").Index).DataPropertyName = "商品コード"
        GridMoto.Columns(GridMoto.Columns("ClmName").Index).DataPropertyName = "商品名"
        GridMoto.Columns(GridMoto.Columns("ClmSuryo").Index).DataPropertyName = "数量"
        GridMoto.Columns(GridMoto.Columns("ClmTanka").Index).DataPropertyName = "単価"
        GridMoto.Columns(GridMoto.Columns("ClmUriage").Index).DataPropertyName = "売上"
        GridMoto.Columns(GridMoto.Columns("ClmNyukin").Index).DataPropertyName = "入金"
        GridMoto.Columns(GridMoto.Columns("ClmZei").Index).DataPropertyName = "消費税額"
        GridMoto.Columns(GridMoto.Columns("ClmBikou").Index).DataPropertyName = "備考"
    End Sub

    ''' <summary>
    ''' キー制御
    ''' </summary>
    Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                Dim bln As Boolean
                ' Shift+Enter moves focus backward and plain Enter forward; SelectNextControl
                ' stops only at tab stops, includes nested controls and wraps around.
                If (e.Modifiers = Keys.Shift OrElse e.KeyCode = Keys.Up) Then
                    bln = False
                Else
                    bln = True
                End If
                Me.SelectNextControl(Me.ActiveControl, bln, True, True, True)

            Case Keys.Escape
                '閉じる
                Me.Close()

            ' Passing the button as sender makes a key press behave like a click on that button,
            ' since the handler reads only the sender's Tag and ignores e.
            Case Keys.F1
                FuncButton_Click(ButtonF1, Nothing)
            Case Keys.F2
                FuncButton_Click(ButtonF2, Nothing)
            Case Keys.F3
                FuncButton_Click(ButtonF3, Nothing)
            Case Keys.F4
                FuncButton_Click(ButtonF4, Nothing)
            Case Keys.F5
                FuncButton_Click(ButtonF5, Nothing)
            Case Keys.F6
                FuncButton_Click(ButtonF6, Nothing)
            Case Keys.F7
                FuncButton_Click(ButtonF7, Nothing)
            Case Keys.F8
                FuncButton_Click(ButtonF8, Nothing)
            Case Keys.F9
                FuncButton_Click(ButtonF9, Nothing)
            Case Keys.F10
                FuncButton_Click(ButtonF10, Nothing)
            Case Keys.F11
                FuncButton_Click(ButtonF11, Nothing)
            Case Keys.F12
                FuncButton_Click(ButtonF12, Nothing)

            Case Keys.ShiftKey
                'Shiftキー
        End Select
    End Sub

    ''' <summary>
    ''' 照会ボタン押下処理
    ''' </summary>
    Private Sub FuncButton_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' The button's Tag is converted with CInt, so every button must carry a numeric Tag; only
        ' Tag 12 has an action, which is to close the form.
        Dim btnF As Button = sender

        Select Case CInt(btnF.Tag)
            Case 1

            Case 2

            Case 3
                '3
            Case 4
                '4
            Case 5
                '5
            Case 6
                '6
            Case 7
                '7
            Case 8
                '8
            Case 9
                '9
            Case 10
                '10
            Case 11
                '11
            Case 12
                '12
                Me.Close()
                Return
        End Select
    End Sub

    ''' <summary>
    ''' Rebuilds the ledger grid for the month in TxtYear/TxtMonth and the customer in gKokyakuCode,
    ''' and reports the row count in StatusLabel.
    ''' </summary>
    Private Sub funcSyuukei()
        Dim j As Integer = 0         '数値
        Dim HanbaiDen As New DataTable
        ' Clearing first keeps a repeated run from appending to earlier rows.
        GridMoto.Rows.Clear()               '行クリア
        StatusLabel.Text = ""
        ' Using disposes the HbOdds object at the end, even if a query or conversion throws.
        Using hbSeikyu As New HbOdds

            StatusLabel.Text = "集計中..."
            hbSeikyu.Connect(False)
            hbSeikyu.ProgressBaseForm = Me

            ' The month runs from the 1st to the value of DaysInMonth; for month 2 of a leap year
            ' that is the 29th, so eMonth is the 29th.
            Dim sMonth As Date = CDate(TxtYear.Text + "/" + TxtMonth.Text + "/01")
            Dim eMonth As Date = CDate(TxtYear.Text _
                                + "/" + TxtMonth.Text + "/" + CStr(DateTime.DaysInMonth(CInt(TxtYear.Text), CInt(TxtMonth.Text))))
            '伝票グリッドに追加
            HanbaiDen.Columns.Add("日付")
            ' Rows.Add below reads these columns by index 0 to 10, so their order here fixes which
            ' grid column each value lands in.
            HanbaiDen.Columns.Add("伝票番号")
            HanbaiDen.Columns.Add("種別")
            HanbaiDen.Columns.Add("商品コード")
            HanbaiDen.Columns.Add("商品名")
            HanbaiDen.Columns.Add("数量")
            HanbaiDen.Columns.Add("単価")
            HanbaiDen.Columns.Add("売上")
            HanbaiDen.Columns.Add("入金")
            HanbaiDen.Columns.Add("消費税額")
            HanbaiDen.Columns.Add("備考")

            ' Sales and payment lines are both appended into the one HanbaiDen table; the returned
            ' counts are not used, and the status count comes from the sorted table.
            If hbSeikyu.GetHbUriageDenMeiEx(gKokyakuCode, sMonth, eMonth, HanbaiDen) > 0 Then
            End If
            If hbSeikyu.GetHbNyukinDenMeiEx(gKokyakuCode, sMonth, eMonth, HanbaiDen) > 0 Then
            End If

            '日付でソート
            Dim table As DataTable = HanbaiDen.Clone()
            ' Clone copies only the column schema, and ImportRow then copies the rows in the
            ' view's sorted order; the columns were added without a type, so the sort compares the
            ' date values as stored text.
            Dim view As DataView = New DataView(HanbaiDen)
            view.Sort = ("日付")

            For Each rv As DataRowView In view
                Dim row As DataRow = rv.Row
                table.ImportRow(row)
            Next

            For j = 0 To table.Rows.Count - 1
                ' Each row needs a date in column 0 and numeric values in columns 6 to 9, or
                ' CDate/CDec throws; a row dated the 5th of month 3 shows as "03/05".
                GridMoto.Rows.Add(Format(CDate(table.Rows(j).Item(0)), "MM/dd"), table.Rows(j).Item(1), table.Rows(j).Item(2), table.Rows(j).Item(3), table.Rows(j).Item(4), table.Rows(j).Item(5), Format(CDec(table.Rows(j).Item(6)), "#,##0"), Format(CDec(table.Rows(j).Item(7)), "#,##0"), Format(CDec(table.Rows(j).Item(8)), "#,##0"), Format(CDec(table.Rows(j).Item(9)), "#,##0"), table.Rows(j).Item(10))
            Next
            StatusLabel.Text = table.Rows.Count.ToString + "件:集計が完了しました"
        End Using
    End Sub

    Private Sub FormUriMotocyouKakunin_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Shown fires after Load, so the year and month text boxes are already filled when the
        ' query runs.
        funcSyuukei()
    End Sub
End Class
