' Loads handheld data from the Jet database into the shared DataSet ds, shows it on this form's
' grids and prints it, and turns consignment rows into slips; the rest handles closing, keys and
' grid events. Each HtDataType value names one table in ds and one grid. SetDatatable reloads that
' table and then calls Setdataview, which binds a DataView filtered by Extract. Print and
' Setdataview both call Extract, so both use the same on-screen filter, and Extract also sets
' ReportCondition. CreateConsignSlip writes slips, can move the processed t_HtItaku rows to
' t_HtItaku_Bk, and then calls SetDatatable to refresh the consignment grid.
Option Explicit On

Imports Common

Partial Public Class frmHandyData
    Inherits System.Windows.Forms.Form

#Region "データテーブル設定"

    ''' <summary>
    ''' Rebuilds the ds table for one handheld data type from a fresh query and then rebinds its
    ''' grid. The LEFT JOINs keep handheld rows whose codes have no master record; their name
    ''' columns come back null. Product-name column aliases are read from the HbSyoLimitKomoku
    ''' dictionary, and a missing key there throws, because no exception is caught in this method.
    ''' </summary>
    Private Function SetDatatable(inindex As HtDataType) As Boolean
        ' Lets pending window messages run before the query blocks the UI thread.
        Application.DoEvents()

        Dim WkSql As String = ""
        Dim grid As DataGridView = Nothing

        ' The database wrapper is disposed as soon as the table is loaded, before Setdataview
        ' runs, so binding never uses an open connection.
        Using jetDa As JetDbAccess = New JetDbAccess(SettingsMain.Setting.strConnectLink)
            Select Case inindex
                Case HtDataType.Uriage
                    ' Jet requires each extra join to be wrapped in parentheses, hence the nested
                    ' brackets. Rows are ordered by slip number, date, customer and ID.
                    WkSql = "SELECT t_HtUri.INPUTDATE AS 入力日付, t_HtUri.端末ID, t_HtUri.ID, t_HtUri.伝票番号, t_HtUri.日付, " _
                        & "t_HtUri.担当CD AS 担当者コード, MST_TANTO.名称 AS 担当者名, t_HtUri.倉庫CD AS 倉庫コード, " _
                        & "MST_SOUKO.名称 AS 倉庫名, t_HtUri.得意先CD AS 得意先コード, MST_TOKUI.名称1 AS 得意先名, " _
                        & "MST_SYOHIN.コード AS 使用コード, MST_SYOHIN.商品コード, t_HtUri.数量, t_HtUri.単価, t_HtUri.金額, " _
                        & "MST_SYOHIN.名称1 AS " & CType(SettingsHb.Setting.HbSyoLimitKomoku, Dictionary(Of String, String)).Item("商品名１") & ", " _
                        & "MST_SYOHIN.名称2 AS " & CType(SettingsHb.Setting.HbSyoLimitKomoku, Dictionary(Of String, String)).Item("商品名２") & ", " _
                        & "MST_SYOHIN.名称3 AS " & CType(SettingsHb.Setting.HbSyoLimitKomoku, Dictionary(Of String, String)).Item("商品名３") & ", " _
                        & "MST_SYOHIN.名称4 AS " & CType(SettingsHb.Setting.HbSyoLimitKomoku, Dictionary(Of String, String)).Item("商品名４") & ", " _
                        & "MST_SYOHIN.名称5 AS " & CType(SettingsHb.Setting.HbSyoLimitKomoku, Dictionary(Of String, String)).Item("商品名５") _
                        & " FROM (((t_HtUri " _
                        & "LEFT JOIN MST_TANTO ON t_HtUri.担当CD = MST_TANTO.コード) " _
                        & "LEFT JOIN MST_TOKUI ON t_HtUri.得意先CD = MST_TOKUI.コード) " _
                        & "LEFT JOIN MST_SYOHIN ON t_HtUri.商品CD = MST_SYOHIN.コード) " _
                        & "LEFT JOIN MST_SOUKO ON t_HtUri.倉庫CD = MST_SOUKO.コード  ORDER BY t_HtUri.伝票番号, " _
                        & "t_HtUri.日付, t_HtUri.得意先CD, t_HtUri.ID;"

                    ' DataTableCollection.Add throws if the name is already present, so any
                    ' earlier table with this enum name is dropped first. Setdataview and Print
                    ' look tables up by the same enum name.
                    If CommonUtil.HasTable(ds, inindex.ToString()) Then
                        ds.Tables.Remove(inindex.ToString())
                    End If
                    ds.Tables.Add(jetDa.GetDataTable(WkSql, inindex.ToString()))

                Case HtDataType.Shiire
                    ' Purchase rows carry only the first product-name column, plus supplier code
                    ' and name in place of customer.
                    WkSql = "SELECT t_HtShi.INPUTDATE AS 入力日付, t_HtShi.端末ID, t_HtShi.ID, t_HtShi.日付, " _
                        & "t_HtShi.担当CD AS 担当者コード, MST_TANTO.名称 AS 担当者名, t_HtShi.倉庫CD AS 倉庫コード, " _
                        & "MST_SOUKO.名称 AS 倉庫名, t_HtShi.仕入先CD AS 仕入先コード, MST_SHIIRE.名称1 AS 仕入先名, " _
                        & "MST_SYOHIN.コード AS 使用コード, MST_SYOHIN.商品コード, " _
                        & "MST_SYOHIN.名称1 AS " & CType(SettingsHb.Setting.HbSyoLimitKomoku, Dictionary(Of String, String)).Item("商品名１") & ", " _
                        & "t_HtShi.数量, t_HtShi.単価, t_HtShi.金額 " _
                        & "FROM (((t_HtShi " _
                        & "LEFT JOIN MST_TANTO ON t_HtShi.担当CD = MST_TANTO.コード) " _
                        & "LEFT JOIN MST_SHIIRE ON t_HtShi.仕入先CD = MST_SHIIRE.コード) " _
                        & "LEFT JOIN MST_SYOHIN ON t_HtShi.商品CD = MST_SYOHIN.コード) " _
                        & "LEFT JOIN MST_SOUKO ON t_HtShi.倉庫CD = MST_SOUKO.コード  ORDER BY t_HtShi.伝票番号, " _
                        & "t_HtShi.日付, t_HtShi.仕入先CD, t_HtShi.ID;"

                    If CommonUtil.HasTable(ds, inindex.ToString()) Then
                        ds.Tables.Remove(inindex.ToString())
                    End If
                    ds.Tables.Add(jetDa.GetDataTable(WkSql, inindex.ToString()))

                Case HtDataType.Furikae
                    ' MST_SOUKO is joined twice, once under the alias MST_SOUKO_1, so the outgoing
                    ' and incoming warehouse names can both be shown.
                    WkSql = "SELECT t_HtFuri.INPUTDATE AS 入力日付, t_HtFuri.端末ID, t_HtFuri.ID, t_HtFuri.日付, " _
                        & "t_HtFuri.担当CD AS 担当者コード, MST_TANTO.名称 AS 担当者名, t_HtFuri.出庫倉庫CD AS 出庫倉庫コード, " _
                        & "MST_SOUKO.名称 AS 出庫倉庫, t_HtFuri.入庫倉庫CD AS 入庫倉庫コード, MST_SOUKO_1.名称 AS 入庫倉庫, " _
                        & "MST_SYOHIN.コード AS 使用コード, MST_SYOHIN.商品コード, " _
                        & "MST_SYOHIN.名称1 AS " & CType(SettingsHb.Setting.HbSyoLimitKomoku, Dictionary(Of String, String)).Item("商品名１") & ", " _
                        & "t_HtFuri.数量 " _
                        & "FROM (((t_HtFuri " _
                        & "LEFT JOIN MST_TANTO ON t_HtFuri.担当CD = MST_TANTO.コード) " _
                        & "LEFT JOIN MST_SYOHIN ON t_HtFuri.商品CD = MST_SYOHIN.コード) " _
                        & "LEFT JOIN MST_SOUKO ON t_HtFuri.出庫倉庫CD = MST_SOUKO.コード) " _
                        & "LEFT JOIN MST_SOUKO AS MST_SOUKO_1 ON t_HtFuri.入庫倉庫CD = MST_SOUKO_1.コード " _
                        & "ORDER BY t_HtFuri.日付;"

                    If CommonUtil.HasTable(ds, inindex.ToString()) Then
                        ds.Tables.Remove(inindex.ToString())
                    End If
                    ds.Tables.Add(jetDa.GetDataTable(WkSql, inindex.ToString()))

                Case HtDataType.Tana
                    ' Only three tables are joined here, so one pair of parentheses fewer is
                    ' needed.
                    WkSql = "SELECT t_HtTana.INPUTDATE AS 入力日付, t_HtTana.端末ID, t_HtTana.ID, t_HtTana.日付, " _
                        & "t_HtTana.担当CD AS 担当者コード, MST_TANTO.名称 AS 担当者名, t_HtTana.倉庫CD AS 倉庫コード, " _
                        & "MST_SOUKO.名称 AS 倉庫名, MST_SYOHIN.コード AS 使用コード, MST_SYOHIN.商品コード, " _
                        & "MST_SYOHIN.名称1 AS " & CType(SettingsHb.Setting.HbSyoLimitKomoku, Dictionary(Of String, String)).Item("商品名１") & ",t_HtTana.数量 " _
                        & "FROM ((t_HtTana LEFT JOIN MST_TANTO ON t_HtTana.担当CD = MST_TANTO.コード) " _
                        & "LEFT JOIN MST_SYOHIN ON t_HtTana.商品CD = MST_SYOHIN.コード) " _
                        & "LEFT JOIN MST_SOUKO ON t_HtTana.倉庫CD = MST_SOUKO.コード ORDER BY t_HtTana.日付;"

                    If CommonUtil.HasTable(ds, inindex.ToString()) Then
                        ds.Tables.Remove(inindex.ToString())
                    End If
                    ds.Tables.Add(jetDa.GetDataTable(WkSql, inindex.ToString()))

                Case HtDataType.Itaku
                    ' The order (date, incoming warehouse, staff, product, ID) keeps rows of one
                    ' consignment group together, close to the grouping CreateConsignSlip uses.
                    WkSql = "SELECT t_HtItaku.INPUTDATE AS 入力日付, t_HtItaku.端末ID, t_HtItaku.ID, t_HtItaku.日付, " _
                        & "t_HtItaku.担当CD AS 担当者コード, MST_TANTO.名称 AS 担当者名, t_HtItaku.出庫倉庫CD AS 出庫倉庫コード, " _
                        & "MST_SOUKO.名称 AS 委託元名, t_HtItaku.入庫倉庫CD AS 入庫倉庫コード, MST_SOUKO_1.名称 AS 委託先名, " _
                        & "MST_SYOHIN.コード AS 使用コード, MST_SYOHIN.商品コード, " _
                        & "MST_SYOHIN.名称1 AS " & CType(SettingsHb.Setting.HbSyoLimitKomoku, Dictionary(Of String, String)).Item("商品名１") & ", " _
                        & "MST_SYOHIN.名称2 AS " & CType(SettingsHb.Setting.HbSyoLimitKomoku, Dictionary(Of String, String)).Item("商品名２") & ", " _
                        & "MST_SYOHIN.名称3 AS " & CType(SettingsHb.Setting.HbSyoLimitKomoku, Dictionary(Of String, String)).Item("商品名３") & ", " _
                        & "MST_SYOHIN.名称4 AS " & CType(SettingsHb.Setting.HbSyoLimitKomoku, Dictionary(Of String, String)).Item("商品名４") & ", " _
                        & "MST_SYOHIN.名称5 AS " & CType(SettingsHb.Setting.HbSyoLimitKomoku, Dictionary(Of String, String)).Item("商品名５") & ", " _
                        & "t_HtItaku.数量, t_HtItaku.単価 " _
                        & "FROM (((t_HtItaku " _
                        & "LEFT JOIN MST_TANTO ON t_HtItaku.担当CD = MST_TANTO.コード) " _
                        & "LEFT JOIN MST_SYOHIN ON t_HtItaku.商品CD = MST_SYOHIN.コード) " _
                        & "LEFT JOIN MST_SOUKO ON t_HtItaku.出庫倉庫CD = MST_SOUKO.コード) " _
                        & "LEFT JOIN MST_SOUKO AS MST_SOUKO_1 ON t_HtItaku.入庫倉庫CD = MST_SOUKO_1.コード " _
                        & "ORDER BY t_HtItaku.日付, t_HtItaku.入庫倉庫CD, t_HtItaku.担当CD, t_HtItaku.商品CD, t_HtItaku.ID;"

                    If CommonUtil.HasTable(ds, inindex.ToString()) Then
                        ds.Tables.Remove(inindex.ToString())
                    End If
                    ds.Tables.Add(jetDa.GetDataTable(WkSql, inindex.ToString()))

            End Select
        End Using

        ' Runs for any inindex. For a value outside the five cases no table was loaded, and
        ' Setdataview finds nothing under that name.
        Setdataview(inindex)

    End Function
