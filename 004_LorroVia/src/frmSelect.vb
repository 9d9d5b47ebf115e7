Imports Common
Imports DatabaseAccess
Imports System.Text.RegularExpressions

''' <summary>
''' Holds the search dialog's state and logic: the base query, the query currently shown (with its
''' filter and sort), and the table behind the virtual list.
''' </summary>
Public Class frmSelect

#Region "プロパティ"

    '20100304 ADD
    'エラー事由：検索ダイアログの機能追加
    Public Enum SelectMaster
        ''' <summary>
        ''' Chooses which master table the dialog searches. frmSelect_Load uses it to fill the
        ''' search-item combo and set the title, and the sort and search code use it to map column
        ''' names and combo indexes to SQL columns.
        ''' </summary>
        Syohin
        Tokui
        Shiire
        Tanto
        Souko
        unit
    End Enum

    ''' <summary>
    ''' strSQL becomes the base query for the whole dialog. Sorting and searching rebuild SQL by
    ''' cutting at the first "ORDER BY", so the query needs that clause for either to change the
    ''' list.
    ''' </summary>
    Public Sub New(ByVal strSQL As String)
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        DefSQL = strSQL
    End Sub

    ''' <summary>
    ''' Must be set before the form loads, because frmSelect_Load reads it to build the search-item
    ''' list and the title.
    ''' </summary>
    Public Property SelectMst As SelectMaster
    ''' <summary>
    ''' Result of the dialog: the first-column text of the chosen row, set just before the form
    ''' closes so the caller can read it afterwards.
    ''' </summary>
    Public Property SelectKoumoku As String

#End Region

