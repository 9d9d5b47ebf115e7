' Single-instance editor form that wires its twelve function buttons and five data grids to shared
' handlers, binds each grid's designer columns to named table fields, and loads the staff combobox
' from MST_TANTO. The constructor runs in a fixed order: it sets up the controls and column
' bindings, clears the filter fields, drops the fifth tab unless the application type is Hannet,
' and then loads and sizes every remaining tab by casting its tab index to HtDataType.
' Function-button clicks go to one handler that branches on the button's Tag. That handler ignores
' clicks until FinishedFlg is set as the constructor's last step.
Imports Common

Partial Public Class frmHandyData
    Inherits System.Windows.Forms.Form

#Region "プロパティ"
#End Region
#Region "シングルトン"
    ''' <summary>
    ''' Holds the single shared form, which GetInstance creates on demand and the Disposed handler
    ''' clears again.
    ''' </summary>
    Private Shared instance As frmHandyData = Nothing

    ''' <summary>
    ''' Returns the cached form, or builds a new one when none exists or the cached one has been
    ''' disposed. A closed and disposed form is never handed back to callers.
    ''' </summary>
    Public Shared Function GetInstance() As frmHandyData

        ' OrElse short-circuits, so IsDisposed is only read when instance is not Nothing.
        If instance Is Nothing OrElse instance.IsDisposed Then
            instance = New frmHandyData()
        End If

        Return instance
    End Function

    ''' <summary>
    ''' Clearing the field on disposal makes the next GetInstance call run the constructor again,
    ''' which rebuilds the grids, reloads the data and writes the startup log again.
    ''' </summary>
    Private Sub Form_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles Me.Disposed
        instance = Nothing
    End Sub