#End Region

    ''' <summary>
    ''' Wraps the named ds table in a new DataView filtered by Extract, binds it to the grid for
    ''' that type and hides columns by mode. Any exception is shown in a message box rather than
    ''' raised. Nothing assigns the function result.
    ''' </summary>
    Private Function Setdataview(ByVal inindex As HtDataType) As Boolean
        Try
            'inindexに応じた切り替え
            If ds.Tables(inindex.ToString()) IsNot Nothing Then
                ' A new view is made on every call, so each rebind replaces the grid's previous
                ' DataSource.
                Dim dv As DataView = New DataView(ds.Tables(inindex.ToString()))
                ' An empty filter from Extract means no filtering, so every row of the table is
                ' shown.
                dv.RowFilter = Extract(inindex)

                Dim grid As DataGridView = Nothing
                Select Case inindex
                    Case HtDataType.Uriage
                        grid = gridUri
                    Case HtDataType.Shiire
                        grid = gridShi
                    Case HtDataType.Furikae
                        grid = gridFuri
                    Case HtDataType.Tana
                        grid = gridTana
                    Case HtDataType.Itaku
                        grid = gridItaku
                End Select

                If grid IsNot Nothing Then
                    grid.DataSource = dv

                    ' For consignment data the columns clmItakuSyoNm2 and clmItakuSyoNm5 are
                    ' always hidden. In Tenpo mode the use-code column is hidden as well. In any
                    ' other mode the use code stays visible, and clmItakuSyoNm3 and clmItakuSyoNm4
                    ' are hidden instead.
                    If inindex = HtDataType.Itaku Then
                        grid.Columns("clmItakuSyoNm2").Visible = False
                        grid.Columns("clmItakuSyoNm5").Visible = False
                        If SettingsMain.Setting().AppType = SettingsMain.ApplicationType.Tenpo Then
                            '店舗の時は使用コードを表示しない
                            grid.Columns("clmItakuUseCode").Visible = False
                        Else
                            grid.Columns("clmItakuSyoNm3").Visible = False
                            grid.Columns("clmItakuSyoNm4").Visible = False
                        End If

                    End If

                    ' Sales data follows the same column rule as consignment data, using the
                    ' clmUri columns.
                    If inindex = HtDataType.Uriage Then
                        grid.Columns("clmUriSyoNm2").Visible = False
                        grid.Columns("clmUriSyoNm5").Visible = False
                        If SettingsMain.Setting().AppType = SettingsMain.ApplicationType.Tenpo Then
                            '店舗の時は使用コードを表示しない
                            grid.Columns("clmUriUseCode").Visible = False
                        Else
                            grid.Columns("clmUriSyoNm3").Visible = False
                            grid.Columns("clmUriSyoNm4").Visible = False
                        End If
                    End If

                    ' Binding would otherwise leave the first cell selected, so the grid opens
                    ' with no visible selection.
                    grid.ClearSelection()
                End If

            End If
        Catch ex As Exception
            MessageBoxEx.Show(Me.ParentForm, ex.ToString)
        End Try

    End Function

    ''' <summary>
    ''' Builds a DataView RowFilter from the on-screen controls and stores a readable copy of the
    ''' conditions in ReportCondition. Each condition is appended with a leading "AND ", and the
    ''' first one is stripped at the end. Example: sales type, code 123, staff value 5 gives
    ''' "得意先コード='123' AND 担当者コード='5' ", and ReportCondition becomes "得意先コード:123担当者コード:5" with no
    ''' separator.
    ''' </summary>
    Public Function Extract(ByVal index As HtDataType) As String
        Const dateFormat As String = "yyyyMMdd"

        Try
            Dim WhereWk As String = ""
            Dim ConditionWk As String
            Dim rowIndex As Integer = 0

            ConditionWk = ""

            rowIndex = CInt(index)
            Select Case index
                Case HtDataType.Uriage
                    '得意先CD
                    If txtTorihikiCode.Text <> "" Then
                        ' Only sales and purchase data have a trading-partner column, so the other
                        ' types ignore this textbox. Single quotes are doubled so the text stays
                        ' inside the filter's string literal.
                        WhereWk = WhereWk & "AND 得意先コード='" & txtTorihikiCode.Text.Replace("'", "''") & "' "
                        ConditionWk = ConditionWk & "得意先コード:" & txtTorihikiCode.Text
                    End If

                Case HtDataType.Shiire
                    '仕入先CD
                    If txtTorihikiCode.Text <> "" Then
                        WhereWk = WhereWk & "AND 仕入先コード='" & txtTorihikiCode.Text.Replace("'", "''") & "' "
                        ConditionWk = ConditionWk & "仕入先コード:" & txtTorihikiCode.Text
                    End If
            End Select

            '日付
            Dim sDate As DateTime
            ' The date must be exactly eight digits in yyyyMMdd form. Any other text adds no date
            ' condition and gives no message. The condition is an equality test at midnight, so a
            ' stored 日付 with a time part does not match.
            If mtxtDate.Text <> "" AndAlso DateTime.TryParseExact(mtxtDate.Text, dateFormat, System.Globalization.CultureInfo.CurrentCulture, System.Globalization.DateTimeStyles.None, sDate) Then
                WhereWk = WhereWk & "AND 日付=#" & sDate.ToString("yyyy/MM/dd") & " 00:00:00# "
                ConditionWk = ConditionWk & "日付:" & sDate.ToString("yyyy/MM/dd")
            End If

            '担当者コード
            If cmbTanto.SelectedIndex <> -1 Then
                ' The selected value goes through Convert.ToInt32 before being quoted, so the
                ' filter uses the integer form, for example '7' rather than '007'.
                WhereWk = WhereWk & "AND 担当者コード='" & Convert.ToInt32(Nz(cmbTanto.SelectedValue, Nothing)) & "' "
                ConditionWk = ConditionWk & "担当者コード:" & Convert.ToInt32(Nz(cmbTanto.SelectedValue, Nothing))
            End If

            ' Every call overwrites ReportCondition, including the calls from Setdataview and
            ' Print, so it always holds the last filter that was built.
            ReportCondition = ConditionWk

            ' Every condition adds its own "AND " prefix, so only the first one needs removing.
            ' With no conditions the string stays empty.
            If WhereWk.StartsWith("AND ") Then
                WhereWk = WhereWk.Remove(0, "AND ".Length)
            End If

            Extract = WhereWk

        Catch ex As Exception
            ' On an exception the result is Nothing, and ReportCondition keeps whatever value it
            ' had before.
            Extract = Nothing
        End Try
    End Function