#Region "定数"

    ''' <summary>
    ''' Items view over listItem, created in ShowListView; in virtual mode, indexing it raises
    ''' RetrieveVirtualItem, so SelectList gets rows built from Listdt.
    ''' </summary>
    Private listViewItemCollection As System.Windows.Forms.ListView.ListViewItemCollection
    ''' <summary>
    ''' Live selected-index collection of listItem, set in ShowListView; SelectList reads it, so it
    ''' is Nothing until a list has been shown.
    ''' </summary>
    Private listViewItemSelection As System.Windows.Forms.ListView.SelectedIndexCollection
    ''' <summary>
    ''' Unfiltered, unsorted query passed to the constructor; every reset and search starts again
    ''' from its text before "ORDER BY".
    ''' </summary>
    Dim DefSQL As String = ""
    ''' <summary>
    ''' Query behind the list now shown; column sorts replace its ORDER BY tail, and searches keep
    ''' that tail so the chosen sort survives a new filter.
    ''' </summary>
    Dim GridSql As String = ""

    'ファンクションボタン
    Dim FuncButtons() As Button

    ''検索種類インデックス
    Private _SearchQueryIndex As Integer
    ''検索テキスト
    Private _SearchText As String

    ''' <summary>
    ''' Assigned nowhere in the code shown.
    ''' </summary>
    Private ButtonNm As String

    'ソート用
    Private Listdt As DataTable

#End Region

#Region "フォームイベント"

    '----------------------
    'フォームロード
    '----------------------
    Private Sub frmSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        '処理グループボタン一覧
        FuncButtons = New Button() {ButtonF1, ButtonF2, ButtonF3, ButtonF4, ButtonF5, ButtonF6, ButtonF7, ButtonF8, ButtonF9, ButtonF10, ButtonF11, ButtonF12}
        ' F1 to F12 share one handler that tells the buttons apart by their Tag, so the key
        ' handler can reuse it.
        For i As Integer = 0 To FuncButtons.Length - 1
            AddHandler FuncButtons(i).Click, AddressOf FuncButton_Click
        Next

        ' The combo items for each master are listed in the order SetCondition expects. For
        ' example, index 3 for Syohin is "商品コード" and maps to MST_SYOHIN.商品コード, so both lists must
        ' change together.
        Select Case Me.SelectMst
            Case SelectMaster.Syohin
                Me.cmbKoumoku.Items.AddRange(New String() {"名称1", "名称2", "使用コード", "商品コード", "検索コード", "商品分類1", "使用単価", "標準単価", "売価1", "売価2", "売価3", "売価4", "売価5", "原価"})
                Text = "商品検索"
            Case SelectMaster.Tokui
                Me.cmbKoumoku.Items.AddRange(New String() {"名称1", "名称2", "使用コード", "得意先コード", "検索コード", "得意先分類1", "住所1", "住所2", "電話番号"})
                Text = "得意先検索"
            Case SelectMaster.Shiire
                Me.cmbKoumoku.Items.AddRange(New String() {"名称1", "名称2", "使用コード", "仕入先コード", "検索コード", "仕入先分類1", "住所1", "住所2", "電話番号"})
                Text = "仕入先検索"
            Case SelectMaster.Souko
                Me.cmbKoumoku.Items.AddRange(New String() {"使用コード", "倉庫コード", "検索コード", "名称"})
                Text = "倉庫検索"
            Case SelectMaster.Tanto
                Me.cmbKoumoku.Items.AddRange(New String() {"使用コード", "担当者コード", "検索コード", "名称"})
                Text = "担当者検索"
            Case SelectMaster.unit
                Me.cmbKoumoku.Items.AddRange(New String() {"使用コード", "単位コード", "検索コード", "名称"})
                Text = "単位検索"
            ' Reached only for a SelectMst value outside the six named members.
            Case Else
                Me.cmbKoumoku.Items.Add("コード")
        End Select

        ' Selecting item 0 makes SearchQueryIndex valid before the first search; with no items it
        ' stays at -1.
        If cmbKoumoku.Items.Count > 0 Then
            cmbKoumoku.SelectedIndex = 0
        End If

        ' Loads the full base query; the list's first row is then selected and focused in
        ' frmSelect_Shown.
        InitList()
    End Sub

    '----------------------
    'フォームShown
    '----------------------
    Private Sub frmSelect_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        'リストビューにフォーカスを設定
        If Me.listItem.Items.Count > 0 Then
            ' Runs after Load, which put focus on the search box; when rows exist, focus moves to
            ' the list so Enter picks the first row straight away.
            Me.listItem.Items(0).Selected = True
            Me.listItem.Select()
        End If
    End Sub

#End Region

#Region "キー制御"

    '---------------------------------
    'フォームキーダウン
    '---------------------------------
    Private Sub frmSelect_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode
            Case Keys.Enter
                ' Enter on the focused list confirms the selection and closes the dialog, so it
                ' must be checked before the focus-moving logic below.
                If listItem.Focused Then
                    Call SelectList()
                    Exit Sub
                End If

                'リターン押下にてフォーカスを次のコントロールへ移す
                Dim isMultilineTextBox As Boolean = False
                ' Focus stays put only for Ctrl+Enter in a multiline TextBox; every other Enter
                ' moves focus.
                If TypeOf Me.ActiveControl Is System.Windows.Forms.TextBox AndAlso _
                              (e.Modifiers And Keys.Control) = Keys.Control Then

                    Dim cntl As TextBox = DirectCast(Me.ActiveControl, System.Windows.Forms.TextBox)
                    If cntl.Multiline Then
                        isMultilineTextBox = True
                    End If
                End If
                If Not isMultilineTextBox Then
                    ' The value is passed as SelectNextControl's forward argument, so plain Enter
                    ' moves forward and Shift+Enter moves back. The Keys.Up test never changes it
                    ' here, because this branch runs only for Enter.
                    Dim reverse As Boolean = Not (e.Modifiers = Keys.Shift)
                    reverse = reverse AndAlso Not (e.KeyCode = Keys.Up)
                    Me.SelectNextControl(Me.ActiveControl, reverse, True, True, True)
                End If


            Case Keys.Escape
                Me.Close()
            Case Keys.F1
                ' Function keys go to the same handler as a button click; the event argument is
                ' Nothing, which the handler never reads.
                FuncButton_Click(Me.ButtonF1, Nothing)
            Case Keys.F2
                FuncButton_Click(Me.ButtonF2, Nothing)
            Case Keys.F3
                FuncButton_Click(Me.ButtonF3, Nothing)
            Case Keys.F4
                FuncButton_Click(Me.ButtonF4, Nothing)

            Case Keys.F5
                FuncButton_Click(Me.ButtonF5, Nothing)
            Case Keys.F6
                FuncButton_Click(Me.ButtonF6, Nothing)
            Case Keys.F7
                FuncButton_Click(Me.ButtonF7, Nothing)
            Case Keys.F8
                FuncButton_Click(Me.ButtonF8, Nothing)

            Case Keys.F9
                FuncButton_Click(Me.ButtonF9, Nothing)
            Case Keys.F10
                FuncButton_Click(Me.ButtonF10, Nothing)
            Case Keys.F11
                FuncButton_Click(Me.ButtonF11, Nothing)
            Case Keys.F12
                FuncButton_Click(Me.ButtonF12, Nothing)

        End Select
    End Sub

#End Region

#Region "ファンクションキー制御"

    '-------------------
    'FuncButton_Click
    '-------------------
    Private Sub FuncButton_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' The Tag is converted with CInt, so each function button needs a numeric Tag; only 11
        ' (reload the full list) and 12 (close) act here.
        Dim btn As Button = DirectCast(sender, Button)
        'ボタンインデックスでイベント分け
        Select Case CInt(btn.Tag)
            Case 1

            Case 2

            Case 3

            Case 4

            Case 5

            Case 6

            Case 7

            Case 8

            Case 9

            Case 10

            Case 11
                ' Clears the search box and reloads the unfiltered base query, dropping any column
                ' sort as well.
                InitList()
            Case 12
                Me.Close()
        End Select
    End Sub

#End Region

#Region "リスト作成"

    '----------------------
    'リスト作成処理
    '----------------------
    Private Sub InitList()

        'カーソルをビジー状態にする
        Cursor = Cursors.WaitCursor

        'テキストクリア
        Me.txtSearchNm.Clear()

        '初期SQLを受け渡し
        GridSql = DefSQL

        '件数表示とリスト表示
        lblKensu.Text = ShowListView(Me.listItem, DefSQL).ToString()

        'テキストにフォーカス
        Me.txtSearchNm.Select()

        'カーソルを元に戻す
        Cursor = Cursors.Default

    End Sub

#End Region

#Region "ソート"

    ''' <summary>
    ''' Sorts in the database, not in the list. The clicked column's header text is mapped to an
    ''' ORDER BY clause for the current master, and that clause replaces the ORDER BY tail of
    ''' GridSql before the query is run again.
    ''' </summary>
    Private Sub listItem_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles listItem.ColumnClick
        Try
            ' Static, so the flag lives with this form instance and is shared by all columns.
            ' Because it starts True, the first click on any column sorts descending, and each
            ' successful re-query flips it for the next click.
            Static m_bAscending As Boolean = True ' 昇順フラグ
            Dim dbName As String = ""
            Select Case SelectMst
                Case SelectMaster.Syohin
                    ' Matching is on header text, which comes from the DataTable column names in
                    ' ShowListView, so these strings must equal the query's column aliases.
                    Select Case Me.listItem.Columns(e.Column).Text '列名によって処理を分岐
                        Case "使用コード"
                            dbName = "ORDER BY MST_SYOHIN.コード"
                        Case "商品コード"
                            dbName = "ORDER BY MST_SYOHIN.商品コード"
                        Case "検索コード"
                            dbName = "ORDER BY MST_SYOHIN.検索コード"
                        Case "商品分類1"
                            ' The category column sorts by the joined category table's name, so
                            ' the base query has to include that table.
                            dbName = "ORDER BY MST_SYOBUN1.名称"
                        Case "名称1"
                            dbName = "ORDER BY MST_SYOHIN.名称1"
                        Case "名称2"
                            dbName = "ORDER BY MST_SYOHIN.名称2"
                        Case "売価1"
                            dbName = "ORDER BY MST_SYOHIN.売価1"
                        Case "売価2"
                            dbName = "ORDER BY MST_SYOHIN.売価2"
                        Case "売価3"
                            dbName = "ORDER BY MST_SYOHIN.売価3"
                        Case "売価4"
                            dbName = "ORDER BY MST_SYOHIN.売価4"
                        Case "売価5"
                            dbName = "ORDER BY MST_SYOHIN.売価5"
                        Case "原価"
                            dbName = "ORDER BY MST_SYOHIN.原価"
                        ' Any header not listed (such as the price columns in the Syohin list)
                        ' leaves the order unchanged.
                        Case Else
                            Exit Sub '上記以外の列名(空白列など)であれば処理を中断する
                    End Select

                Case SelectMaster.Tokui
                    Select Case Me.listItem.Columns(e.Column).Text '列名によって処理を分岐
                        Case "使用コード"
                            dbName = "ORDER BY MST_TOKUI.コード"
                        Case "得意先コード"
                            dbName = "ORDER BY MST_TOKUI.得意先コード"
                        Case "検索コード"
                            dbName = "ORDER BY MST_TOKUI.検索コード"
                        Case "得意先分類1"
                            dbName = "ORDER BY MST_TOKUIBUN1.名称"
                        Case "名称1"
                            dbName = "ORDER BY MST_TOKUI.名称1"
                        Case "名称2"
                            dbName = "ORDER BY MST_TOKUI.名称2"
                        Case "住所1"
                            dbName = "ORDER BY MST_TOKUI.住所1"
                        Case "住所2"
                            dbName = "ORDER BY MST_TOKUI.住所2"
                        Case "電話番号"
                            dbName = "ORDER BY MST_TOKUI.電話番号"
                        Case Else
                            Exit Sub '上記以外の列名(空白列など)であれば処理を中断する
                    End Select

                Case SelectMaster.Shiire ' 処理分類
                    Select Case Me.listItem.Columns(e.Column).Text '列名によって処理を分岐
                        Case "使用コード"
                            dbName = "ORDER BY MST_SHIIRE.コード"
                        Case "仕入先コード"
                            dbName = "ORDER BY MST_SHIIRE.仕入先コード"
                        Case "検索コード"
                            dbName = "ORDER BY MST_SHIIRE.検索コード"
                        Case "仕入先分類1"
                            dbName = "ORDER BY MST_SHIIREBUN1.名称"
                        Case "名称1"
                            dbName = "ORDER BY MST_SHIIRE.名称1"
                        Case "名称2"
                            dbName = "ORDER BY MST_SHIIRE.名称2"
                        Case "住所1"
                            dbName = "ORDER BY MST_SHIIRE.住所1"
                        Case "住所2"
                            dbName = "ORDER BY MST_SHIIRE.住所2"
                        Case "電話番号"
                            dbName = "ORDER BY MST_SHIIRE.電話番号"
                        Case Else
                            Exit Sub '上記以外の列名(空白列など)であれば処理を中断する
                    End Select

                Case SelectMaster.Tanto ' 処理分類
                    Select Case Me.listItem.Columns(e.Column).Text '列名によって処理を分岐
                        Case "使用コード"
                            ' Cdbl makes codes sort as numbers in the Jet query, so "10" comes
                            ' after "9" instead of before "2".
                            dbName = "ORDER BY Cdbl(MST_TANTO.コード)"
                        Case "担当者コード"
                            dbName = "ORDER BY Cdbl(MST_TANTO.担当者コード)"
                        Case "検索コード"
                            dbName = "ORDER BY MST_TANTO.検索コード"
                        Case "名称"
                            dbName = "ORDER BY MST_TANTO.名称"
                        Case Else
                            Exit Sub '上記以外の列名(空白列など)であれば処理を中断する
                    End Select

                Case SelectMaster.Souko ' 処理分類
                    Select Case Me.listItem.Columns(e.Column).Text '列名によって処理を分岐
                        Case "使用コード"
                            dbName = "ORDER BY Cdbl(MST_SOUKO.コード)"
                        Case "倉庫コード"
                            dbName = "ORDER BY Cdbl(MST_SOUKO.倉庫コード)"
                        Case "検索コード"
                            dbName = "ORDER BY MST_SOUKO.検索コード"
                        Case "名称"
                            dbName = "ORDER BY MST_SOUKO.名称"
                        Case Else
                            Exit Sub '上記以外の列名(空白列など)であれば処理を中断する
                    End Select

                Case SelectMaster.unit ' 処理分類
                    Select Case Me.listItem.Columns(e.Column).Text '列名によって処理を分岐
                        Case "使用コード"
                            dbName = "ORDER BY Cdbl(MST_UNIT.コード)"
                        Case "単位コード"
                            dbName = "ORDER BY Cdbl(MST_UNIT.単位コード)"
                        Case "検索コード"
                            dbName = "ORDER BY MST_UNIT.検索コード"
                        Case "名称"
                            dbName = "ORDER BY MST_UNIT.名称"
                        Case Else
                            Exit Sub '上記以外の列名(空白列など)であれば処理を中断する
                    End Select

            End Select

            ' Example: with the flag True, clicking "名称1" in the Syohin list gives "ORDER BY
            ' MST_SYOHIN.名称1 DESC"; the next click gives ASC.
            If m_bAscending Then
                dbName += " DESC"
            Else
                dbName += " ASC"
            End If
            If Not String.IsNullOrEmpty(GridSql) Then
                Dim sqlcmd As String = ""
                Dim data As String = "ORDER BY"
                Dim temp As Integer = GridSql.IndexOf(data)
                If temp >= 0 Then
                    ' Keeps everything before the first "ORDER BY", including any WHERE added by a
                    ' search, and appends the new clause. For example, "SELECT … WHERE x ORDER BY
                    ' a" becomes "SELECT … WHERE x ORDER BY MST_SYOHIN.名称1 DESC".
                    sqlcmd = GridSql.Remove(temp, GridSql.Length - temp) + dbName
                End If
                GridSql = sqlcmd
                ShowListView(Me.listItem, GridSql) '=======================ソートした値でリストを再表示する
                ' The flag flips only after the query has run; an exception skips this, so the
                ' next click tries the same direction again.
                m_bAscending = Not m_bAscending
            End If

        Catch ex As Exception
            ' Any failure while building or running the sorted query is shown as a message instead
            ' of being thrown.
            MessageBoxEx.Show(Me.ParentForm, ex.Message)
        End Try

    End Sub

