' Lets the user pick register closing dates and send those days' sales, and optionally deposits,
' to the sales system reached through HbOdds, keeping a log of sent dates in t_AcquiredDate. On
' show, AcquiredDate loads that log into gridGetDate first, and GetSysDate then loads the
' available register dates into gridSysDate, marking each one 取得済 or 未取得 by looking it up in
' gridGetDate's table, so the two must run in that order. GetRegiData converts the selected rows
' with Regi, reads t_RegiUri and t_RegiUriMei back into a DataSet, checks for unregistered
' masters, writes each date through HbOdds, logs it with SetAcquiredDate and reloads the log.
' Function keys and buttons share FuncButton_Click, which dispatches on the button Tag. Holding
' Ctrl+Shift+D arms a date-range slip deletion on F1 through IsDeleteFlag, and releasing D disarms
' it.
Imports Common
Imports Common.ModKyotu
Imports System.Data
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports HITACHI.HBM.CommLib

''' <summary>
''' Single-instance form handed out by GetInstance. Every long operation disables the form's
''' controls and the parent menu while it runs.
''' </summary>
Public Class frmRegiImport


#Region "プロパティ"

    ''' <summary>
    ''' The twelve function buttons in F1 to F12 order. The constructor attaches FuncButton_Click to
    ''' each of them, and that handler picks an action from the button's Tag.
    ''' </summary>
    Private FuncButtons() As Button

    ''' <summary>
    ''' Row positions in gridSysDate toggled by right-clicks. gridSysDate_CellMouseUp re-selects
    ''' every stored row after each right-click so several dates can be gathered, and a left click
    ''' or Initialize empties the list.
    ''' </summary>
    Private SelectRowsIndex As New List(Of Integer)

    ''' <summary>
    ''' Fonts for the status column, created on first paint and released when the form is disposed.
    ''' </summary>
    Private StatusRegularFont As Font
    Private StatusBoldFont As Font

    ''' <summary>
    ''' True only while D is held together with Ctrl and Shift. It is set in Form_KeyDown and
    ''' cleared in Form_KeyUp and at the end of DeleteDenpyo, and F1 runs the deletion only while it
    ''' is set.
    ''' </summary>
    Private IsDeleteFlag As Boolean

#End Region

#Region "フォームの生成"
    'フォームオブジェクト
    Private Shared instance As frmRegiImport = Nothing

    'フォームインスタンスの生成
    Public Shared Function GetInstance() As frmRegiImport
        ' A disposed form cannot be shown again, so a closed instance is replaced with a fresh one
        ' instead of being returned.
        If (instance Is Nothing OrElse instance.IsDisposed) Then
            instance = New frmRegiImport()
        End If
        Return instance
    End Function

    Private Sub Form_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        ' Clearing the shared field makes the next GetInstance call build a new form.
        instance = Nothing
        If StatusRegularFont IsNot Nothing Then StatusRegularFont.Dispose()
        If StatusBoldFont IsNot Nothing Then StatusBoldFont.Dispose()
    End Sub
#End Region

#Region "イベント"


    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期処理

        'ファンクションボタン
        FuncButtons = New Button() {ButtonF1, ButtonF2, ButtonF3, ButtonF4, ButtonF5, ButtonF6, _
                                    ButtonF7, ButtonF8, ButtonF9, ButtonF10, ButtonF11, ButtonF12}

        '各ボタンのクリックＣ変更
        For idx As Integer = 0 To FuncButtons.Length - 1
            'クリックイベントを設定
            AddHandler FuncButtons(idx).Click, AddressOf FuncButton_Click
        Next
        '全てのデータを表示
        AddHandler Me.chkAllData.CheckedChanged, AddressOf chkAllData_CheckedChanged

        'レジ締日・取込済の設定
        gridSysDate.AutoGenerateColumns = False
        ' Columns are bound by field name to the table GetSysDate loads, and automatic generation
        ' is off so only the designer columns appear. 表示用日付 is shown to the user, while 日付 is the
        ' value GetRegiData parses from clmDate.
        gridSysDate.Columns(gridSysDate.Columns("clmShowDate").Index).DataPropertyName = "表示用日付"
        gridSysDate.Columns(gridSysDate.Columns("clmDate").Index).DataPropertyName = "日付"
        gridSysDate.Columns(gridSysDate.Columns("clmRegiNo").Index).DataPropertyName = "レジ番号"
        ' 状態 is not read from the source data as loaded. GetSysDate fills it in, and
        ' gridSysDate_CellPainting colors the cell from it.
        gridSysDate.Columns(gridSysDate.Columns("clmStatus").Index).DataPropertyName = "状態"

        gridGetDate.AutoGenerateColumns = False
        ' These field names match the aliases selected by AcquiredDate's query.
        gridGetDate.Columns(gridGetDate.Columns("clmShowAcquiredDate").Index).DataPropertyName = "表示用取得日"
        gridGetDate.Columns(gridGetDate.Columns("clmAcquiredDate").Index).DataPropertyName = "取得日"
        ' 登録日 holds the time the log row was written, taken from Date.Now in SetAcquiredDate.
        gridGetDate.Columns(gridGetDate.Columns("clmGetDate").Index).DataPropertyName = "登録日"

        '初期処理
        Me.Initialize()

        ' F4 runs the master-file checks only for the REGI_ODDS type, the same condition
        ' FuncButton_Click tests. For other types its caption is blanked.
        If SettingsMain.Setting().AppType <> SettingsMain.ApplicationType.REGI_ODDS Then
            ButtonF4.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' 初期処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Initialize()

        ' Nothing else is reset here. The grids are filled later, from the Shown event, once the
        ' form is visible.
        Me.SelectRowsIndex.Clear()


    End Sub

    ''' <summary>
    ''' フォームロード処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmRegiImport_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        '取込済日付
        Me.AcquiredDate()
        '売上データ情報
        Me.GetSysDate()
        'レジから出力された納入先マスタファイルを表示する
        If SettingsMain.Setting().AppType = SettingsMain.ApplicationType.REGI_ODDS Then
            ' Pending master CSVs from the register are offered only after both grids are loaded,
            ' and only for REGI_ODDS.
            Me.CheckRegiNounyu()
            Me.CheckRegiYobiTana()
        End If
    End Sub

#Region "売上データ情報を取得"

    ''' <summary>
    ''' 売上データ情報を取得
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetSysDate()

        ' Processes waiting messages so the form is painted before the wait cursor and status text
        ' appear.
        Application.DoEvents()

        MenuUtils.StatusToolStrip("POSデータを確認しています。しばらくお待ち下さい....", False, Me.ParentForm, False)

        ' Row positions refer to the previous binding, so they are dropped on reload.
        Me.SelectRowsIndex.Clear()

        ' The cursor, controls and parent menu stay in this state until Finally restores them. A
        ' thrown "not found" error therefore still leaves the form usable.
        Me.Cursor = Cursors.WaitCursor
        '全てのコントロールを使用不可にする
        Me.IsUsedControls(False)

        'データ取得先のフォルダ
        Dim dataSource As String
        'データ取得用
        Dim dt As New DataTable()

        ' A missing folder and an empty result are both reported by throwing. The single Catch
        ' shows the message and Finally restores the form.
        Try

            Using regi As New Regi()

                'データ取得先情報を設定
                If Common.SettingsMain.Setting().UriageGet = SettingsMain.DataType.Database Then
                    ' In database mode PosDbFolder is both the folder checked for existence and
                    ' the path handed to Regi. In text mode the output folder is checked and later
                    ' passed as an argument.
                    dataSource = Common.SettingsMain.Setting().PosDbFolder
                    regi.PosDataBasePath = Common.SettingsMain.Setting().PosDbFolder
                Else
                    dataSource = Common.SettingsMain.Setting().PosDataOutPutFolder
                End If

                'データベースが存在している場合
                If IO.Directory.Exists(dataSource) Then
                    '取込日付を取得
                    If Common.SettingsMain.Setting().UriageGet = SettingsMain.DataType.Database Then
                        ' The all-data checkbox reaches Regi only in database mode. In text mode
                        ' the checkbox acts only through the row filter below.
                        dt = regi.GetSysDateFromDb(Me.chkAllData.Checked)
                    End If
                    ' If UriageGet is neither Database nor Text, dt stays the empty table created
                    ' above, and the empty-result branch throws.
                    If Common.SettingsMain.Setting().UriageGet = SettingsMain.DataType.Text Then
                        dt = regi.GetSysDateFromText(Common.SettingsMain.Setting().PosDataOutPutFolder)
                    End If
                Else
                    '場所が正しくない場合
                    Throw New Exception("指定された場所が見つかりませんでした。" + ControlChars.CrLf + "[" + dataSource + "]")
                End If

                '結果が1件以上ある場合
                If dt.Rows.Count > 0 AndAlso gridGetDate.DataSource IsNot Nothing Then
                    '取込済の日付と比較
                    For Each dr As DataRow In dt.Rows
                        ' Each date is converted and looked up as a 取得日 value in gridGetDate's
                        ' table, so AcquiredDate must have run first. While the all-data box is
                        ' clear, that table holds only the last three months, so a date sent
                        ' earlier than that shows as 未取得.
                        Dim drs() As DataRow = CType(Me.gridGetDate.DataSource, DataTable).Select("取得日='" & Convert.ToDateTime(dr.Item("日付")) & "'")
                        If drs.Length > 0 Then
                            dr.Item("状態") = "取得済"
                        Else
                            dr.Item("状態") = "未取得"
                        End If
                    Next
                    'DataTableをDataViewに入れ替える
                    Dim dv As DataView = New DataView(dt)
                    ' Example: for dates A (logged) and B (not logged), a checked box shows A in
                    ' blue and B in red, and a cleared box shows only B.
                    If Me.chkAllData.Checked Then
                        dv.RowFilter = ""
                    Else
                        dv.RowFilter = "状態 = '未取得'"
                    End If

                    ' Binding a DataView lets GetRegiData reach each row's DataRow through
                    ' DataBoundItem and change its status in place.
                    Me.gridSysDate.DataSource = dv
                Else
                    ' Reached when no rows came back and also when gridGetDate has no table yet.
                    ' In both cases the grid is emptied before the error is shown.
                    Me.gridSysDate.DataSource = Nothing
                    '結果がない場合
                    Throw New Exception("精算データが見つかりませんでした。")
                End If
            End Using

        Catch ex As Exception
            MessageBoxEx.Show(Me, ex.Message, "エラー")
        Finally
            MenuUtils.StatusToolStrip("", False, Me.ParentForm, False)
            Me.Cursor = Cursors.Default
            '全てのコントロールを使用可にする
            Me.IsUsedControls(True)
        End Try
    End Sub

#End Region


#Region "レジデータ転送"

    ''' <summary>
    ''' Sends the selected gridSysDate rows on. The steps are: confirm, warn once if any date is
    ''' already logged, convert each row with Regi, load both work tables into a DataSet, check for
    ''' unregistered masters, write sales and optional deposits per date, mark the rows 取得済, and
    ''' archive the text files.
    ''' </summary>
    Private Sub GetRegiData()

        Try
            ' With nothing selected only a notice appears, but Finally still runs, reloading the
            ' log and re-enabling the form.
            If gridSysDate.SelectedRows.Count > 0 Then

                '確認
                If MessageBoxEx.Show(Me, "選択された日付の売上データを販売大臣に転送します。" + ControlChars.CrLf + "よろしいですか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then Exit Sub
                'jetDB接続オブジェクト
                Using db As New JetDbAccess(SettingsMain.Setting().strConnectLink)
                    ' One logged date among all the selected ones is enough to ask the question
                    ' once for the whole batch.
                    Dim isExistAcquiredDate As Boolean = False
                    For Each dgRow As DataGridViewRow In gridSysDate.SelectedRows
                        '選択行の日付を取得する
                        Dim d As New DateTime
                        ' A cell that does not parse leaves d at DateTime.MinValue, and that value
                        ' is queried like any other date.
                        DateTime.TryParse(Convert.ToString(dgRow.Cells("clmDate").Value), d)
                        '選択されたデータが既に取得されていないか確認
                        If Convert.ToInt32(Nz(db.ExecuteScalar("SELECT COUNT(*) FROM t_AcquiredDate WHERE 取得日=#" & d & "#;"), Nothing)) > 0 Then
                            isExistAcquiredDate = True
                        End If
                    Next
                    '以前取得したデータが存在している場合
                    If isExistAcquiredDate Then
                        '確認
                        If MessageBoxEx.Show(Me, "選択された日付の中に以前転送を行った日付が含まれています。" + ControlChars.CrLf + "処理を続行しますか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then Exit Sub
                    End If
                    ' Answering No to either question leaves through Exit Sub before anything was
                    ' disabled. Finally still reloads the log and resets the cursor.
                    Application.DoEvents()

                    MenuUtils.StatusToolStrip("レジデータを取込んでいます。しばらくお待ち下さい....", False, Me.ParentForm, False)

                    Me.Cursor = Cursors.WaitCursor
                    '全てのコントロールを使用不可にする
                    Me.IsUsedControls(False)

                    ' moveFiles gathers the two text file paths of each row in text mode, so they
                    ' are archived only after every date has been written. getDates keeps the
                    ' parsed dates in selection order for the IN lists and the per-date write
                    ' loop.
                    Dim moveFiles As New List(Of String)
                    Dim getDates As New List(Of DateTime)

                    'プログレスバーフォーム
                    Using frm As New frmProgress(Me.ParentForm)
                        frm.Show()
                        Application.DoEvents()

                        '選択された行のレジデータを取り込む
                        For Each dgRow As DataGridViewRow In gridSysDate.SelectedRows

                            '選択行の日付を取得する
                            Dim acquiredDate As New DateTime
                            DateTime.TryParse(Convert.ToString(dgRow.Cells("clmDate").Value), acquiredDate)
                            ' One entry is added per selected row, so a date selected for two
                            ' registers appears twice.
                            getDates.Add(acquiredDate)

                            '選択行のレジ番号を取得
                            Dim regiNo As Integer = Convert.ToInt32(dgRow.Cells("clmRegiNo").Value)

                            'データベースから取込の場合
                            If Common.SettingsMain.Setting().UriageGet = SettingsMain.DataType.Database Then

                                ' Maximum is the row count plus three: one step per row and one
                                ' for each of the two table loads below. Example: four rows give 7
                                ' here, while the text branch gives 6.
                                frm.Maximum = gridSysDate.SelectedRows.Count + 3 'プログレスバー最大値を設定
                                frm.StatusText = "レジデータベースからデータを作成しています...."
                                '変換クラス
                                Using regi As New Regi()
                                    regi.PosDataBasePath = Common.SettingsMain.Setting().PosDbFolder
                                    ' Nothing is taken from this call directly. The sales data is
                                    ' read afterwards from t_RegiUri and t_RegiUriMei through db.
                                    regi.GetUriageDataFromDb(acquiredDate, regiNo)
                                End Using
                                frm.Value += 1 '進捗を1つ進める
                            Else
                                'テキストデータから取込の場合
                                frm.StatusText = "レジテキストデータからデータを作成しています...."
                                ' Only the text path shows the progress form's cancel button.
                                frm.ShowCancelButton = True
                                frm.Maximum = gridSysDate.SelectedRows.Count + 2 'プログレスバー最大値を設定

                                Using regi As New Regi()

                                    regi.PosDataPath = Common.SettingsMain.Setting().PosDataOutPutFolder

                                    'ファイル名
                                    Dim strFileUriHead As String = Common.SettingsMain.Setting().PosDataOutPutFolder + acquiredDate.ToString("yyyyMMdd_HHmmss") + "_Uri_" + regiNo.ToString.PadLeft(3, "0"c)
                                    Dim strFileUriMeisaiHead As String = Common.SettingsMain.Setting().PosDataOutPutFolder + acquiredDate.ToString("yyyyMMdd_HHmmss") + "_UriMei_" + regiNo.ToString.PadLeft(3, "0"c)

                                    ' Recorded now, but moved to the backup folder only after
                                    ' every date has been written.
                                    moveFiles.AddRange(New String() {strFileUriHead, strFileUriMeisaiHead})

                                    regi.GetUriageDataFromText(strFileUriHead, strFileUriMeisaiHead)
                                    frm.Value += 1 '進捗を1つ進める
                                End Using

                            End If

                            ' Keeps the progress form repainting between rows.
                            System.Windows.Forms.Application.DoEvents()
                        Next

                        Application.DoEvents()

                        MenuUtils.StatusToolStrip("レジデータを変換しています。しばらくお待ち下さい....", False, Me.ParentForm, False)

                        '*******************************************************************
                        '販売大臣への書込はデータセットから行う
                        '*******************************************************************
                        Dim ds As New DataSet()

                        frm.StatusText = "売上伝票を変換しています...."
                        'テーブルアダプタ設定
                        ds.Tables.Add(db.GetDataTable("SELECT * FROM t_RegiUri ORDER BY 伝票番号;", "t_RegiUri"))
                        frm.Value += 1 '進捗を1つ進める
                        System.Windows.Forms.Application.DoEvents()

                        frm.StatusText = "売上伝票明細を変換しています...."
                        'テーブルアダプタ設定
                        ds.Tables.Add(db.GetDataTable("SELECT * FROM t_RegiUriMei;", "t_RegiUriMei"))
                        frm.Value += 1 '進捗を1つ進める

                        '販売大臣へのデータ転送
                        System.Windows.Forms.Application.DoEvents()

                        'プログレスバーを閉じる
                        frm.Close()

                        ' One HbOdds connection serves the master check, the per-date writes, the
                        ' row updates and the file moves. Leaving this Using disposes it.
                        Using hb As New HbOdds()

                            '販大に接続
                            hb.Connect(False)
                            hb.ProgressBaseForm = Me.ParentForm

                            MenuUtils.StatusToolStrip("販売大臣の登録状況を確認しています。しばらくお待ち下さい....", False, Me.ParentForm, False)
                            '販売大臣未登録チェック
                            Dim ds2 As New DataSet
                            ' Builds a Jet IN list of #date# literals. For example, two dates give
                            ' "#d1#,#d2#" once the trailing comma is trimmed.
                            Dim strDate As String = ""
                            For Each dateValue As DateTime In getDates
                                strDate &= "#" & dateValue.ToString & "#,"
                            Next
                            If strDate.EndsWith(",") Then
                                strDate = strDate.TrimEnd(","c)
                            End If
                            ' Customers, items and staff used by slips with 売上区分 below 3 on the
                            ' chosen dates are grouped into tables named Tokui, Syohin and Tanto,
                            ' which RegiToHbMasterCheck receives together.
                            Dim strSQL As String = "SELECT 得意先コード FROM t_RegiUri WHERE t_RegiUri.システム日付 IN (" & strDate & ") AND t_RegiUri.売上区分<3 GROUP BY 得意先コード ORDER BY 得意先コード;"
                            ds2.Tables.Add(db.GetDataTable(strSQL, "Tokui"))
                            ' The HAVING clause compares item codes as text, keeping only codes
                            ' above '0' and above thirteen zeros. Empty codes and codes made only
                            ' of zeros, up to thirteen digits, are dropped.
                            strSQL = "SELECT t_RegiUriMei.商品コード, t_RegiUriMei.商品名 FROM t_RegiUri INNER JOIN t_RegiUriMei ON t_RegiUri.登録番号 = t_RegiUriMei.売上伝票登録番号 WHERE t_RegiUri.システム日付 IN (" & strDate & ") AND t_RegiUri.売上区分<3 GROUP BY t_RegiUriMei.商品コード, t_RegiUriMei.商品名 HAVING (((t_RegiUriMei.商品コード)>'0' And (t_RegiUriMei.商品コード)>'0000000000000')) ORDER BY t_RegiUriMei.商品コード;"
                            ds2.Tables.Add(db.GetDataTable(strSQL, "Syohin"))
                            strSQL = "SELECT 担当者コード FROM t_RegiUri WHERE t_RegiUri.システム日付 IN (" & strDate & ") AND t_RegiUri.売上区分<3 GROUP BY 担当者コード ORDER BY 担当者コード;"
                            ds2.Tables.Add(db.GetDataTable(strSQL, "Tanto"))

                            ' A non-empty result is written to 未登録商品.txt in TempFolder and opened
                            ' for the user before they decide whether to continue.
                            Dim regiCheckText As String = hb.RegiToHbMasterCheck(ds2)
                            If Not String.IsNullOrEmpty(regiCheckText) Then
                                ' If the file cannot be written, the warning and the question are
                                ' both skipped and the transfer goes on.
                                If CommonUtil.PutTextFile(regiCheckText, SettingsMain.Setting.TempFolder, "未登録商品.txt") Then
                                    MessageBoxEx.Show(Me, "未登録データが見つかりました。" + ControlChars.CrLf + _
                                                    "一覧をファイルで表示します", "未登録データ", _
                                                    MessageBoxButtons.OK, MessageBoxIcon.Warning, _
                                                    MessageBoxDefaultButton.Button1)
                                    ' Mono opens no document through Process.Start(file): on Unix xdg-open shows it.
                                    If Environment.OSVersion.Platform = PlatformID.Unix Then Process.Start("xdg-open", """" & (SettingsMain.Setting.TempFolder & "未登録商品.txt").Replace("\", "/") & """") Else Process.Start(SettingsMain.Setting.TempFolder & "未登録商品.txt")
                                    MenuUtils.StatusToolStrip("未登録データは販売大臣でマスタ情報を追加して下さい。", False, Me.ParentForm, False)
                                    If MessageBoxEx.Show(Me, "※未登録データが見つかりました。" + ControlChars.CrLf + ControlChars.CrLf + _
                                                "このまま処理を続行してもデータの書込は行いますが、" + ControlChars.CrLf + _
                                                "自動登録できないデータは諸口データとして作成します。" + ControlChars.CrLf + ControlChars.CrLf + _
                                                "販売大臣でコード変換や削除等を行っている場合にも" + ControlChars.CrLf + _
                                                "表示されることがあります。" + ControlChars.CrLf + _
                                                "その場合は一度マスタメンテナンス画面を開いて" + ControlChars.CrLf + _
                                                "再度転送をお試し下さい。" + ControlChars.CrLf + ControlChars.CrLf + _
                                                "データ転送処理を続行しますか？", "確認", _
                                                MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                                                MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                                        ' Declining ends the run before any date is written.
                                        ' Finally then reloads the log and re-enables the form,
                                        ' and the rows keep their status.
                                        Exit Sub
                                    End If
                                End If
                            End If
                            '対象日付の数だけループさせデータを作成する
                            For Each getDate As DateTime In getDates
                                ' Each date is written on its own. A NothingDataException is
                                ' handled here so the remaining dates still run, while any other
                                ' error ends the whole loop.
                                Try
                                    MenuUtils.StatusToolStrip("販売大臣へデータを転送しています。しばらくお待ち下さい....", False, Me.ParentForm, False)

                                    '売上データが1件以上存在している（ログに記録する為）
                                    If hb.RegiUriToHb(ds, getDate, getDate) Then
                                        '取り込んだ売上データの中でもまだ未登録の場合のみ追記する
                                        If Convert.ToInt32(Nz(db.ExecuteScalar("SELECT COUNT(*) FROM t_AcquiredDate WHERE 取得日=#" & getDate & "#"), Nothing)) = 0 Then
                                            SetAcquiredDate(getDate)
                                        End If
                                    End If
                                Catch ex As NothingDataException
                                    '売上データなし
                                    MessageBoxEx.Show(Me.ParentForm, "[" & getDate & "]は売上データが1件もありませんでした。", "売上データ無", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                                    ' The user can still mark a day with no sales as sent, which
                                    ' removes it from the 未取得 list.
                                    If MessageBoxEx.Show(Me, "この売上データを取得済に変更しますか？", "確認", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                                        SetAcquiredDate(getDate)
                                    End If
                                Catch ex As Exception
                                    ' Passed to the outer handlers, which pick the message from
                                    ' the exception type.
                                    Throw
                                End Try

                                ' Deposits for the same date are tried after its sales are
                                ' written. A failure here only warns, and the loop goes on to the
                                ' next date.
                                Try
                                    '入金データ情報を取得して入金データを作成
                                    If SettingsMain.Setting().CreateNyukinData = 1 Then 'レジ変換時に入金データを作成する場合のみ
                                        hb.RegiNyukinToHb(ds, getDate, getDate)
                                    End If
                                Catch ex As Exception
                                    MessageBoxEx.Show(Me.ParentForm, ex.Message, "入金データ作成", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                                End Try
                            Next


                            '選択されたデータの状態を全て取得済に変更する
                            For Each dgRow As DataGridViewRow In gridSysDate.SelectedRows
                                ' Rows are updated through their bound DataRow instead of being
                                ' reloaded, and AcceptChanges leaves each row unmodified. When the
                                ' view filters on 未取得, the changed rows drop out of the grid at
                                ' once.
                                Dim dv As DataRowView = TryCast(dgRow.DataBoundItem, DataRowView)
                                If dv IsNot Nothing Then
                                    Dim dr As DataRow = dv.Row
                                    dr.Item("状態") = "取得済"
                                    dr.AcceptChanges()
                                End If
                            Next
                            'データがファイルの場合は作成されたデータをバックアップフォルダへ移動する
                            If SettingsMain.Setting.UriageGet = SettingsMain.DataType.Text Then

                                ' Each file is copied to PosDataBkFolder with "_" and its base
                                ' name appended, replacing an older copy, and only then deleted. A
                                ' failed copy therefore leaves the source file in place.
                                For Each filename As String In moveFiles
                                    ' バックアップフォルダにコピー
                                    System.IO.File.Copy(filename, SettingsMain.Setting.PosDataBkFolder & "_" & System.IO.Path.GetFileNameWithoutExtension(filename), True)
                                    ' コピー元ファイルを削除
                                    System.IO.File.Delete(filename)
                                Next
                            End If
                        End Using

                    End Using
                    ' Shown once after all dates, even when some dates had no sales or their
                    ' deposits failed, because both of those cases are handled inside the loop.
                    MessageBoxEx.Show(Me, "データ転送が終了しました。販売大臣を開いてデータを確認して下さい。", "転送完了", _
                                        MessageBoxButtons.OK, MessageBoxIcon.Information, _
                                        MessageBoxDefaultButton.Button1)
                End Using
            Else
                MessageBoxEx.Show(Me, "取込を行う日付が選択されていません。", "未選択", MessageBoxButtons.OK)
            End If

        Catch ex As CancelException
            MessageBoxEx.Show(Me.ParentForm, ex.Message + "データ確認して下さい。", "キャンセル処理")
        Catch udEx As OverDateDataException
            'データを更新可能にできなかったか、元に戻せなかった場合
            '39:データを書き込めませんでした。
            MessageBoxEx.Show(Me.ParentForm, "データを書き込めませんでした。" & ControlChars.CrLf & _
                                ControlChars.CrLf & _
                                "販売大臣を開いて" & ControlChars.CrLf & _
                                "【自社データ設定】 → 【データロック】" & ControlChars.CrLf & _
                                "の項目を確認して下さい。" _
                                , "書込エラー", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        Catch ex As Exception
            MessageBoxEx.Show(Me, ex.Message, "エラー")
        Finally
            ' Reloading the log here keeps gridGetDate in step with t_AcquiredDate after partial
            ' runs too. gridSysDate is not reloaded.
            AcquiredDate()
            MenuUtils.StatusToolStrip("", False, Me.ParentForm, False)
            Me.Cursor = Cursors.Default
            Me.IsUsedControls(True)
        End Try

    End Sub

    ''' <summary>
    ''' Appends one log row with the sent date and the current time, using OleDb parameters typed as
    ''' dates. Callers check for an existing row first, and this method does not.
    ''' </summary>
    Private Sub SetAcquiredDate(ByVal d As DateTime)
        Using db As New JetDbAccess(SettingsMain.Setting().strConnectLink)
            'パラメータクリア
            db.Parameters.Clear()
            '取得日と登録時刻をDBに記録
            db.Parameters.Add("@取得日", OleDbType.Date).Value = d
            db.Parameters.Add("@登録日", OleDbType.Date).Value = Date.Now
            ' A negative count from Execute is treated as a failed insert and raised to the
            ' caller.
            If db.Execute("INSERT INTO t_AcquiredDate ([取得日],[登録日]) VALUES(@取得日,@登録日)") < 0 Then
                Throw New Exception("取得日の登録時にエラーが発生しました。")
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Loads t_AcquiredDate into gridGetDate, newest first, limited to the last three months unless
    ''' the all-data box is checked. GetSysDate reads this table to decide each status.
    ''' </summary>
    Private Sub AcquiredDate()

        Dim whereSQL As String = ""
        Dim dt As New DataTable()

        '表示する
        If Not chkAllData.Checked Then
            ' The cut-off is now minus three months, written as a # literal that includes the
            ' time. Run at 10:00, it keeps entries from 10:00 on the same day three months earlier
            ' onward.
            whereSQL = "WHERE 取得日 >= #" & Now.AddMonths(-3).ToString("yyyy/MM/dd HH:mm:ss") & "# "
        End If

        '取込日付の一覧を表示
        Using db As New JetDbAccess(SettingsMain.Setting().strConnectLink)
            Dim strSQL As String = ""
            ' The Jet Format call builds the display text, adding the weekday in parentheses
            ' between the date and the time.
            strSQL &= "SELECT Format([取得日],'yyyy/mm/dd (aaa) HH:mm:ss') AS 表示用取得日,[取得日],[登録日] "
            strSQL &= "FROM t_AcquiredDate " & whereSQL
            strSQL &= "ORDER BY 取得日 DESC,登録日 DESC;"

            dt = db.GetDataTable(strSQL, "")

            ' If no table comes back, the previous binding stays in place.
            If dt IsNot Nothing Then
                gridGetDate.DataSource = dt
            End If
        End Using
    End Sub

#End Region

#Region "コントロールの使用可否"

    ''' <summary>
    ''' 全てのコントロールを使用可否
    ''' </summary>
    ''' <param name="flg"></param>
    ''' <remarks></remarks>
    Private Sub IsUsedControls(ByVal flg As Boolean)

        ' Walks every control on the form and toggles all of them except StatusStrip and
        ' TabControl instances.
        Dim listCtrl As Control() = CommonUtil.GetAllControls(Me)
        For Each ctrl As Control In listCtrl
            If Not TypeOf (ctrl) Is StatusStrip AndAlso _
                Not TypeOf (ctrl) Is TabControl Then
                ctrl.Enabled = flg
            End If
        Next
        ' The shared close flag follows the same state as the controls.
        CommonValue.AllowApplicationCloseFlg = flg

        If flg Then
            ' After re-enabling, focus moves to the log grid.
            Me.gridGetDate.Focus()
        End If

        'メニューの使用不可
        MenuUtils.MenuStripEnabled(Me.ParentForm, flg)

    End Sub