#End Region
#Region "フォームの処理"
    ''' <summary>
    ''' InitializeComponent must run first, because the button and grid arrays below take the
    ''' designer-created controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        'コントロールの配列を作成
        'ファンクションボタン
        FuncButtons = New Button() {ButtonF1, ButtonF2, ButtonF3, ButtonF4, ButtonF5, ButtonF6, ButtonF7, ButtonF8, ButtonF9, ButtonF10, ButtonF11, ButtonF12}
        ' Every function button shares one click handler, which tells the buttons apart by their
        ' Tag rather than by the sender's identity.
        For i As Integer = 0 To FuncButtons.Length - 1
            AddHandler FuncButtons(i).Click, AddressOf FuncButton_Click
        Next
        'dgv
        dgv = New DataGridView() {gridUri, gridShi, gridFuri, gridTana, gridItaku}
        ' The order of the dgv array matches the order of the tab pages, because FuncButton_Click
        ' picks a grid with dgv(tabControl1.SelectedIndex). All five grids share the same cell,
        ' paint and error handlers.
        For i As Integer = 0 To dgv.Length - 1
            AddHandler dgv(i).CellMouseDoubleClick, AddressOf DataGridView_CellMouseDoubleClick
            AddHandler dgv(i).CellMouseClick, AddressOf DataGridView_CellMouseClick
            AddHandler dgv(i).CellPainting, AddressOf DataGridView_CellPainting
            AddHandler dgv(i).CellFormatting, AddressOf DataGridView_CellFormatting
            AddHandler dgv(i).RowPrePaint, AddressOf DataGridView_RowPrePaint
            AddHandler dgv(i).DataError, AddressOf DataGridView_DataError
        Next

        'グリッドかラムの設定
        GridSetting()
        ' Runs after GridSetting and before Initialize, so the combobox is already bound when
        ' Initialize resets its selection to none.
        SetCombobox()

        ' Clears the filter inputs. Binding a DataSource normally selects the first staff row, so
        ' the combobox comes up empty only because this reset runs after SetCombobox.
        Initialize()

        'アプリケーション種別に応じて、タブを削除
        If Common.SettingsMain.Setting.AppType <> Common.SettingsMain.ApplicationType.Hannet Then
            ' Removes the page at index 4, the fifth tab. After that, the loop below runs only for
            ' indexes 0 to 3, so the fifth grid is never loaded, although it stays in the dgv
            ' array.
            tabControl1.TabPages.RemoveAt(4)
        End If
        'データテーブルをセット
        For iTabCnt As Integer = 0 To tabControl1.TabPages.Count - 1
            ' The tab index is cast directly to HtDataType, so tab i is always loaded as data type
            ' i. Reordering the tabs or the enum changes which table each grid gets.
            Me.SetDatatable(CType(iTabCnt, HtDataType))

            '画面表示からDataGridView情報を再設定
            Me.GridColumnsSizeResize(CType(iTabCnt, HtDataType))
        Next

        ' Writes the startup log entry, resolving the staff member from the configured
        ' InputManagerCode and passing Date.MinValue as the third argument.
        CommonUtil.WriteLog(CommonUtil.GetTanto(Common.SettingsMain.Setting.InputManagerCode.ToString), "ハンディデータ編集起動", Date.MinValue)
        ' Set only after all loading has finished. Until then FuncButton_Click returns at once, so
        ' a button press cannot act on a half-built form.
        FinishedFlg = True
    End Sub

    ''' <summary>
    ''' Resets the date, staff, trading-partner code and name inputs, then puts focus on the date
    ''' box. It is called from the constructor and from function button 11.
    ''' </summary>
    Private Sub Initialize()

        Me.mtxtDate.Clear()
        Me.cmbTanto.SelectedIndex = -1
        Me.txtTorihikiCode.Clear()
        Me.lblTorihikiNm.Text = ""

        Me.mtxtDate.Select()
    End Sub
    ''' <summary>
    ''' 担当者のコンボボックスやフィールドをセットする
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetCombobox()
        ' Reads every staff row ordered by code. The result is used only as the combobox's data
        ' source.
        Dim strTextSql As String = ""
        'SQL文設定
        strTextSql = "SELECT * FROM MST_TANTO ORDER BY コード"

        ' The empty table created here is replaced by the one GetDataTable returns, and the
        ' connection is disposed when the Using block ends.
        Dim dt As New DataTable
        'データテーブルの作成
        Using cn As JetDbAccess = New JetDbAccess(SettingsMain.Setting.strConnectLink)
            dt = cn.GetDataTable(strTextSql, "")
        End Using
        ' The combobox shows 名称 and returns コード as SelectedValue. Both names must exist as columns
        ' in MST_TANTO.
        Me.cmbTanto.DataSource = dt
        Me.cmbTanto.DisplayMember = "名称"
        Me.cmbTanto.ValueMember = "コード"
    End Sub

    ''' <summary>
    ''' With AutoGenerateColumns off, each grid shows only its designer columns, each bound by field
    ''' name to the table set later by SetDatatable. Product-name columns take both their bound
    ''' field name and their header from SettingsHb.Setting.HbSyoLimitKomoku, so each header text
    ''' always equals its bound field name. The sales and consignment grids bind five product-name
    ''' columns, while the purchase, transfer and stocktake grids bind one.
    ''' </summary>
    Private Sub GridSetting()
        '売上のカラム設定
        Me.gridUri.AutoGenerateColumns = False
        ' Columns(Columns(name).Index) is the same column as Columns(name). Renaming a designer
        ' column without updating the name here fails, because Columns(name) then returns Nothing.
        Me.gridUri.Columns(Me.gridUri.Columns("clmUriId").Index).DataPropertyName = "ID"
        Me.gridUri.Columns(Me.gridUri.Columns("clmUriInputDate").Index).DataPropertyName = "入力日付"
        Me.gridUri.Columns(Me.gridUri.Columns("clmUriTerminalId").Index).DataPropertyName = "端末ID"
        Me.gridUri.Columns(Me.gridUri.Columns("clmUriDenNo").Index).DataPropertyName = "伝票番号"
        Me.gridUri.Columns(Me.gridUri.Columns("clmUriDenDate").Index).DataPropertyName = "日付"
        Me.gridUri.Columns(Me.gridUri.Columns("clmUriTantoCode").Index).DataPropertyName = "担当者コード"
        Me.gridUri.Columns(Me.gridUri.Columns("clmUriTantoNm").Index).DataPropertyName = "担当者名"
        Me.gridUri.Columns(Me.gridUri.Columns("clmUriSoukoCode").Index).DataPropertyName = "倉庫コード"
        Me.gridUri.Columns(Me.gridUri.Columns("clmUriSoukoNm").Index).DataPropertyName = "倉庫名"
        Me.gridUri.Columns(Me.gridUri.Columns("clmUriTokuiCode").Index).DataPropertyName = "得意先コード"
        Me.gridUri.Columns(Me.gridUri.Columns("clmUriTokuiNm").Index).DataPropertyName = "得意先名"
        Me.gridUri.Columns(Me.gridUri.Columns("clmUriUseCode").Index).DataPropertyName = "使用コード"
        Me.gridUri.Columns(Me.gridUri.Columns("clmUriSyoCode").Index).DataPropertyName = "商品コード"
        ' Product-name fields are resolved through the settings lookup rather than fixed strings,
        ' so the bound field must exist under the name the lookup returns.
        Me.gridUri.Columns(Me.gridUri.Columns("clmUriSyoNm1").Index).DataPropertyName = SettingsHb.Setting.HbSyoLimitKomoku("商品名１")
        Me.gridUri.Columns(Me.gridUri.Columns("clmUriSyoNm2").Index).DataPropertyName = SettingsHb.Setting.HbSyoLimitKomoku("商品名２")
        Me.gridUri.Columns(Me.gridUri.Columns("clmUriSyoNm3").Index).DataPropertyName = SettingsHb.Setting.HbSyoLimitKomoku("商品名３")
        Me.gridUri.Columns(Me.gridUri.Columns("clmUriSyoNm4").Index).DataPropertyName = SettingsHb.Setting.HbSyoLimitKomoku("商品名４")
        Me.gridUri.Columns(Me.gridUri.Columns("clmUriSyoNm5").Index).DataPropertyName = SettingsHb.Setting.HbSyoLimitKomoku("商品名５")
        Me.gridUri.Columns(Me.gridUri.Columns("clmUriSu").Index).DataPropertyName = "数量"
        Me.gridUri.Columns(Me.gridUri.Columns("clmUriTank").Index).DataPropertyName = "単価"
        Me.gridUri.Columns(Me.gridUri.Columns("clmUriKin").Index).DataPropertyName = "金額"
        '売上のヘッダーテキスト
        Me.gridUri.Columns(Me.gridUri.Columns("clmUriSyoNm1").Index).HeaderText = SettingsHb.Setting.HbSyoLimitKomoku("商品名１")
        ' The headers repeat the same lookups as the bindings above, so each product-name column
        ' is labelled with the field name it shows.
        Me.gridUri.Columns(Me.gridUri.Columns("clmUriSyoNm2").Index).HeaderText = SettingsHb.Setting.HbSyoLimitKomoku("商品名２")
        Me.gridUri.Columns(Me.gridUri.Columns("clmUriSyoNm3").Index).HeaderText = SettingsHb.Setting.HbSyoLimitKomoku("商品名３")
        Me.gridUri.Columns(Me.gridUri.Columns("clmUriSyoNm4").Index).HeaderText = SettingsHb.Setting.HbSyoLimitKomoku("商品名４")
        Me.gridUri.Columns(Me.gridUri.Columns("clmUriSyoNm5").Index).HeaderText = SettingsHb.Setting.HbSyoLimitKomoku("商品名５")

        '仕入のカラム設定
        Me.gridShi.AutoGenerateColumns = False
        ' The purchase grid lists its number column before its date column, unlike the sales grid.
        ' Binding is by field name, so this order has no effect on the display.
        Me.gridShi.Columns(Me.gridShi.Columns("clmShiId").Index).DataPropertyName = "ID"
        Me.gridShi.Columns(Me.gridShi.Columns("clmShiDenNo").Index).DataPropertyName = "伝票番号"
        Me.gridShi.Columns(Me.gridShi.Columns("clmShiInputDate").Index).DataPropertyName = "入力日付"
        Me.gridShi.Columns(Me.gridShi.Columns("clmShiTerminalId").Index).DataPropertyName = "端末ID"
        Me.gridShi.Columns(Me.gridShi.Columns("clmShiDenDate").Index).DataPropertyName = "日付"
        Me.gridShi.Columns(Me.gridShi.Columns("clmShiTantoCode").Index).DataPropertyName = "担当者コード"
        Me.gridShi.Columns(Me.gridShi.Columns("clmShiTantoNm").Index).DataPropertyName = "担当者名"
        Me.gridShi.Columns(Me.gridShi.Columns("clmShiSoukoCode").Index).DataPropertyName = "倉庫コード"
        Me.gridShi.Columns(Me.gridShi.Columns("clmShiSoukoNm").Index).DataPropertyName = "倉庫名"
        Me.gridShi.Columns(Me.gridShi.Columns("clmShiShiireCode").Index).DataPropertyName = "仕入先コード"
        Me.gridShi.Columns(Me.gridShi.Columns("clmShiShiireNm").Index).DataPropertyName = "仕入先名"
        Me.gridShi.Columns(Me.gridShi.Columns("clmShiUseCode").Index).DataPropertyName = "使用コード"
        Me.gridShi.Columns(Me.gridShi.Columns("clmShiSyoCode").Index).DataPropertyName = "商品コード"
        Me.gridShi.Columns(Me.gridShi.Columns("clmShiSyoNm1").Index).DataPropertyName = SettingsHb.Setting.HbSyoLimitKomoku("商品名１")
        Me.gridShi.Columns(Me.gridShi.Columns("clmShiSu").Index).DataPropertyName = "数量"
        Me.gridShi.Columns(Me.gridShi.Columns("clmShiTank").Index).DataPropertyName = "単価"
        Me.gridShi.Columns(Me.gridShi.Columns("clmShiKin").Index).DataPropertyName = "金額"
        '仕入のヘッダーテキスト
        Me.gridShi.Columns(Me.gridShi.Columns("clmShiSyoNm1").Index).HeaderText = SettingsHb.Setting.HbSyoLimitKomoku("商品名１")

        '振替のカラム設定
        Me.gridFuri.AutoGenerateColumns = False
        Me.gridFuri.Columns(Me.gridFuri.Columns("clmFuriId").Index).DataPropertyName = "ID"
        Me.gridFuri.Columns(Me.gridFuri.Columns("clmFuriInputDate").Index).DataPropertyName = "入力日付"
        Me.gridFuri.Columns(Me.gridFuri.Columns("clmFuriTerminalId").Index).DataPropertyName = "端末ID"
        Me.gridFuri.Columns(Me.gridFuri.Columns("clmFuriDenDate").Index).DataPropertyName = "日付"
        Me.gridFuri.Columns(Me.gridFuri.Columns("clmFuriTantoCode").Index).DataPropertyName = "担当者コード"
        Me.gridFuri.Columns(Me.gridFuri.Columns("clmFuriTantoNm").Index).DataPropertyName = "担当者名"
        ' The transfer grid has separate outgoing and incoming warehouse pairs in place of the
        ' single warehouse pair used by the other grids.
        Me.gridFuri.Columns(Me.gridFuri.Columns("clmFuriSyuSoukoCode").Index).DataPropertyName = "出庫倉庫コード"
        Me.gridFuri.Columns(Me.gridFuri.Columns("clmFuriSyuSoukoNm").Index).DataPropertyName = "出庫倉庫"
        Me.gridFuri.Columns(Me.gridFuri.Columns("clmFuriNyuSoukoCode").Index).DataPropertyName = "入庫倉庫コード"
        Me.gridFuri.Columns(Me.gridFuri.Columns("clmFuriNyuSoukoNm").Index).DataPropertyName = "入庫倉庫"
        Me.gridFuri.Columns(Me.gridFuri.Columns("clmFuriUseCode").Index).DataPropertyName = "使用コード"
        Me.gridFuri.Columns(Me.gridFuri.Columns("clmFuriSyoCode").Index).DataPropertyName = "商品コード"
        Me.gridFuri.Columns(Me.gridFuri.Columns("clmFuriSyoNm1").Index).DataPropertyName = SettingsHb.Setting.HbSyoLimitKomoku("商品名１")
        Me.gridFuri.Columns(Me.gridFuri.Columns("clmFuriSu").Index).DataPropertyName = "数量"
        '振替のヘッダーテキスト
        Me.gridFuri.Columns(Me.gridFuri.Columns("clmFuriSyoNm1").Index).HeaderText = SettingsHb.Setting.HbSyoLimitKomoku("商品名１")

        '棚卸のカラム設定
        Me.gridTana.AutoGenerateColumns = False
        Me.gridTana.Columns(Me.gridTana.Columns("clmTanaId").Index).DataPropertyName = "ID"
        Me.gridTana.Columns(Me.gridTana.Columns("clmTanaInputDate").Index).DataPropertyName = "入力日付"
        Me.gridTana.Columns(Me.gridTana.Columns("clmTanaTerminalId").Index).DataPropertyName = "端末ID"
        Me.gridTana.Columns(Me.gridTana.Columns("clmTanaDenDate").Index).DataPropertyName = "日付"
        Me.gridTana.Columns(Me.gridTana.Columns("clmTanaTantoCode").Index).DataPropertyName = "担当者コード"
        Me.gridTana.Columns(Me.gridTana.Columns("clmTanaTantoNm").Index).DataPropertyName = "担当者名"
        Me.gridTana.Columns(Me.gridTana.Columns("clmTanaSoukoCode").Index).DataPropertyName = "倉庫コード"
        Me.gridTana.Columns(Me.gridTana.Columns("clmTanaSoukoNm").Index).DataPropertyName = "倉庫名"
        Me.gridTana.Columns(Me.gridTana.Columns("clmTanaUseCode").Index).DataPropertyName = "使用コード"
        Me.gridTana.Columns(Me.gridTana.Columns("clmTanaSyoCode").Index).DataPropertyName = "商品コード"
        Me.gridTana.Columns(Me.gridTana.Columns("clmTanaSyoNm1").Index).DataPropertyName = SettingsHb.Setting.HbSyoLimitKomoku("商品名１")
        Me.gridTana.Columns(Me.gridTana.Columns("clmTanaSu").Index).DataPropertyName = "数量"
        '棚卸のヘッダーテキスト
        Me.gridTana.Columns(Me.gridTana.Columns("clmTanaSyoNm1").Index).HeaderText = SettingsHb.Setting.HbSyoLimitKomoku("商品名１")

        '委託のカラム設定
        Me.gridItaku.AutoGenerateColumns = False
        Me.gridItaku.Columns(Me.gridItaku.Columns("clmItakuId").Index).DataPropertyName = "ID"
        Me.gridItaku.Columns(Me.gridItaku.Columns("clmItakuInputDate").Index).DataPropertyName = "入力日付"
        Me.gridItaku.Columns(Me.gridItaku.Columns("clmItakuTerminalId").Index).DataPropertyName = "端末ID"
        Me.gridItaku.Columns(Me.gridItaku.Columns("clmItakuDenDate").Index).DataPropertyName = "日付"
        Me.gridItaku.Columns(Me.gridItaku.Columns("clmItakuTantoCode").Index).DataPropertyName = "担当者コード"
        Me.gridItaku.Columns(Me.gridItaku.Columns("clmItakuTantoNm").Index).DataPropertyName = "担当者名"
        Me.gridItaku.Columns(Me.gridItaku.Columns("clmItakuSyuSoukoCode").Index).DataPropertyName = "出庫倉庫コード"
        ' The consignment grid reuses the outgoing and incoming warehouse column names but binds
        ' their name columns to 委託元名 and 委託先名. It has quantity and unit-price columns but no
        ' amount column.
        Me.gridItaku.Columns(Me.gridItaku.Columns("clmItakuSyuSoukoNm").Index).DataPropertyName = "委託元名"
        Me.gridItaku.Columns(Me.gridItaku.Columns("clmItakuNyuSoukoCode").Index).DataPropertyName = "入庫倉庫コード"
        Me.gridItaku.Columns(Me.gridItaku.Columns("clmItakuNyuSoukoNm").Index).DataPropertyName = "委託先名"
        Me.gridItaku.Columns(Me.gridItaku.Columns("clmItakuUseCode").Index).DataPropertyName = "使用コード"
        Me.gridItaku.Columns(Me.gridItaku.Columns("clmItakuSyoCode").Index).DataPropertyName = "商品コード"
        Me.gridItaku.Columns(Me.gridItaku.Columns("clmItakuSyoNm1").Index).DataPropertyName = SettingsHb.Setting.HbSyoLimitKomoku("商品名１")
        Me.gridItaku.Columns(Me.gridItaku.Columns("clmItakuSyoNm2").Index).DataPropertyName = SettingsHb.Setting.HbSyoLimitKomoku("商品名２")
        Me.gridItaku.Columns(Me.gridItaku.Columns("clmItakuSyoNm3").Index).DataPropertyName = SettingsHb.Setting.HbSyoLimitKomoku("商品名３")
        Me.gridItaku.Columns(Me.gridItaku.Columns("clmItakuSyoNm4").Index).DataPropertyName = SettingsHb.Setting.HbSyoLimitKomoku("商品名４")
        Me.gridItaku.Columns(Me.gridItaku.Columns("clmItakuSyoNm5").Index).DataPropertyName = SettingsHb.Setting.HbSyoLimitKomoku("商品名５")
        Me.gridItaku.Columns(Me.gridItaku.Columns("clmItakuSu").Index).DataPropertyName = "数量"
        Me.gridItaku.Columns(Me.gridItaku.Columns("clmItakuTank").Index).DataPropertyName = "単価"
        ' The header texts for the five consignment product-name columns follow, using the same
        ' lookups as their bindings.
        Me.gridItaku.Columns(Me.gridItaku.Columns("clmItakuSyoNm1").Index).HeaderText = SettingsHb.Setting.HbSyoLimitKomoku("商品名１")
        Me.gridItaku.Columns(Me.gridItaku.Columns("clmItakuSyoNm2").Index).HeaderText = SettingsHb.Setting.HbSyoLimitKomoku("商品名２")
        Me.gridItaku.Columns(Me.gridItaku.Columns("clmItakuSyoNm3").Index).HeaderText = SettingsHb.Setting.HbSyoLimitKomoku("商品名３")
        Me.gridItaku.Columns(Me.gridItaku.Columns("clmItakuSyoNm4").Index).HeaderText = SettingsHb.Setting.HbSyoLimitKomoku("商品名４")
        Me.gridItaku.Columns(Me.gridItaku.Columns("clmItakuSyoNm5").Index).HeaderText = SettingsHb.Setting.HbSyoLimitKomoku("商品名５")

    End Sub

    'ファンクションボタン
    Private Sub FuncButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' FinishedFlg is set only at the end of the constructor.
        If FinishedFlg = False Then Return '処理が終了していない場合は、終了

        '処理開始
        Call MenuUtils.StatusToolStrip("", False, Me.ParentForm, False)

        ' Tag must convert to an integer. An empty Tag gives 0 and falls to Case Else, while a
        ' non-numeric string makes CInt throw.
        Dim btn As Button = DirectCast(sender, Button)
        Select Case CInt(btn.Tag)
            ' Tags 1, 2, 6 and 7 have empty cases, so those buttons only trigger the status-strip
            ' call above.
            Case 1
            Case 2
            Case 3 '印刷プレビュー
                ' False opens a preview, while True (tag 4) prints.
                Print(False)
            Case 4 '印刷
                Print(True)
            Case 5 '委託の送り状作成
                ' Consignment slips are created only while the consignment tab is selected. The
                ' grid commits any pending cell edit first, so the value being typed is in the
                ' bound data when CreateConsignSlip runs.
                If Me.tabControl1.SelectedIndex <> HtDataType.Itaku Then Return
                Me.gridItaku.CommitEdit(DataGridViewDataErrorContexts.Commit)
                CreateConsignSlip()
            Case 6
            Case 7
            Case 8
                ' Reloads the view of the currently selected tab, without clearing the filter
                ' inputs.
                Me.Setdataview(CType(Me.tabControl1.SelectedIndex, HtDataType))
            Case 9
                ' Deletes the selected lines through SelectLineDelete.
                Call SelectLineDelete()
            Case 10 'データ編集
                ' Edits the selected row of the current tab's grid. That grid needs at least one
                ' selected row, or SelectedRows(0) throws.
                DataEdit(dgv(Me.tabControl1.SelectedIndex).SelectedRows(0).Index)
            Case 11
                ' The filter inputs are cleared before the current tab's view is rebuilt, so the
                ' refresh runs against empty filters.
                Me.Initialize()
                Me.Setdataview(CType(Me.tabControl1.SelectedIndex, HtDataType))
            Case 12
                ' Closes the form. Once it is disposed, Form_Disposed clears the shared instance.
                Me.Close()

            ' Any Tag outside 1 to 12, including 0 from an empty Tag, does nothing.
            Case Else
        End Select
    End Sub

#End Region
End Class