#End Region

#Region "リスト選択制御"


    '--------------------------
    'リストダブルクリック
    '--------------------------
    Private Sub listItem_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles listItem.DoubleClick
        Call SelectList()
    End Sub

#End Region

#Region "関数"

    '--------------------
    '送り先選択後処理
    '--------------------
    Private Sub SelectList()
        ' Does nothing when no row is selected, so Enter or a double-click on an empty list leaves
        ' the dialog open.
        If Me.listViewItemSelection.Count > 0 Then
            ' Every branch stores the first cell of the row; if several rows are selected, the
            ' last index in the collection wins.
            For Each index As Integer In Me.listViewItemSelection
                Select Case Me.SelectMst
                    Case SelectMaster.Syohin
                        Me.SelectKoumoku = Me.listViewItemCollection(index).SubItems(0).Text
                    Case SelectMaster.Tokui
                        Me.SelectKoumoku = Me.listViewItemCollection(index).SubItems(0).Text
                    Case SelectMaster.Shiire
                        Me.SelectKoumoku = Me.listViewItemCollection(index).SubItems(0).Text
                    Case SelectMaster.Souko
                        Me.SelectKoumoku = Me.listViewItemCollection(index).SubItems(0).Text
                    Case SelectMaster.Tanto
                        Me.SelectKoumoku = Me.listViewItemCollection(index).SubItems(0).Text
                    Case SelectMaster.unit
                        Me.SelectKoumoku = Me.listViewItemCollection(index).SubItems(0).Text
                    Case Else
                        Me.SelectKoumoku = Me.listViewItemCollection(index).SubItems(0).Text
                End Select
            Next

            ' Closing is the signal to the caller that SelectKoumoku holds the chosen value.
            Me.Close()
        End If
    End Sub

    '----------------
    '仮想リスト関数
    '----------------
    Private Sub lvwRead_RetrieveVirtualItem(ByVal sender As Object, ByVal e As System.Windows.Forms.RetrieveVirtualItemEventArgs)
        Try
            ' Builds each visible row when the ListView asks for it: e.ItemIndex is the DataTable
            ' row index, and every column is turned into a string, with DBNull shown as an empty
            ' cell.
            Dim dr As DataRow = Listdt.Rows(e.ItemIndex)
            Dim idx As Integer = Listdt.Columns.Count - 1
            Dim lvsi(idx) As String
            For ii As Integer = 0 To idx
                If dr(ii) Is DBNull.Value Then
                    lvsi(ii) = ""
                Else
                    lvsi(ii) = Convert.ToString(dr(ii))
                End If
            Next
            e.Item = New ListViewItem(lvsi)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    '----------------------
    'リストビュー表示処理
    '----------------------
    Public Function ShowListView(ByRef lv As ListViewEx, ByVal strSQL As String) As Double

        ' Runs strSQL against the Jet database and shows the result in lv in virtual mode. It
        ' returns the row count (lv.Items.Count), which callers put in the count label; any
        ' failure is thrown to the caller.
        Try

            Listdt = New DataTable
            Using db As New JetDbAccess(Common.SettingsMain.Setting.strConnectLink)
                Listdt = db.GetDataTable(strSQL, "")
            End Using

            With lv
                ' Hiding the list and wrapping changes in BeginUpdate/EndUpdate rebuilds the
                ' columns and rows without repainting in between.
                .Visible = False
                .BeginUpdate()

                ' Leaves virtual mode first: a list in virtual mode refuses Items.Clear (Mono).
                .VirtualMode = False
                .Items.Clear()
                .Columns.Clear()

                ' One column for each DataTable column, named after it; the sort handler matches
                ' these names, and AutoResizeColumns below replaces the 200-pixel starting width.
                For c As Integer = 0 To Listdt.Columns.Count - 1
                    .Columns.Add(Listdt.Columns(c).ColumnName, 200, HorizontalAlignment.Left)
                Next
                .Dock = DockStyle.None
                .View = View.Details

                .GridLines = True
                .VirtualMode = True
                ' In virtual mode the list holds no items; its size is the DataTable row count,
                ' and rows are built on demand from Listdt.
                .VirtualListSize = Listdt.Rows.Count

                AddHandler .RetrieveVirtualItem, AddressOf lvwRead_RetrieveVirtualItem

                .AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
                .EndUpdate()
                .Visible = True

                ' The item collection and selection are taken from listItem after the refresh, so
                ' SelectList indexes the rows now shown.
                listViewItemCollection = New System.Windows.Forms.ListView.ListViewItemCollection(Me.listItem)
                listViewItemSelection = Me.listItem.SelectedIndices

                ' In virtual mode Items.Count equals VirtualListSize, so this is the number of
                ' rows the query returned.
                Return .Items.Count

            End With

        Catch ex As Exception
            Throw
        End Try

    End Function


    '----------------
    '検索テキスト制御
    '----------------
    Private Sub txtSearchNm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearchNm.KeyDown
        ' Enter runs the search. When rows are found, the first is selected and focus moves to the
        ' list, so a second Enter picks it through frmSelect_KeyDown. Otherwise the text is
        ' selected so the user can type over it.
        If e.KeyCode = Keys.Return Then
            SetCondition()
            If Me.listItem.Items.Count > 0 Then
                Me.listItem.Items(0).Selected = True
                Me.listItem.Select()
            Else
                Me.txtSearchNm.Select()
                Me.txtSearchNm.SelectAll()
            End If
        End If
    End Sub



    ''' <summary>
    ''' Maps straight to the search-item combo's index; SetCondition uses it to pick the column for
    ''' the LIKE filter.
    ''' </summary>
    Public Property SearchQueryIndex() As Integer
        Get
            Return cmbKoumoku.SelectedIndex
        End Get
        Set(ByVal value As Integer)
            cmbKoumoku.SelectedIndex = value
        End Set
    End Property

    Public Property SearchText() As String
        Get
            Return _SearchText
        End Get
        Set(ByVal value As String)
            _SearchText = value
        End Set
    End Property


    '---------------------
    '検索条件の生成処理
    '---------------------
    Private Sub SetCondition()

        ' Builds the WHERE clause from the search box and the chosen search item, then re-runs the
        ' query while keeping the current sort.
        Dim data As String = "ORDER BY"
        Dim temp As Integer

        Dim where As String = ""
        Dim search As String = Me.txtSearchNm.Text

        ' Empty search text restores the base query unsorted, as InitList does, but leaves the
        ' search box as it is.
        If String.IsNullOrEmpty(search) Then
            GridSql = DefSQL
            ShowListView(Me.listItem, DefSQL) '=======================検索文字列が無ければ全件抽出

            lblKensu.Text = Me.listItem.Items.Count.ToString()
            Exit Sub

        Else
            '2ちゃんの記事:たいした文字じゃないけど"\"もキターーーーーー
            search = Regex.Replace(search, "(\\n|\\t|\\r|\~|\(|\)|\#|\\|\/|\=|\>|\<|\+|\-|\*|\%|_|\&|\||\^|""|\[|\])", "[$1]")
            ' Doubling single quotes keeps the text inside the SQL string literal, so "O'Brien"
            ' becomes "O''Brien".
            search = search.Replace("'", "''")
        End If

        '20100308 ADD
        'エラー事由：検索ダイアログの機能追加
        Select Case SelectMst
            Case SelectMaster.Syohin
                ' The case numbers follow the combo order set in frmSelect_Load. An index with no
                ' case leaves where empty, which runs the query without a filter.
                Select Case Me.SearchQueryIndex
                    Case 0
                        ' The pattern '%…%' matches the text anywhere in the column. For example,
                        ' "abc" gives "WHERE MST_SYOHIN.名称1 Like '%abc%' ".
                        where = "WHERE MST_SYOHIN.名称1 Like '%" & search & "%' "
                    Case 1
                        where = "WHERE MST_SYOHIN.名称2 Like '%" & search & "%' "
                    Case 2
                        where = "WHERE MST_SYOHIN.コード Like '%" & search & "%' "
                    Case 3
                        where = "WHERE MST_SYOHIN.商品コード Like '%" & search & "%' "
                    Case 4
                        where = "WHERE MST_SYOHIN.検索コード Like '%" & search & "%' "
                    Case 5
                        where = "WHERE MST_SYOBUN1.名称 Like '%" & search & "%' "
                    Case 6
                        where = "WHERE MST_SYOHIN.使用単価 Like '%" & search & "%' "
                    Case 7
                        where = "WHERE MST_SYOHIN.標準単価 Like '%" & search & "%' "
                    Case 8
                        where = "WHERE MST_SYOHIN.売価1 Like '%" & search & "%' "
                    Case 9
                        where = "WHERE MST_SYOHIN.売価2 Like '%" & search & "%' "
                    Case 10
                        where = "WHERE MST_SYOHIN.売価3 Like '%" & search & "%' "
                    Case 11
                        where = "WHERE MST_SYOHIN.売価4 Like '%" & search & "%' "
                    Case 12
                        where = "WHERE MST_SYOHIN.売価5 Like '%" & search & "%' "
                    Case 13
                        where = "WHERE MST_SYOHIN.原価 Like '%" & search & "%' "
                End Select

            Case SelectMaster.Tokui
                Select Case Me.SearchQueryIndex
                    Case 0
                        where = "WHERE MST_TOKUI.名称1 Like '%" & search & "%' "
                    Case 1
                        where = "WHERE MST_TOKUI.名称2 Like '%" & search & "%' "
                    Case 2
                        where = "WHERE MST_TOKUI.コード Like '%" & search & "%' "
                    Case 3
                        where = "WHERE MST_TOKUI.得意先コード Like '%" & search & "%' "
                    Case 4
                        where = "WHERE MST_TOKUI.検索コード Like '%" & search & "%' "
                    Case 5
                        where = "WHERE MST_TOKUIBUN1.名称 Like '%" & search & "%' "
                    Case 6
                        where = "WHERE MST_TOKUI.住所1 Like '%" & search & "%' "
                    Case 7
                        where = "WHERE MST_TOKUI.住所2 Like '%" & search & "%' "
                    Case 8
                        where = "WHERE MST_TOKUI.電話番号 Like '%" & search & "%' "
                End Select

            Case SelectMaster.Shiire
                Select Case Me.SearchQueryIndex
                    Case 0
                        where = "WHERE MST_SHIIRE.名称1 Like '%" & search & "%' "
                    Case 1
                        where = "WHERE MST_SHIIRE.名称2 Like '%" & search & "%' "
                    Case 2
                        where = "WHERE MST_SHIIRE.コード Like '%" & search & "%' "
                    Case 3
                        where = "WHERE MST_SHIIRE.仕入先コード Like '%" & search & "%' "
                    Case 4
                        where = "WHERE MST_SHIIRE.検索コード Like '%" & search & "%' "
                    Case 5
                        where = "WHERE MST_SHIIREBUN1.名称 Like '%" & search & "%' "
                    Case 6
                        where = "WHERE MST_SHIIRE.住所1 Like '%" & search & "%' "
                    Case 7
                        where = "WHERE MST_SHIIRE.住所2 Like '%" & search & "%' "
                    Case 8
                        where = "WHERE MST_SHIIRE.電話番号 Like '%" & search & "%' "
                End Select

            Case SelectMaster.Tanto
                Select Case Me.SearchQueryIndex
                    Case 0
                        where = "WHERE MST_TANTO.コード Like '%" & search & "%' "
                    Case 1
                        where = "WHERE MST_TANTO.担当者コード Like '%" & search & "%' "
                    Case 2
                        where = "WHERE MST_TANTO.検索コード Like '%" & search & "%' "
                    Case 3
                        where = "WHERE MST_TANTO.名称 Like '%" & search & "%' "
                End Select

            Case SelectMaster.Souko
                Select Case Me.SearchQueryIndex
                    Case 0
                        where = "WHERE MST_SOUKO.コード Like '%" & search & "%' "
                    Case 1
                        where = "WHERE MST_SOUKO.倉庫コード Like '%" & search & "%' "
                    Case 2
                        where = "WHERE MST_SOUKO.検索コード Like '%" & search & "%' "
                    Case 3
                        where = "WHERE MST_SOUKO.名称 Like '%" & search & "%' "
                End Select

            Case SelectMaster.unit
                Select Case Me.SearchQueryIndex
                    Case 0
                        where = "WHERE MST_UNIT.コード Like '%" & search & "%' "
                    Case 1
                        where = "WHERE MST_UNIT.単位コード Like '%" & search & "%' "
                    Case 2
                        where = "WHERE MST_UNIT.検索コード Like '%" & search & "%' "
                    Case 3
                        where = "WHERE MST_UNIT.名称 Like '%" & search & "%' "
                End Select
        End Select

        '再びエクセレント3、ORDER BYに入れよう
        Dim sqlcmd As String = ""
        ' The filter is inserted between DefSQL's text before "ORDER BY" and GridSql's ORDER BY
        ' tail, so this assumes that part of DefSQL has no WHERE of its own. Example: DefSQL
        ' "SELECT … FROM T ORDER BY T.コード" and GridSql "… ORDER BY T.名称1 DESC" give "SELECT … FROM
        ' T WHERE … ORDER BY T.名称1 DESC".
        temp = GridSql.IndexOf(data)
        ' Both queries must contain "ORDER BY"; otherwise sqlcmd stays empty and GridSql is left
        ' unchanged.
        If temp >= 0 AndAlso DefSQL.IndexOf(data) >= 0 Then
            sqlcmd = DefSQL.Substring(0, DefSQL.IndexOf(data)) & where & GridSql.Substring(temp)
            GridSql = sqlcmd
        End If
        ShowListView(Me.listItem, sqlcmd)

        ' The label is taken from the refreshed list, which in virtual mode equals the row count.
        lblKensu.Text = Me.listItem.Items.Count.ToString()

    End Sub

    '-----------------
    '検索項目変更処理
    '-----------------
    Private Sub cmbKoumoku_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKoumoku.SelectedIndexChanged
        ' Changing the search item sends focus back to the text box so the user can type the
        ' search straight away.
        Me.txtSearchNm.Select()
    End Sub

    '-----------------------------
    '一覧にフォーカス(1番目選択)
    '-----------------------------
    Private Sub listItem_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listItem.Enter
        ' Entering the list by Tab or Enter selects the first row, so Enter on the list always has
        ' a row to pick.
        If Me.listItem.Items.Count > 0 Then
            Me.listItem.Items(0).Selected = True
        End If
    End Sub

#End Region


End Class