#End Region

#Region "グリッド"

    ''' <summary>
    ''' The log grid is for display only, so any selection is cleared after each click.
    ''' </summary>
    Private Sub gridGetDate_CellMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles gridGetDate.CellMouseUp
        Me.gridGetDate.ClearSelection()
    End Sub

    ''' <summary>
    ''' 行ヘッダーに連番を表示する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DataGridView_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles gridGetDate.CellPainting
        ' Only row-header cells (column -1) of data rows are drawn here. The default background is
        ' painted first, then the 1-based row number right-aligned in 12-point bold, 2 pixels
        ' inside the cell, so the third row shows 3. Handled stops the default drawing.
        If e.ColumnIndex < 0 And e.RowIndex >= 0 Then
            '背景などを描画する
            e.Paint(e.ClipBounds, DataGridViewPaintParts.All)

            '行番号を描画する範囲を決定する
            '描画する文字列
            Dim s As String = (e.RowIndex + 1).ToString()
            'フォントを決定する
            Dim f As New Font(e.CellStyle.Font.Name, 12, FontStyle.Bold)
            '描画する範囲を決定する
            Dim r As Rectangle = e.CellBounds
            r.Inflate(-2, -2)
            'DataGridView上に文字列を描画する
            TextRenderer.DrawText(e.Graphics, s, f, r, e.CellStyle.ForeColor, TextFormatFlags.Right Or _
            TextFormatFlags.VerticalCenter)
            'ほかの部品で描画する必要がなければtrueにする
            e.Handled = True
        End If
    End Sub

#End Region


#Region "ファンクションボタン"

    ''' <summary>
    ''' ファンクションボタン押下処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FuncButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Any earlier status message is cleared before each command.
        MenuUtils.StatusToolStrip("", False, Me.ParentForm, False)

        Dim btn As Button = DirectCast(sender, Button)
        ' The Tag is read as an integer. Tags 2, 3, 6 to 8, 10 and 11 do nothing.
        Select Case CInt(btn.Tag)
            Case 1
                ' F1 acts only while Ctrl+Shift+D is held, and does nothing otherwise.
                If Me.IsDeleteFlag Then
                    '伝票削除
                    Me.DeleteDenpyo()
                End If
            Case 2

            Case 3

            Case 4
                '変換コード
                If Common.SettingsMain.Setting().AppType = SettingsMain.ApplicationType.REGI_ODDS Then
                    Me.CheckRegiNounyu()
                    Me.CheckRegiYobiTana()
                End If
            Case 5
                ' F5 refreshes both grids in the same order as the Shown event, log first.
                Me.AcquiredDate()
                Me.GetSysDate()
            Case 6

            Case 7

            Case 8

            Case 9
                'レジデータを売上データに変換して販売大臣売上伝票・売上明細に書込
                Me.GetRegiData()
            Case 10

            Case 11

            Case 12
                '閉じる
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' ファンクションキー制御 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Each function key maps to its button, so keyboard and mouse share one path through
        ' FuncButton_Click with a Nothing event argument.
        Select Case e.KeyCode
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
            ' Digit keys on both the keypad and the main row return without any action.
            Case Keys.NumPad0, Keys.NumPad1, Keys.NumPad2, Keys.NumPad3, Keys.NumPad4, Keys.NumPad5, Keys.NumPad6, Keys.NumPad7, Keys.NumPad8, Keys.NumPad9
                Return
            Case Keys.D0, Keys.D1, Keys.D2, Keys.D3, Keys.D4, Keys.D5, Keys.D6, Keys.D7, Keys.D8, Keys.D9
                Return
            Case Keys.D
                ' While D is held with Ctrl and Shift, F1 becomes the red delete button, and
                ' releasing D reverts it.
                If My.Computer.Keyboard.ShiftKeyDown AndAlso _
                    My.Computer.Keyboard.CtrlKeyDown Then
                    '条件を指定して削除
                    ButtonF1.Text = "ﾃﾞｰﾀ削除"
                    ButtonF1.BackColor = Color.OrangeRed
                    Me.IsDeleteFlag = True
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Releasing D disarms delete mode whatever modifiers are still down.
    ''' </summary>
    Private Sub Form_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Select Case e.KeyCode
            Case Keys.D
                '条件を指定して削除
                ButtonF1.Text = ""
                ButtonF1.BackColor = SystemColors.Control
                Me.IsDeleteFlag = False
        End Select
    End Sub

    Private Sub DataGridView_CellMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles gridSysDate.CellMouseClick
        Dim dgv As DataGridView = DirectCast(sender, DataGridView)
        ' A right click clears the grid's current selection. The rows kept in SelectRowsIndex are
        ' re-selected by gridSysDate_CellMouseUp.
        If e.Button = Windows.Forms.MouseButtons.Right Then dgv.ClearSelection()
    End Sub

    ''' <summary>
    ''' Fits every column of the sending grid to its displayed cells.
    ''' </summary>
    Private Sub DataGridView_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
        Dim dgv As DataGridView = DirectCast(sender, DataGridView)
        dgv.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells)
    End Sub

    ''' <summary>
    ''' データグリッドビューの行選択(取得対象)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gridSysDate_CellMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles gridSysDate.CellMouseUp
        ' Right clicks toggle the clicked row in SelectRowsIndex and then mark every stored row as
        ' selected. Example: right-clicking rows 2, 5 and then 2 again leaves only 5 stored. A
        ' left click empties the list so normal selection applies.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            'ヘッダー行は対象外
            If e.RowIndex < 0 Then Return

            '右クリックのレジ開設日の行を選択状態にする
            '押された行の状態でリストに追加するか削除するか決める
            If Me.SelectRowsIndex.Contains(e.RowIndex) Then
                Me.SelectRowsIndex.Remove(e.RowIndex)
            Else
                Me.SelectRowsIndex.Add(e.RowIndex)
            End If

            '選択行をすべて選択状態にする
            For Each i As Integer In Me.SelectRowsIndex
                ' Stored values are row positions, so they are valid only for the binding that is
                ' current when they were stored.
                gridSysDate.Rows(i).Selected = True
            Next

        ElseIf e.Button = Windows.Forms.MouseButtons.Left Then

            '選択行のリストをクリア
            Me.SelectRowsIndex.Clear()

        End If
    End Sub

    ''' <summary>
    ''' グリッドビュー描画
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gridSysDate_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles gridSysDate.CellPainting
        ' Only data cells of clmStatus with a non-null value are styled. Any error while styling
        ' is swallowed so painting continues.
        Try
            '状態行以外は処理しない
            If Not (gridSysDate.Columns(e.ColumnIndex).Name = "clmStatus" AndAlso _
                e.RowIndex >= 0 AndAlso Not (TypeOf e.Value Is DBNull)) Then
                Return
            End If

            '状態別の色
            Dim status As String = Convert.ToString(e.Value)

            ' 取得済 is drawn blue in the regular font, and any other value, 未取得 included, red and
            ' bold. Or with Regular keeps the cell's existing style, because Regular is zero. Each
            ' font is created once from the first styled cell's font and reused.
            If status = "取得済" Then
                e.CellStyle.ForeColor = Color.Blue
                If StatusRegularFont Is Nothing Then StatusRegularFont = New Font(e.CellStyle.Font, e.CellStyle.Font.Style Or FontStyle.Regular)
                e.CellStyle.Font = StatusRegularFont
            Else
                e.CellStyle.ForeColor = Color.Red
                If StatusBoldFont Is Nothing Then StatusBoldFont = New Font(e.CellStyle.Font, e.CellStyle.Font.Style Or FontStyle.Bold)
                e.CellStyle.Font = StatusBoldFont
            End If
        Catch
            '処理なし
        End Try

    End Sub

    ''' <summary>
    ''' Toggling the box changes both the log's three-month window and the register date filter, so
    ''' both grids reload, log first.
    ''' </summary>
    Private Sub chkAllData_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        '取込済日付
        Me.AcquiredDate()
        '売上データ情報
        Me.GetSysDate()
    End Sub


#End Region

#End Region

#Region "売上データの削除"

    ''' <summary>
    ''' Collects a start date, an end date and a condition in turn, and skipping any step ends the
    ''' flow. After a final Yes, HbOdds deletes sales slips and then deposit slips for that range,
    ''' and Finally disarms delete mode.
    ''' </summary>
    Private Sub DeleteDenpyo()

        If Me.IsDeleteFlag Then
            Try

                MessageBoxEx.Show(Me.ParentForm, "削除する開始日を指定して下さい。")
                Dim sStart As DateTime
                Using frm As New frmCalender(Me.ParentForm)
                    frm.ShowDialog(Me.ParentForm)
                    sStart = frm.CalenderValue
                End Using

                ' DateTime.MinValue is treated as no date chosen, which stops the flow.
                If sStart <> DateTime.MinValue Then

                    MessageBoxEx.Show(Me.ParentForm, "削除する終了日を指定して下さい。")
                    Dim sEnd As DateTime
                    Using frm As New frmCalender(Me.ParentForm)
                        frm.ShowDialog(Me.ParentForm)
                        sEnd = frm.CalenderValue
                    End Using

                    If sEnd <> DateTime.MinValue Then

                        MessageBoxEx.Show(Me.ParentForm, "削除条件を指定して下さい。")
                        '削除する項目選択
                        Using deleteDenItemFrm As New frmDeleteCondition()
                            deleteDenItemFrm.ShowDialog(Me.ParentForm)
                            Dim ans As DialogResult = deleteDenItemFrm.DialogResult
                            If ans = Windows.Forms.DialogResult.OK Then
                                ' The prompt shows the range, then the condition label and its
                                ' value when GetKoumoku returns text. For an unlisted condition
                                ' that line is left out.
                                If MessageBoxEx.Show(Me.ParentForm, "[" & sStart.ToString("yyyy/MM/dd") & "] ~ [" & sEnd.ToString("yyyy/MM/dd") & "] " & ControlChars.CrLf & _
                                               If(GetKoumoku(deleteDenItemFrm.DeleteDenItem) = "", "", GetKoumoku(deleteDenItemFrm.DeleteDenItem) & ":[" & deleteDenItemFrm.DeleteDenItemValue & "]" & ControlChars.CrLf) & _
                                               "の条件で且つODDSで作成されている伝票を削除します。" & _
                                               ControlChars.CrLf & _
                                               ControlChars.CrLf & _
                                               "よろしいですか？", "伝票削除確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then

                                    Using hb As New HbOdds()

                                        hb.Connect(False)
                                        hb.ProgressBaseForm = Me.ParentForm


                                        ' A COM error in one deletion only warns, so deposit
                                        ' deletion still runs after a failed sales deletion.
                                        ' CancelException and any other error go to the outer
                                        ' handlers and end the flow.
                                        Try
                                            '販売大臣売上伝票データ削除
                                            If hb.DeleteHbUriDen(sStart, sEnd, deleteDenItemFrm.DeleteDenItem, deleteDenItemFrm.DeleteDenItemValue) Then
                                                MessageBoxEx.Show(Me.ParentForm, "売上伝票の削除処理が終了しました。データを確認して下さい。", "削除完了", MessageBoxButtons.OK)
                                            End If
                                        Catch ex As CancelException
                                            Throw
                                        Catch ex As COMException
                                            MessageBoxEx.Show(Me.ParentForm, ex.Message & "[売上伝票削除]")
                                        Catch ex As Exception
                                            Throw
                                        End Try

                                        Try
                                            '販売大臣入金伝票データ削除
                                            If hb.DeleteHbNyukinDen(sStart, sEnd, deleteDenItemFrm.DeleteDenItem, deleteDenItemFrm.DeleteDenItemValue) Then
                                                MessageBoxEx.Show(Me.ParentForm, "入金伝票の削除処理が終了しました。データを確認して下さい。", "削除完了", MessageBoxButtons.OK)
                                            End If
                                        Catch ex As CancelException
                                            Throw
                                        Catch ex As COMException
                                            MessageBoxEx.Show(Me.ParentForm, ex.Message & "[入金伝票削除]")
                                        Catch ex As Exception
                                            Throw
                                        End Try

                                    End Using
                                End If
                            End If
                        End Using
                    End If
                End If

            Catch ex As CancelException
                MessageBoxEx.Show(Me.ParentForm, ex.Message + "データ確認して下さい。", "キャンセル処理")
            Catch ex As Exception
                MessageBoxEx.Show(Me.ParentForm, ex.Message)
            Finally
                ButtonF1.Text = ""
                ButtonF1.BackColor = SystemColors.Control
                Me.IsDeleteFlag = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Maps a delete condition to its bracketed label for the confirmation text. An unlisted value
    ''' gives an empty string, which hides the condition line.
    ''' </summary>
    Private Function GetKoumoku(ByVal value As CommonValue.DeleteConditionItem) As String
        Select Case value
            Case CommonValue.DeleteConditionItem.Densyu
                Return "[伝票種]"
            Case CommonValue.DeleteConditionItem.Tokui
                Return "[得意先コード]"
            Case CommonValue.DeleteConditionItem.Tanto
                Return "[担当者コード]"
            Case CommonValue.DeleteConditionItem.Bumon1
                Return "[部門1コード]"
            Case CommonValue.DeleteConditionItem.Bumon2
                Return "[部門2コード]"
            Case CommonValue.DeleteConditionItem.Bumon3
                Return "[部門3コード]"
            Case CommonValue.DeleteConditionItem.Souko
                Return "[倉庫コード]"
            Case CommonValue.DeleteConditionItem.Tekiyo
                Return "[摘要]"
            Case CommonValue.DeleteConditionItem.YobiSu
                Return "[予備数値]"
            Case CommonValue.DeleteConditionItem.YobiTeki
                Return "[予備摘要]"
            Case Else
                Return ""
        End Select
    End Function

#End Region

    ''' <summary>
    ''' Lists RegiNounyuMst_*.csv files in the top level of the POS output folder and shows them in
    ''' frmRegiMasterImport as the Nounyu master. Every listed file is deleted when that dialog
    ''' returns OK, or when the user agrees afterwards.
    ''' </summary>
    Public Function CheckRegiNounyu() As Boolean
        Dim ret As Boolean

        Dim fileList As New List(Of String)
        ' A missing folder yields an empty list, and the method then does nothing.
        If System.IO.Directory.Exists(Common.SettingsMain.Setting().PosDataOutPutFolder) Then
            fileList.AddRange(System.IO.Directory.GetFiles(Common.SettingsMain.Setting().PosDataOutPutFolder, "RegiNounyuMst_*.csv", System.IO.SearchOption.TopDirectoryOnly))
        End If

        If fileList.Count > 0 Then
            MessageBoxEx.Show(Me, "レジから出力された納入先マスタ情報があります。" & ControlChars.CrLf & _
                            "一覧を表示します。")

            Using form2 As New frmRegiMasterImport()
                form2.Master = CommonValue.MasterType.Nounyu
                form2.FileList = fileList
                form2.ShowDialog(Me)

                Dim dialog As Boolean

                If form2.DialogResult = Windows.Forms.DialogResult.OK Then
                    dialog = True
                Else
                    dialog = MessageBoxEx.Show(Me, "レジから出力されたマスタファイルを削除しますか？", "確認", _
                                        MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes
                End If

                If dialog Then
                    For Each filename As String In fileList
                        System.IO.File.Delete(filename)
                    Next
                End If
            End Using
        End If

        Return ret
    End Function

    ''' <summary>
    ''' Same flow as CheckRegiNounyu, but for RegiTanaNo_*.csv files, shown as the YobiCodeAndTanaNo
    ''' master.
    ''' </summary>
    Public Function CheckRegiYobiTana() As Boolean
        Dim ret As Boolean

        Dim fileList As New List(Of String)
        If System.IO.Directory.Exists(Common.SettingsMain.Setting().PosDataOutPutFolder) Then
            fileList.AddRange(System.IO.Directory.GetFiles(Common.SettingsMain.Setting().PosDataOutPutFolder, "RegiTanaNo_*.csv", System.IO.SearchOption.TopDirectoryOnly))
        End If

        If fileList.Count > 0 Then
            MessageBoxEx.Show(Me, "レジから出力された予備コード・棚番号情報があります。" & ControlChars.CrLf & _
                            "一覧を表示します。")

            Using form2 As New frmRegiMasterImport()
                form2.Master = CommonValue.MasterType.YobiCodeAndTanaNo
                form2.FileList = fileList
                form2.ShowDialog(Me)

                Dim dialog As Boolean

                If form2.DialogResult = Windows.Forms.DialogResult.OK Then
                    dialog = True
                Else
                    dialog = MessageBoxEx.Show(Me, "レジから出力されたマスタファイルを削除しますか？", "確認", _
                                        MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes
                End If

                If dialog Then
                    For Each filename As String In fileList
                        System.IO.File.Delete(filename)
                    Next
                End If
            End Using
        End If

        Return ret
    End Function

#Region "コード名称変更"

    ''' <summary>
    ''' Connects through HbOdds and fetches changed or deleted Syohin master entries into a local
    ''' table.
    ''' </summary>
    Private Sub CheckCodeChange()
        Dim dt As New DataTable()
        'HB接続情報
        Using hb As New HbOdds()
            hb.Connect(False)
            dt = hb.GetChangedAndDeleteMaster(CommonValue.MasterType.Syohin)
        End Using
    End Sub

#End Region

End Class
