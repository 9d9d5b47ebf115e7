' Builds one SQL SELECT for the requested master type, runs it against the SQL Server database and
' returns the rows as a DataTable. When isAllUpdate is False, most cases add a filter that keeps
' only rows whose DATETIME2 (or DATE) is later than that master's last-fetch timestamp in
' HbMstLastDate; a full update leaves this filter out. The stock case also asks the HBZICHILib
' Zichi object on HbObj for stock movements since the last date and turns the returned product
' codes into an IN list. Product-related queries append reserve columns whose number depends on
' HbVersion.
Option Explicit On
Imports HBODDSLib '変数を宣言する時に必要
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports Common.CommonMethod
Imports CommLib.NET

Partial Public Class HbOdds
    Implements IDisposable

#Region "マスタ一覧用データテーブルからのマスタ情報取得"
    ''' <summary>
    ''' マスタ一覧用情報取得(データテーブル取得)
    ''' </summary>
    ''' <param name="master">取得するマスタ</param>
    ''' <returns>取得できたデータテーブル
    ''' </returns>
    Public Function GetHbMastertable(ByVal master As Common.CommonValue.MasterType, ByVal isAllUpdate As Boolean, Optional ByVal scode As String = "") As DataTable
        ' Only the Select Case assigns this, so a master type that matches no Case reaches
        ' GetDataTable with an empty string.
        Dim sql As String = "" '実行するSQL格納用
        Dim strFldDumBuf As String = ""
        ' The reserve-column fragment is shared by the product, price-history and stock queries.
        ' Version 15 or later selects five reserve text and five reserve numeric columns; earlier
        ' versions select only the first of each. Both variants end in a space and no comma
        ' because the fragment is always the last column list placed directly before "FROM".
        If Common.SettingsHbVer.Setting().HbVersion >= 15 Then
            strFldDumBuf = "SHOHIN.DUMBUF AS 商品予備摘要1, SHOHIN.DUMBUF2 AS 商品予備摘要2, SHOHIN.DUMBUF3 AS 商品予備摘要3, SHOHIN.DUMBUF4 AS 商品予備摘要4, SHOHIN.DUMBUF5 AS 商品予備摘要5, " &
                            "SHOHIN.DUMKG AS 商品予備数値1, SHOHIN.DUMKG2 AS 商品予備数値2, SHOHIN.DUMKG3 AS 商品予備数値3, SHOHIN.DUMKG4 AS 商品予備数値4, SHOHIN.DUMKG5 AS 商品予備数値5 "
        Else
            strFldDumBuf = "SHOHIN.DUMBUF AS 商品予備摘要1, SHOHIN.DUMKG AS 商品予備数値1 "
        End If

        ' The code filter is used only by the product query. Single quotes are doubled before the
        ' code is embedded, so a code A'1 becomes the literal 'A''1'.
        Dim ptnShoCode As String = ""
        If scode <> "" Then
            ptnShoCode = "AND SHOHIN.CODE='" & scode.Replace("'", "''") & "'"
        End If

        ' Assigned only inside the Using block at the end, after the Case has built sql.
        Dim dataTable As DataTable                            '取得したデータテーブル

        '抽出条件部分のSQL(最終取得日付)を作成
        Dim dateCondition As String = ""

        ' Each branch sets dateCondition from isAllUpdate and the matching last-date setting, then
        ' builds sql with it. The timestamp is written as a string literal in yyyy/MM/dd HH:mm:ss
        ' form; in a .NET custom format the "/" is replaced by the current culture's date
        ' separator.
        Select Case master
            Case (Common.CommonValue.MasterType.Syohin)                        '商品マスタ
                ' The column is qualified as SHOHIN.DATETIME2 because the joined tables also carry
                ' DATETIME2 columns.
                dateCondition = If(isAllUpdate = True, "", " AND SHOHIN.DATETIME2>'" & Common.HbMstLastDate.Setting().SyoMstLastDate.ToString("yyyy/MM/dd HH:mm:ss") & "'")

                ' LEFT JOINs keep products that have no class, unit or supplier, and those columns
                ' come back as NULL. A unit named 諸口 is returned as an empty string. The output of
                ' GetHbSQLCondition(0) is inserted before the date and code filters. Rows are
                ' ordered by code.
                sql = "SELECT SHOHIN.ICODE, SHOHIN.CODE, SHOHIN.KCODE, SHOBUN1.CODE AS BUN1, SHOBUN1.ICODE AS SHOBUN1ICODE, " &
                            "SHOBUN2.CODE AS BUN2, SHOBUN2.ICODE AS SHOBUN2ICODE, SHIIRE.CODE AS SHIIRE, SHIIRE.ICODE AS SHIICODE, " &
                            "SHOHIN.NM1, SHOHIN.NM2, SHOHIN.NM3, SHOHIN.NM4, SHOHIN.NM5, " &
                            "SHOHIN.BARATANK, SHOHIN.BAIKA1BARATANK, SHOHIN.BAIKA2BARATANK, SHOHIN.BAIKA3BARATANK, SHOHIN.BAIKA4BARATANK, SHOHIN.BAIKA5BARATANK, SHOHIN.GENBARATANK, SHOHIN.JISSEKIUBARATANK, SHOHIN.GENBARATANK, " &
                            "SHOHIN.IRISUU, SHOHIN.ZEIRITU, SHOHIN.ZEIKBN, SHOHIN.USETANK, SHOHIN.USEGTKG, SHOHIN.DATETIME2, CASE WHEN TANI.NAME='諸口' THEN '' ELSE TANI.NAME END AS TANI,TANI.CODE AS TANICODE, " &
                            "SHOHIN.KGHASUSHORI, SHOHIN.TANKSHOKETA,SHOHIN.SUUSHOKETA,SHOHIN.URICALC, " &
                            "SHOHIN.TEK AS 商品摘要, SHIIRE.TEK AS 仕入先摘要, SHIIRE.DUMBUF AS 仕入先予備摘要1, SHIIRE.DUMKG AS 仕入先予備数値1, " &
                            strFldDumBuf &
                            "FROM (((SHOHIN With(NoLock) LEFT JOIN SHOBUN1 ON SHOHIN.BUN1 = SHOBUN1.ICODE) LEFT JOIN SHOBUN2 ON SHOHIN.BUN2 = SHOBUN2.ICODE) LEFT JOIN TANI ON SHOHIN.TANIBARA = TANI.ICODE) LEFT JOIN SHIIRE ON SHOHIN.SHIIRE = SHIIRE.ICODE " &
                            "WHERE SHOHIN.ICODE>0 " & GetHbSQLCondition(0) & dateCondition & ptnShoCode & " ORDER BY CODE;"

            ' Unlike the product and customer queries, the supplier query adds no
            ' GetHbSQLCondition filter. Only the date condition narrows it.
            Case (Common.CommonValue.MasterType.Shiire) '仕入先マスタ
                dateCondition = If(isAllUpdate = True, "", " AND SHIIRE.DATETIME2>'" & Common.HbMstLastDate.Setting().ShiMstLastDate.ToString("yyyy/MM/dd HH:mm:ss") & "'")

                ' Classes and the person in charge are returned as their CODE values rather than
                ' their internal ICODE keys.
                sql = "SELECT SHIIRE.ICODE, SHIIRE.CODE, SHIIRE.KCODE, SHIIRE.NM1, SHIIRE.NM2, SHIBUN1.CODE AS BUN1, SHIBUN2.CODE AS BUN2, SHIIRE.ZIP, " &
                        "SHIIRE.ADD1, SHIIRE.ADD2, SHIIRE.TEL, SHIIRE.FAX, SHIIRE.MAIL, TANTOU.CODE AS TAN, SHIIRE.DATETIME2, SHIIRE.TEK AS 仕入先摘要, SHIIRE.DUMBUF AS 仕入先予備摘要1, SHIIRE.DUMKG AS 仕入先予備数値1 " &
                        "FROM SHIIRE With(NoLock) " &
                        "LEFT JOIN SHIBUN1 ON SHIIRE.BUN1 = SHIBUN1.ICODE " &
                        "LEFT JOIN SHIBUN2 ON SHIIRE.BUN2 = SHIBUN2.ICODE " &
                        "LEFT JOIN TANTOU ON SHIIRE.TAN = TANTOU.ICODE " &
                        "WHERE SHIIRE.ICODE>0 " & dateCondition & " ORDER BY CODE;"

            ' The customer query passes 1 to GetHbSQLCondition. The person in charge is joined by
            ' ICODE and exposed by name as 主担当者名.
            Case (Common.CommonValue.MasterType.TOKUI) '得意先マスタ
                dateCondition = If(isAllUpdate = True, "", " AND TOKUI.DATETIME2>'" & Common.HbMstLastDate.Setting().TokMstLastDate.ToString("yyyy/MM/dd HH:mm:ss") & "'")

                sql = "SELECT TOKUI.ICODE, TOKUI.CODE, TOKUI.KCODE, TOKBUN1.CODE AS BUN1, TOKBUN2.CODE AS BUN2, TOKUI.NM1, TOKUI.NM2, " &
                        "TOKUI.ZIP, TOKUI.ADD1, TOKUI.ADD2, TOKUI.TEL, TOKUI.FAX, TOKUI.KEI, TOKUI.MAIL, TOKUI.NOU,TOKUI.SEI,TOKUI.JYU,TOKUI.ZEIKBN, " &
                        "TOKUI.SHIMEZAN, TOKUI.USEBAIKA, TOKUI.KAK, TOKUI.DATETIME2, TOKUI.TEK AS 得意先摘要, TOKUI.DUMBUF AS 得意先予備摘要1, TOKUI.DUMKG AS 得意先予備数値1, TOKUI.ZEICALC, " &
                        "TANTOU.NAME AS 主担当者名 " &
                        "FROM TOKUI With(NoLock) " &
                        "LEFT JOIN TOKBUN1 ON TOKUI.BUN1 = TOKBUN1.ICODE " &
                        "LEFT JOIN TOKBUN2 ON TOKUI.BUN2 = TOKBUN2.ICODE " &
                        "LEFT JOIN TANTOU ON TOKUI.TAN = TANTOU.ICODE " &
                        "WHERE TOKUI.ICODE>0 " & GetHbSQLCondition(1) & dateCondition & " ORDER BY CODE;"

            ' The single-table masters from here on use SELECT * with an unqualified DATETIME2 and
            ' no ORDER BY, so the column set follows the table and row order is not fixed.
            Case (Common.CommonValue.MasterType.SOUKO) '倉庫マスタ
                dateCondition = If(isAllUpdate = True, "", " AND DATETIME2>'" & Common.HbMstLastDate.Setting().SoukoMstLastDate.ToString("yyyy/MM/dd HH:mm:ss") & "'")

                sql = "SELECT * FROM SOUKO WHERE ICODE>0 " & dateCondition & ";"

            Case (Common.CommonValue.MasterType.Tanto) '担当者マスタ
                dateCondition = If(isAllUpdate = True, "", " AND DATETIME2>'" & Common.HbMstLastDate.Setting().TanMstLastDate.ToString("yyyy/MM/dd HH:mm:ss") & "'")

                sql = "SELECT * FROM TANTOU WHERE ICODE>0 " & dateCondition & ";"

            ' The person-class master reads table TANBUN, and its last date comes from
            ' TanBun1LastDate.
            Case (Common.CommonValue.MasterType.TantoBun1) '担当者分類マスタ
                dateCondition = If(isAllUpdate = True, "", " AND DATETIME2>'" & Common.HbMstLastDate.Setting().TanBun1LastDate.ToString("yyyy/MM/dd HH:mm:ss") & "'")

                sql = "SELECT * FROM TANBUN WHERE ICODE>0 " & dateCondition & ";"

            ' Product classes 1 to 5 map one-to-one to tables SHOBUN1 to SHOBUN5, each with its
            ' own last-date setting.
            Case (Common.CommonValue.MasterType.SyohinBun1) '商品分類１マスタ
                dateCondition = If(isAllUpdate = True, "", " AND DATETIME2>'" & Common.HbMstLastDate.Setting().SyoBun1LastDate.ToString("yyyy/MM/dd HH:mm:ss") & "'")

                sql = "SELECT * FROM SHOBUN1 WHERE ICODE>0 " & dateCondition & ";"

            Case (Common.CommonValue.MasterType.SyohinBun2) '商品分類２マスタ
                dateCondition = If(isAllUpdate = True, "", " AND DATETIME2>'" & Common.HbMstLastDate.Setting().SyoBun2LastDate.ToString("yyyy/MM/dd HH:mm:ss") & "'")

                sql = "SELECT * FROM SHOBUN2 WHERE ICODE>0 " & dateCondition & ";"

            Case (Common.CommonValue.MasterType.SyohinBun3) '分類３マスタ
                dateCondition = If(isAllUpdate = True, "", " AND DATETIME2>'" & Common.HbMstLastDate.Setting().SyoBun3LastDate.ToString("yyyy/MM/dd HH:mm:ss") & "'")

                sql = "SELECT * FROM SHOBUN3 WHERE ICODE>0 " & dateCondition & ";"

            Case (Common.CommonValue.MasterType.SyohinBun4) '分類４マスタ
                dateCondition = If(isAllUpdate = True, "", " AND DATETIME2>'" & Common.HbMstLastDate.Setting().SyoBun4LastDate.ToString("yyyy/MM/dd HH:mm:ss") & "'")

                sql = "SELECT * FROM SHOBUN4 WHERE ICODE>0 " & dateCondition & ";"

            Case (Common.CommonValue.MasterType.SyohinBun5) '分類５マスタ
                dateCondition = If(isAllUpdate = True, "", " AND DATETIME2>'" & Common.HbMstLastDate.Setting().SyoBun5LastDate.ToString("yyyy/MM/dd HH:mm:ss") & "'")

                sql = "SELECT * FROM SHOBUN5 WHERE ICODE>0 " & dateCondition & ";"

            ' Customer classes 1 to 5 follow the same pattern with tables TOKBUN1 to TOKBUN5.
            Case (Common.CommonValue.MasterType.TokuiBun1) '得意先分類１マスタ
                dateCondition = If(isAllUpdate = True, "", " AND DATETIME2>'" & Common.HbMstLastDate.Setting().TokBun1MstLastDate.ToString("yyyy/MM/dd HH:mm:ss") & "'")

                sql = "SELECT * FROM TOKBUN1 WHERE ICODE>0 " & dateCondition & ";"

            Case (Common.CommonValue.MasterType.TokuiBun2) '得意先分類２マスタ
                dateCondition = If(isAllUpdate = True, "", " AND DATETIME2>'" & Common.HbMstLastDate.Setting().TokBun2MstLastDate.ToString("yyyy/MM/dd HH:mm:ss") & "'")

                sql = "SELECT * FROM TOKBUN2 WHERE ICODE>0 " & dateCondition & ";"

            Case (Common.CommonValue.MasterType.TokuiBun3) '得意先分類３マスタ
                dateCondition = If(isAllUpdate = True, "", " AND DATETIME2>'" & Common.HbMstLastDate.Setting().TokBun3MstLastDate.ToString("yyyy/MM/dd HH:mm:ss") & "'")

                sql = "SELECT * FROM TOKBUN3 WHERE ICODE>0 " & dateCondition & ";"

            Case (Common.CommonValue.MasterType.TokuiBun4) '得意先分類４マスタ
                dateCondition = If(isAllUpdate = True, "", " AND DATETIME2>'" & Common.HbMstLastDate.Setting().TokBun4MstLastDate.ToString("yyyy/MM/dd HH:mm:ss") & "'")

                sql = "SELECT * FROM TOKBUN4 WHERE ICODE>0 " & dateCondition & ";"

            Case (Common.CommonValue.MasterType.TokuiBun5) '得意先分類５マスタ
                dateCondition = If(isAllUpdate = True, "", " AND DATETIME2>'" & Common.HbMstLastDate.Setting().TokBun5MstLastDate.ToString("yyyy/MM/dd HH:mm:ss") & "'")

                sql = "SELECT * FROM TOKBUN5 WHERE ICODE>0 " & dateCondition & ";"

            ' Supplier classes 1 to 5 read the ShiBunNMstLasDate settings, whose names are spelled
            ' that way.
            Case (Common.CommonValue.MasterType.ShiireBun1) '仕入先分類１マスタ
                dateCondition = If(isAllUpdate = True, "", " AND DATETIME2>'" & Common.HbMstLastDate.Setting().ShiBun1MstLasDate.ToString("yyyy/MM/dd HH:mm:ss") & "'")

                sql = "SELECT * FROM SHIBUN1 WHERE ICODE>0 " & dateCondition & ";"

            Case (Common.CommonValue.MasterType.ShiireBun2) '仕入先分類２マスタ
                dateCondition = If(isAllUpdate = True, "", " AND DATETIME2>'" & Common.HbMstLastDate.Setting().ShiBun2MstLasDate.ToString("yyyy/MM/dd HH:mm:ss") & "'")

                sql = "SELECT * FROM SHIBUN2 WHERE ICODE>0 " & dateCondition & ";"

            Case (Common.CommonValue.MasterType.ShiireBun3) '仕入先分類３マスタ
                dateCondition = If(isAllUpdate = True, "", " AND DATETIME2>'" & Common.HbMstLastDate.Setting().ShiBun3MstLasDate.ToString("yyyy/MM/dd HH:mm:ss") & "'")

                sql = "SELECT * FROM SHIBUN3 WHERE ICODE>0 " & dateCondition & ";"

            Case (Common.CommonValue.MasterType.ShiireBun4) '仕入先分類４マスタ
                dateCondition = If(isAllUpdate = True, "", " AND DATETIME2>'" & Common.HbMstLastDate.Setting().ShiBun4MstLasDate.ToString("yyyy/MM/dd HH:mm:ss") & "'")

                sql = "SELECT * FROM SHIBUN4 WHERE ICODE>0 " & dateCondition & ";"

            Case (Common.CommonValue.MasterType.ShiireBun5) '仕入先分類５マスタ
                dateCondition = If(isAllUpdate = True, "", " AND DATETIME2>'" & Common.HbMstLastDate.Setting().ShiBun5MstLasDate.ToString("yyyy/MM/dd HH:mm:ss") & "'")

                sql = "SELECT * FROM SHIBUN5 WHERE ICODE>0 " & dateCondition & ";"

            ' Department classes 1 to 5 map to tables BUMON1 to BUMON5.
            Case (Common.CommonValue.MasterType.BUMON1) '部門分類１マスタ
                dateCondition = If(isAllUpdate = True, "", " AND DATETIME2>'" & Common.HbMstLastDate.Setting().Bumon1MstLastDate.ToString("yyyy/MM/dd HH:mm:ss") & "'")

                sql = "SELECT * FROM BUMON1 WHERE ICODE>0 " & dateCondition & ";"

            Case (Common.CommonValue.MasterType.BUMON2) '部門２分類マスタ
                dateCondition = If(isAllUpdate = True, "", " AND DATETIME2>'" & Common.HbMstLastDate.Setting().Bumon2MstLastDate.ToString("yyyy/MM/dd HH:mm:ss") & "'")

                sql = "SELECT * FROM BUMON2 WHERE ICODE>0 " & dateCondition & ";"

            Case (Common.CommonValue.MasterType.BUMON3) '部門３分類マスタ
                dateCondition = If(isAllUpdate = True, "", " AND DATETIME2>'" & Common.HbMstLastDate.Setting().Bumon3MstLastDate.ToString("yyyy/MM/dd HH:mm:ss") & "'")

                sql = "SELECT * FROM BUMON3 WHERE ICODE>0 " & dateCondition & ";"

            Case (Common.CommonValue.MasterType.BUMON4) '部門４分類マスタ
                dateCondition = If(isAllUpdate = True, "", " AND DATETIME2>'" & Common.HbMstLastDate.Setting().Bumon4MstLastDate.ToString("yyyy/MM/dd HH:mm:ss") & "'")

                sql = "SELECT * FROM BUMON4 WHERE ICODE>0 " & dateCondition & ";"

            Case (Common.CommonValue.MasterType.BUMON5) '部門５分類マスタ
                dateCondition = If(isAllUpdate = True, "", " AND DATETIME2>'" & Common.HbMstLastDate.Setting().Bumon5MstLastDate.ToString("yyyy/MM/dd HH:mm:ss") & "'")

                sql = "SELECT * FROM BUMON5 WHERE ICODE>0 " & dateCondition & ";"

            ' Delivery destinations use the same incremental DATETIME2 filter as the other
            ' single-table masters.
            Case (Common.CommonValue.MasterType.NOUNYU) '納入先マスタ
                dateCondition = If(isAllUpdate = True, "", " AND DATETIME2>'" & Common.HbMstLastDate.Setting().NouMstLastDate.ToString("yyyy/MM/dd HH:mm:ss") & "'")

                sql = "SELECT * FROM NOUNYU WHERE ICODE>0 " & dateCondition & ";"

            ' Price history filters on the DATE column instead of DATETIME2. Only rows with
            ' BARACASEKBN=1 and ID=1 are returned. MAS1 is joined to customers and MAS2 to
            ' products.
            Case (Common.CommonValue.MasterType.TANKRIREKI) '単価履歴マスタ
                dateCondition = If(isAllUpdate = True, "", " AND DATE>'" & Common.HbMstLastDate.Setting().TankRirekiMstLastDate.ToString("yyyy/MM/dd HH:mm:ss") & "'")

                ' The fixed column list ends with ", " so the reserve-column fragment can follow
                ' it directly and supply the space before FROM.
                sql = "SELECT SHOHIN.CODE AS SHOCODE, SHOHIN.NM1 AS SHONM1, TOKUI.ICODE AS TOKUIICODE, TOKUI.CODE AS TOKCODE, TOKUI.NM1 AS TOKNM1, URIRIREKI.BARACASEKBN, URIRIREKI.DATE, URIRIREKI.TANK, URIRIREKI.GTANK, URIRIREKI.ZEIKBN, TOKUI.TEK AS 得意先摘要, TOKUI.DUMBUF AS 得意先予備摘要1, TOKUI.DUMKG AS 得意先予備数値1, " & strFldDumBuf &
                   "FROM (URIRIREKI With(Nolock) LEFT JOIN TOKUI ON URIRIREKI.MAS1 = TOKUI.ICODE) LEFT JOIN SHOHIN ON URIRIREKI.MAS2 = SHOHIN.ICODE " &
                   "WHERE ((URIRIREKI.BARACASEKBN)=1) AND (ID =1) " & dateCondition & ";"

            ' TANKAHYO has no other WHERE clause, so the incremental condition itself starts with
            ' " WHERE". A full update yields "SELECT * FROM TANKAHYO ORDER BY DAIBUN, SHOBUN;".
            Case (Common.CommonValue.MasterType.TankHyo) '単価表マスタ
                dateCondition = If(isAllUpdate = True, "", " WHERE DATETIME2>'" & Common.HbMstLastDate.Setting().TankHyoMstLastDate.ToString("yyyy/MM/dd HH:mm:ss") & "'")

                sql = "SELECT * FROM TANKAHYO" & dateCondition & " ORDER BY DAIBUN, SHOBUN;"

            ' On a full update, every stock row is read. On an incremental update, a stock
            ' warehouse must be configured (a value above 0) or an exception is thrown. The Zichi
            ' lookup that narrows the rows by changed product runs only on version 15 or later.
            Case (Common.CommonValue.MasterType.Zaiko) '在庫マスタ
                Dim pptd As HBZICHILib.Zichi
                Dim output As Array
                Dim isFirst As Boolean
                If isAllUpdate = True Then
                    dateCondition = ""
                Else
                    If Common.SettingsMain.Setting().ZaikoSouko <= 0 Then
                        Throw New Exception("在庫取得倉庫が指定されていないか倉庫登録がありません。" & vbCrLf & "設定を確認して下さい。")
                    Else
                        If Common.SettingsHbVer.Setting().HbVersion >= 15 Then

                            ' ClearJoken runs first so that conditions left from an earlier use of
                            ' the shared Zichi object do not carry over. The warehouse and the
                            ' Keishiki options are then set, and ReadKikan reads the period from
                            ' the stored stock last date up to the current time.
                            pptd = CType(HbObj.Zichi, HBZICHILib.Zichi)
                            With pptd
                                .ClearJoken()                                           'データ取得用の各種条件をクリアする
                                .SetJokenSouko(Common.SettingsMain.Setting().ZaikoSouko)                '倉庫指定
                                .SetKeishikiKariNyuShu(0)
                                .SetKeishikiSouDen(1)
                                .SetKeishikiSouOrder(1)
                                .SetKeishikiTorihiki1(1)
                                .SetKeishikiTorihiki2(0)
                                .SetKeishikiTorihiki3(1)
                                .SetKeishikiTorihiki4(0)
                                output = .ReadKikan(Common.HbMstLastDate.Setting().ZaikoMstLastDate, Now)
                            End With

                            '在庫で更新した商品があればそれを抽出条件に加える
                            isFirst = False
                            Dim data As HBZICHILib.arrayReadData
                            ' Elements are read at indexes 1 through Length, which matches an
                            ' array whose lower bound is 1.
                            For i As Integer = 1 To output.Length
                                data = CType(output.GetValue(i), HBZICHILib.arrayReadData)
                                ' Trailing padding is removed from each code, and entries that are
                                ' empty after trimming are skipped. Duplicate codes are not
                                ' removed and simply repeat in the IN list.
                                Dim code As String = RTrim(data.pbstrShoCode)
                                If Not String.IsNullOrEmpty(code) Then
                                    ' isFirst stays False until the first code is added, so the IN
                                    ' clause opens only once. Codes A and B produce " AND
                                    ' SHOHIN.CODE IN ('A','B',".
                                    If Not isFirst Then
                                        dateCondition = " AND SHOHIN.CODE IN ("
                                    End If
                                    dateCondition = dateCondition & "'" & code.Replace("'", "''") & "',"

                                    isFirst = True
                                End If
                            Next
                            ' The trailing comma is replaced by ")", turning the example into "
                            ' AND SHOHIN.CODE IN ('A','B')". If no code was added, dateCondition
                            ' stays empty and no IN clause is added.
                            If dateCondition.EndsWith(",") Then dateCondition = dateCondition.TrimEnd(","c) & ")"
                        End If
                    End If
                End If

                '倉庫での抽出条件SQLを作成
                Dim wareCondition As String = ""

                ' The warehouse code is compared as an unquoted number. With no warehouse
                ' configured (0 or less), a full update reads stock for all warehouses.
                If Common.SettingsMain.Setting().ZaikoSouko > 0 Then
                    wareCondition = "AND (SOUKO.CODE=" & Common.SettingsMain.Setting().ZaikoSouko & ")"
                End If

                '増分更新時の変更分を抽出するSQLを作成
                Dim condition As String = ""
                ' The OR branch repeats the product and warehouse tests and adds the stock
                ' last-date filter. Because AND binds tighter than OR, the WHERE keeps rows in the
                ' warehouse whose product is in the IN list, or rows in the warehouse changed
                ' after the last date.
                If isAllUpdate = False Then
                    condition = " OR (ZAIKO.SHOHIN>0) " & wareCondition & " AND ZAIKO.DATETIME2>'" & Common.HbMstLastDate.Setting().ZaikoMstLastDate.ToString("yyyy/MM/dd HH:mm:ss") & "' "
                Else
                    condition = ""
                End If

                ' Current and proper stock are divided by 10000 in SQL, so a stored 50000 reads as
                ' 5. LEFT JOINs keep stock rows whose product or warehouse is missing.
                sql = "SELECT SHOHIN.CODE AS コード, SHOHIN.NM1 AS 商品名, SOUKO.CODE AS 倉庫コード, SOUKO.NAME AS 倉庫名, " &
                "[ZAIKO].[GENZAIKO]/10000 AS 現在庫, [ZAIKO].[TEKISUU]/10000 AS 適正在庫 , ZAIKO.DATETIME2 AS 更新日,   " &
                 strFldDumBuf &
                "FROM (ZAIKO With(Nolock) LEFT JOIN SHOHIN ON ZAIKO.SHOHIN = SHOHIN.ICODE) LEFT JOIN SOUKO ON ZAIKO.SOUKO = SOUKO.ICODE " &
                "WHERE (ZAIKO.SHOHIN>0) " & wareCondition & dateCondition & condition & " ORDER BY SHOHIN.CODE;"

            ' A row is returned only when at least one USE flag is 1, MODE=1 and CALC is not -1.
            ' The dateCondition is placed directly before "ORDER BY" with no space; when it is
            ' present it ends in a closing quote, and when it is empty, the preceding "-1 "
            ' supplies the space.
            Case (Common.CommonValue.MasterType.TokShoCalc) '特価単価マスタ
                dateCondition = If(isAllUpdate = True, "", " AND MASSHOCALC.DATETIME2>'" & Common.HbMstLastDate.Setting().TokSyoCalcMstLastDate.ToString("yyyy/MM/dd HH:mm:ss") & "'")

                ' The twelve numeric values are divided by 10000, like stock quantities. Rows are
                ' keyed by customer and product CODE rather than ICODE.
                sql = "SELECT MASSHOCALC.CALC, TOKUI.CODE AS TOKCODE, SHOHIN.CODE AS SHOCODE, " &
                        "MASSHOCALC.NUMCALC1/10000 AS NUMCALC1, MASSHOCALC.NUMCALC2/10000 AS NUMCALC2, " &
                        "MASSHOCALC.NUMCALC3/10000 AS NUMCALC3, MASSHOCALC.NUMCALC4/10000 AS NUMCALC4, " &
                        "MASSHOCALC.NUMCALC5/10000 AS NUMCALC5, MASSHOCALC.NUMCALC6/10000 AS NUMCALC6, " &
                        "MASSHOCALC.NUMCALC7/10000 AS NUMCALC7, MASSHOCALC.NUMCALC8/10000 AS NUMCALC8, " &
                        "MASSHOCALC.NUMCALC9/10000 AS NUMCALC9, MASSHOCALC.NUMCALC10/10000 AS NUMCALC10, " &
                        "MASSHOCALC.NUMCALC11/10000 AS NUMCALC11, MASSHOCALC.NUMCALC12/10000 AS NUMCALC12, " &
                        "MASSHOCALC.CALCSHOKETA1, MASSHOCALC.CALCSHOKETA2, MASSHOCALC.CALCSHOKETA3, MASSHOCALC.CALCSHOKETA4, " &
                        "MASSHOCALC.CALCSHOKETA5, MASSHOCALC.CALCSHOKETA6, MASSHOCALC.CALCSHOKETA7, MASSHOCALC.CALCSHOKETA8, " &
                        "MASSHOCALC.CALCSHOKETA9, MASSHOCALC.CALCSHOKETA10, MASSHOCALC.CALCSHOKETA11, MASSHOCALC.CALCSHOKETA12, " &
                        "MASSHOCALC.DATECALC1, MASSHOCALC.DATECALC2, MASSHOCALC.DATECALC3, " &
                        "MASSHOCALC.DATECALC4, MASSHOCALC.DATECALC5, MASSHOCALC.DATECALC6, MASSHOCALC.DATECALC7, " &
                        "MASSHOCALC.DATECALC8, MASSHOCALC.STRCALC1, MASSHOCALC.STRCALC2, " &
                        "MASSHOCALC.STRCALC3, MASSHOCALC.STRCALC4, MASSHOCALC.STRCALC5, MASSHOCALC.STRCALC6, " &
                        "MASSHOCALC.STRCALC7, MASSHOCALC.STRCALC8,MASSHOCALC.DATETIME2 " &
                        "FROM (MASSHOCALC LEFT JOIN SHOHIN ON MASSHOCALC.SHO = SHOHIN.ICODE) LEFT JOIN TOKUI ON MASSHOCALC.MAS = TOKUI.ICODE " &
                        "WHERE (MASSHOCALC.USENUMCALC1=1 OR MASSHOCALC.USENUMCALC2=1 OR MASSHOCALC.USENUMCALC2=1 OR MASSHOCALC.USENUMCALC3=1 OR MASSHOCALC.USENUMCALC4=1 " &
                        "OR MASSHOCALC.USENUMCALC5=1 OR MASSHOCALC.USENUMCALC6=1 OR MASSHOCALC.USENUMCALC7=1 OR MASSHOCALC.USENUMCALC8=1 OR MASSHOCALC.USENUMCALC9=1 " &
                        "OR MASSHOCALC.USENUMCALC10=1 OR MASSHOCALC.USENUMCALC11=1 OR MASSHOCALC.USENUMCALC12=1 " &
                        "OR MASSHOCALC.USEDATCALC1=1 OR MASSHOCALC.USEDATCALC2=1 OR MASSHOCALC.USEDATCALC3=1 OR MASSHOCALC.USEDATCALC4=1 OR MASSHOCALC.USEDATCALC5=1 " &
                        "OR MASSHOCALC.USEDATCALC6=1 OR MASSHOCALC.USEDATCALC7=1 OR MASSHOCALC.USEDATCALC8=1 OR MASSHOCALC.USESTRCALC1=1 OR MASSHOCALC.USESTRCALC2=1 " &
                        "OR MASSHOCALC.USESTRCALC3=1 OR MASSHOCALC.USESTRCALC4=1 OR MASSHOCALC.USESTRCALC5=1 OR MASSHOCALC.USESTRCALC6=1 OR MASSHOCALC.USESTRCALC7=1 " &
                        "OR MASSHOCALC.USESTRCALC8=1) AND MODE=1 AND MASSHOCALC.CALC<>-1 " & dateCondition & "ORDER BY TOKUI.CODE, SHOHIN.CODE;"

            ' This query has the same shape as the special-price query: a row is returned when any
            ' reserve-field USE flag is 1 and MODE=1. Values are returned unscaled, ordered by
            ' customer code and then product code.
            Case (Common.CommonValue.MasterType.TokShoYobi) '特売予備変換マスタ
                dateCondition = If(isAllUpdate = True, "", " AND MASSHODUM.DATETIME2>'" & Common.HbMstLastDate.Setting().TokSyoYobiMstLastDate.ToString("yyyy/MM/dd HH:mm:ss") & "'")

                sql = "SELECT TOKUI.CODE AS TOKCODE, SHOHIN.CODE AS SHOCODE, " &
                        "MASSHODUM.DUMDAT, MASSHODUM.DUMDAT2, MASSHODUM.DUMDAT3, MASSHODUM.DUMDAT4, MASSHODUM.DUMDAT5, " &
                        "MASSHODUM.DUMKG, MASSHODUM.DUMKG2, MASSHODUM.DUMKG3, MASSHODUM.DUMKG4, MASSHODUM.DUMKG5, " &
                        "MASSHODUM.DUMBUF, MASSHODUM.DUMBUF2, MASSHODUM.DUMBUF3, MASSHODUM.DUMBUF4, MASSHODUM.DUMBUF5, " &
                        "MASSHODUM.DUMKGKBN, MASSHODUM.DUMKG2KBN, MASSHODUM.DUMKG3KBN, MASSHODUM.DUMKG4KBN, MASSHODUM.DUMKG5KBN," &
                        "MASSHODUM.DATETIME2 " &
                        "FROM (MASSHODUM LEFT JOIN TOKUI ON MASSHODUM.MAS = TOKUI.ICODE) LEFT JOIN SHOHIN ON MASSHODUM.SHO = SHOHIN.ICODE " &
                        "WHERE (MASSHODUM.USEDUMDAT=1 OR MASSHODUM.USEDUMDAT2=1 OR MASSHODUM.USEDUMDAT3=1 OR MASSHODUM.USEDUMDAT4=1 OR MASSHODUM.USEDUMDAT5=1 " &
                        "OR MASSHODUM.USEDUMKG=1 OR MASSHODUM.USEDUMKG2=1 OR MASSHODUM.USEDUMKG3=1 OR MASSHODUM.USEDUMKG4=1 OR MASSHODUM.USEDUMKG5=1 " &
                        "OR MASSHODUM.USEDUMBUF=1 OR MASSHODUM.USEDUMBUF2=1 OR MASSHODUM.USEDUMBUF3=1 OR MASSHODUM.USEDUMBUF4=1 OR MASSHODUM.USEDUMBUF5=1) AND MODE=1 " & dateCondition & "ORDER BY TOKUI.CODE, SHOHIN.CODE;"

            ' Units come from table TANI, the same table the product query joins for its unit
            ' name.
            Case Common.CommonValue.MasterType.Unit
                dateCondition = If(isAllUpdate = True, "", " AND DATETIME2>'" & Common.HbMstLastDate.Setting().UnitMstLastDate.ToString("yyyy/MM/dd HH:mm:ss") & "'")

                sql = "SELECT * FROM TANI WHERE ICODE>0 " & dateCondition & ";"

        End Select

        ' The Using block disposes the database access object once the table has been read,
        ' including when GetDataTable throws. The query runs on the class's
        ' HbSqlServerConnectionString.
        Using dbAccess As New SqlDbAccess(HbSqlServerConnectionString)
            dataTable = dbAccess.GetDataTable(sql, "")
        End Using

        ' Nothing in this method advances the HbMstLastDate values. An incremental call repeated
        ' with unchanged settings therefore reads the same changed rows again.
        Return dataTable

    End Function
#End Region

End Class