#Region "印刷"

    ''' <summary>
    ''' 表示中のタブの一覧(抽出条件どおり)をそのタブの帳票(Rpt_Uriage/Shiire/Furikae/Tana/Itaku)で印刷する
    ''' </summary>
    Private Sub Print(ByVal preview As Boolean)
        ' The cursor is set back only on the normal path at the end of this method.
        Cursor = Cursors.WaitCursor

        ' The tab index is cast straight to HtDataType, so the tab order must match the enum's
        ' numeric values.
        Dim htType As HtDataType = CType(tabControl1.SelectedIndex, HtDataType)
        If ds.Tables(htType.ToString()) IsNot Nothing Then
            Dim dv As New DataView(ds.Tables(htType.ToString()))
            dv.RowFilter = Extract(htType)
            ' The array is indexed by the enum value, so its order must stay Uriage, Shiire,
            ' Furikae, Tana, Itaku to match the enum.
            Dim reports() As Report.RptPrint.PrintInfo = {Report.RptPrint.PrintInfo.HtUriage, Report.RptPrint.PrintInfo.HtShiire, _
                Report.RptPrint.PrintInfo.HtFurikae, Report.RptPrint.PrintInfo.HtTana, Report.RptPrint.PrintInfo.HtItaku}
            Dim rp As New Report.RptPrint(reports(htType), preview)
            ' ToTable copies only the rows that pass the filter, in the order the view shows them,
            ' so the report matches the grid.
            rp.DataTableSource = dv.ToTable()
            ' A False result from Print is reported to the user as "no data to print".
            If Not rp.Print() Then
                MenuUtils.StatusToolStrip("印刷するデータがありません。", False, Me.ParentForm, False)
            End If
        End If

        Cursor = Cursors.Default
        Return

    End Sub
#End Region

    ''' <summary>
    ''' 委託書伝票作成処理
    ''' </summary>
    ''' <returns>True:正常終了、False：異常終了</returns>
    ''' <remarks></remarks>
    Private Function CreateConsignSlip() As Boolean
        ' The outer Try/Finally resets the cursor on every path. The inner Catch reports errors
        ' and leaves the result at its default, False.
        Try
            Dim sqlWk As String
            Dim HtTable As DataTable
            Dim ItemTable As DataTable

            Try
                '委託データを抽出
                sqlWk = "SELECT 日付, 担当CD, 出庫倉庫CD, 入庫倉庫CD " _
                      & "FROM t_HtItaku " _
                      & "GROUP BY 日付, 入庫倉庫CD, 担当CD, 日付, 担当CD, 出庫倉庫CD, 入庫倉庫CD " _
                      & "ORDER BY 日付, 入庫倉庫CD, 担当CD;"

                Using jetDa As JetDbAccess = New JetDbAccess(SettingsMain.Setting().strConnectLink)
                    HtTable = jetDa.GetDataTable(sqlWk, "")


                    ' An empty or missing result skips slip creation, shows the no-data message,
                    ' and still reaches the True result below.
                    If HtTable IsNot Nothing AndAlso HtTable.Rows.Count > 0 Then
                        'メインの伝票作成ブロック
                        Dim dtSlipTable As DateTime
                        Dim TanCode As String
                        Dim OutSouko As String
                        Dim InSouko As String
                        Dim i As Integer
                        Dim doneWhere As New List(Of String)

                        MenuUtils.StatusToolStrip("伝票を作成しています。しばらくお待ち下さい....", False, Me.ParentForm, False)
                        Cursor = Cursors.WaitCursor

                        ' Each group is handled with its own product query and its own slip
                        ' number.
                        For i = 0 To HtTable.Rows.Count - 1
                            dtSlipTable = Convert.ToDateTime(HtTable.Rows(i).Item("日付"))
                            TanCode = Convert.ToString(HtTable.Rows(i).Item("担当CD"))
                            OutSouko = Convert.ToString(HtTable.Rows(i).Item("出庫倉庫CD"))
                            InSouko = Convert.ToString(HtTable.Rows(i).Item("入庫倉庫CD"))

                            'SQL設定
                            sqlWk = "SELECT 日付, 担当CD, 出庫倉庫CD, 入庫倉庫CD, 商品CD, Max(数量) AS 数量の最大, Max(単価) AS 単価の最大 " _
                                  & "FROM t_HtItaku " _
                                  & "GROUP BY 日付, 担当CD, 出庫倉庫CD, 入庫倉庫CD, 商品CD " _
                                  & "HAVING (((日付)=#" & dtSlipTable & "#) AND ((担当CD)='" & TanCode.Replace("'", "''") & "') AND ((出庫倉庫CD)='" & OutSouko.Replace("'", "''") & "') AND ((入庫倉庫CD)='" & InSouko.Replace("'", "''") & "')) " _
                                  & "ORDER BY Last(t_HtItaku.INPUTDATE);"

                            ItemTable = jetDa.GetDataTable(sqlWk, "")

                            Using ConsignSlip As ConsignSlip = New ConsignSlip()
                                ' The slip number is read here and advanced only after Add
                                ' succeeds, so a failed Add leaves the same number for the next
                                ' group.
                                Dim SlipNo As Integer = CommonUtil.GetDenNo(CommonUtil.DenType.Itaku)

                                ConsignSlip.SlipNo = SlipNo
                                ConsignSlip.SlipDate = dtSlipTable
                                ConsignSlip.SlipCategory = 1
                                ConsignSlip.ManagerCode = TanCode
                                ConsignSlip.OrderCode = OutSouko
                                ConsignSlip.ConsignCode = InSouko
                                ConsignSlip.Transfer = 0

                                '項目行
                                If ItemTable IsNot Nothing AndAlso ItemTable.Rows.Count > 0 Then
                                    Dim LineCount As Integer
                                    For LineCount = 0 To ItemTable.Rows.Count - 1
                                        ' Line numbers on a slip start at 1 and follow the order
                                        ' of ItemTable.
                                        ConsignSlip.LineNo.Add(LineCount + 1)
                                        ConsignSlip.DetailCategory.Add(1)
                                        ConsignSlip.ItemCode.Add(Convert.ToString(ItemTable.Rows(LineCount).Item("商品CD")))
                                        ' The product name is looked up separately for each line,
                                        ' so lines can be added for an empty product code as well.
                                        ConsignSlip.ItemName.Add(CommonUtil.GetSyohin(Convert.ToString(ItemTable.Rows(LineCount).Item("商品CD"))))
                                        ' The quantity on each line is the largest 数量 the
                                        ' handheld sent for that item.
                                        ConsignSlip.Quantity.Add(Convert.ToInt32(Nz(ItemTable.Rows(LineCount).Item("数量の最大"), Nothing)))
                                        ConsignSlip.Tanka.Add(Convert.ToDecimal(Nz(ItemTable.Rows(LineCount).Item("単価の最大"), Nothing)))
                                        ConsignSlip.DetailNote.Add("")
                                    Next
                                End If
                                ' Only groups whose slip saved successfully are recorded in
                                ' doneWhere. Their condition strings match the HAVING clause
                                ' above, so the cleanup below touches exactly those rows.
                                If ConsignSlip.Add() Then
                                    CommonUtil.SetDenNo(CommonUtil.DenType.Itaku, SlipNo + 1)
                                    doneWhere.Add("((日付)=#" & dtSlipTable & "#) AND ((担当CD)='" & TanCode.Replace("'", "''") & "') AND ((出庫倉庫CD)='" & OutSouko.Replace("'", "''") & "') AND ((入庫倉庫CD)='" & InSouko.Replace("'", "''") & "')")
                                End If
                            End Using
                        Next

                        ' The count shown is the number of slips whose Add succeeded. Answering
                        ' No leaves t_HtItaku as it is, so running this
                        ' again builds the same slips again with new numbers.
                        If MessageBoxEx.Show(Me.ParentForm, "[" & CStr(doneWhere.Count) & "]件の伝票を作成しました。" & vbCrLf & "委託ハンディデータを削除しますか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                            ' Each group's rows are copied into t_HtItaku_Bk before they are
                            ' deleted, so the backup insert must stay ahead of the delete. Rows of
                            ' groups whose Add failed stay in t_HtItaku.
                            Dim delSqlStr As String = ""
                            For Each doneCond As String In doneWhere
                                delSqlStr = "INSERT INTO t_HtItaku_Bk "
                                delSqlStr = delSqlStr & "SELECT t_HtItaku.* "
                                delSqlStr = delSqlStr & "FROM t_HtItaku WHERE " & doneCond & ";"
                                jetDa.Execute(delSqlStr)

                                delSqlStr = "DELETE * FROM t_HtItaku WHERE " & doneCond & ";"
                                jetDa.Execute(delSqlStr)
                            Next

                            ' Reloads the consignment table and its grid so the deleted rows
                            ' disappear from view.
                            Call SetDatatable(HtDataType.Itaku)
                        End If

                        ' This status is shown whether or not the user chose to delete the
                        ' handheld data.
                        MenuUtils.StatusToolStrip("伝票の作成が終了しました。作成した伝票は[" & CStr(doneWhere.Count) & "]件です。", False, Me.ParentForm, True)

                    Else
                        MessageBoxEx.Show(Me.ParentForm, "ハンディデータがありません。", "データ無", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        MenuUtils.StatusToolStrip("ハンディデータが見つかりませんでした。", False, Me.ParentForm, True)
                    End If


                End Using
                ' True is reached whenever no exception occurred, including the no-data case.
                CreateConsignSlip = True

            Catch ex As Exception
                MessageBoxEx.Show(Me, ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                MenuUtils.StatusToolStrip("伝票作成時にエラーが発生しました。", False, Me.ParentForm, True)
            End Try


        Finally
            Cursor = Cursors.Default
        End Try

    End Function


#Region "画面イベント処理"

    ''' <summary>
    ''' While FinishedFlg is False, closing needs a Yes. Answering No sets Cancel, so the form stays
    ''' open.
    ''' </summary>
    Private Sub frmHandyData_FormClosing(ByVal sender As System.Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing

        If FinishedFlg = False Then
            If MessageBoxEx.Show(Me, "現在処理中の可能性があります。" & vbCrLf & "終了するとデータが破損する可能性がありますがよろしいですか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1) = DialogResult.No Then
                e.Cancel = True
            End If
        End If

    End Sub


    ''' <summary>
    ''' A form-level KeyDown sees keys pressed in child controls only when the form's KeyPreview is
    ''' set. Enter works like Tab for the listed control types, and each function key is routed to
    ''' FuncButton_Click.
    ''' </summary>
    Private Sub Form_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                '明細マス：Enter処理をTABに置き換える
                If TypeOf Me.ActiveControl Is TextBoxEx OrElse TypeOf Me.ActiveControl Is MaskedTextBoxEx OrElse TypeOf Me.ActiveControl Is ComboBox OrElse TypeOf Me.ActiveControl Is RadioButton OrElse TypeOf Me.ActiveControl Is CheckBox Then

                    'マルチAND複数行編集ならEnterを通す
                    Dim NoTabKey As Boolean = False
                    If TypeOf Me.ActiveControl Is TextBox Then
                        With CType(Me.ActiveControl, TextBox)
                            ' In a multiline TextBox, Ctrl+Enter keeps the key in the box instead
                            ' of moving focus.
                            If .Multiline AndAlso (((e.Modifiers And Keys.Control) = Keys.Control) OrElse e.KeyCode = Keys.Down OrElse ((e.KeyCode = Keys.Down OrElse e.KeyCode = Keys.Up) AndAlso .GetLineFromCharIndex(CType(Me.ActiveControl, TextBox).SelectionStart) > 0)) Then
                                NoTabKey = True
                            End If
                        End With
                    End If

                    If Not NoTabKey Then
                        Dim backflg As Boolean
                        ' The flag is passed as the forward argument of SelectNextControl. Plain
                        ' Enter moves to the next control and Shift+Enter moves back. Ctrl+Shift
                        ' does not equal Keys.Shift, so it moves forward.
                        If e.Modifiers = Keys.Shift OrElse (e.KeyCode = Keys.Up) Then
                            backflg = False
                        Else
                            backflg = True
                        End If
                        ' The arguments are forward, tab stops only, nested controls, and wrap
                        ' past the last control.
                        Me.SelectNextControl(Me.ActiveControl, backflg, True, True, True)
                    End If
                End If

            ' Every function key passes its own button as sender and Nothing as the event args, so
            ' FuncButton_Click receives no EventArgs from these calls.
            Case Keys.F1
                FuncButton_Click(ButtonF1, Nothing)

            Case Keys.F2
                FuncButton_Click(ButtonF2, Nothing)

            Case Keys.F3
                FuncButton_Click(ButtonF3, Nothing)

            Case Keys.F4
                FuncButton_Click(ButtonF4, Nothing)

            Case Keys.F5
                If tabControl1.SelectedIndex = HtDataType.Itaku Then
                    '----------------------------
                    'クリアされてしまうので
                    '一時避難
                    '----------------------------
                    ButtonF5.Select()
                    ' Moving focus to the button raises Leave and validation on the control that
                    ' had focus before the handler runs.
                    ButtonF5.Focus()
                End If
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

        End Select

    End Sub

#End Region

#Region "オリジナルイベント処理"
    ''' <summary>
    ''' A right-click in any cell removes the current selection in that grid.
    ''' </summary>
    Private Sub DataGridView_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs)
        Dim dgv As DataGridView = CType(sender, DataGridView)
        '右クリックの時は、選択を解除する
        If e.Button = Windows.Forms.MouseButtons.Right Then
            dgv.ClearSelection()
        End If
    End Sub

    Private Sub DataGridView_CellMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs)
        ' The row index is passed unchanged, and a column-header double-click gives -1.
        DataEdit(e.RowIndex)
    End Sub

    ''' <summary>
    ''' 数値型セルの右詰表示　←遅いから直接設定で！
    ''' </summary>
    Private Sub DataGridView_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs)
    End Sub

    ''' <summary>
    ''' データグリッドビューのヘッドICON付きセルに通し行番号を表示
    ''' </summary>
    Private Sub DataGridView_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs)
        ' Acts only on row-header cells (column index -1) of data rows. The default parts are
        ' painted first and the row number is drawn on top. Handled stops the grid from painting
        ' over it again.
        If e.ColumnIndex < 0 And e.RowIndex >= 0 Then
            'デフォルトの描画
            e.Paint(e.ClipBounds, DataGridViewPaintParts.All)

            '行見出し部分を描きなおす
            Dim rct As Rectangle = e.CellBounds
            ' The number is drawn bold at a fixed size of 12 in the cell's font family. The Using
            ' block disposes the font after each cell.
            Using fnt As New Font(e.CellStyle.Font.Name, 12, FontStyle.Bold)

            '矩形をテキスト描画に適した大きさに縮小する
            rct.Inflate(-2, -2)

            '行番号を描く
            TextRenderer.DrawText(e.Graphics, (e.RowIndex + 1).ToString, fnt, rct, e.CellStyle.ForeColor, TextFormatFlags.Right Or TextFormatFlags.VerticalCenter)
            End Using

            ' The number is the 1-based display position of the row, not a stored ID, so sorting
            ' or filtering renumbers the rows.
            e.Handled = True

        End If
    End Sub

#End Region

End Class
