Imports Common

Partial Public Class HbOdds

    ''' <summary>
    ''' マスター取り込み用SQL文生成
    ''' </summary>
    Public Function GetHbMasterSql(ByVal row As DataRow, _
            ByVal master As Common.CommonValue.MasterType, _
            ByRef skip As Boolean, _
            ByRef errCodeAndName As String) As String

        ' Holds the statement handed back to GetHbMaster, which runs it as text inside its
        ' transaction. It stays "" when master matches no Case below, and only the Case branches
        ' fill it.
        Dim sSQL As String = ""         'クエリーに設定するSQL文

        '汎用プロパティ群
        Dim iShikibetsuCode As Integer = 0
        ' Numeric code used by the classification tables (TantoBun1, SyohinBun1 to 5, TokuiBun1 to
        ' 5, ShiireBun1, Bumon1 to 5). It stays 0 for the other masters, and its value appears in
        ' the error text built at the end.
        Dim iCode As Integer = 0
        ' sCode is the code as read from the row. sCodeFixed is the code after conversion, stored
        ' in the コード column. Several tables match on one of them when checking for an existing row
        ' and on the other when updating, so both must be filled before the SQL is built.
        Dim sCode As String = ""
        Dim sCodeFixed As String = ""
        Dim sKCode As String = ""
        Dim iBun1 As Integer = 0
        Dim iBun2 As Integer = 0
        Dim sSyohinShiCode As String = ""
        Dim sName1 As String = ""
        Dim sName2 As String = ""
        Dim sName3 As String = ""
        Dim sName4 As String = ""
        Dim sName5 As String = ""
        Dim sSyousyou As String = ""
        ' The five flags below are set only by the Syohin case, from bits of USETANK, and are
        ' written into the SQL as True or False.
        Dim bTankRireki As Boolean = False      '単価履歴
        Dim bSaiSource As Boolean = False       '最新実績
        Dim bTankTbl As Boolean = False         '単価表
        Dim bTanka As Boolean = False           '適用売価／原単価
        Dim bShoKeiSyousai As Boolean = False   '標準価格×掛率

        Dim sTel As String = ""
        Dim sFax As String = ""

        Dim sMail As String = ""
        Dim dTanto As Double = 0.0

        '標準単価
        Dim dTanka As Decimal          'レコード設定
        '売価1
        Dim dUriTanka1 As Decimal      'レコード設定
        '売価2
        Dim dUriTanka2 As Decimal      'レコード設定
        '売価3
        Dim dUriTanka3 As Decimal      'レコード設定
        '売価4
        Dim dUriTanka4 As Decimal      'レコード設定
        '売価5
        Dim dUriTanka5 As Decimal      'レコード設定
        '原価
        Dim dGenTanka As Decimal       'レコード設定
        '最新実績単価
        Dim dSaiSourceTanka As Decimal       'レコード設定


        Dim iIriSuu As Integer          'レコード設定
        ' The price stored as 使用単価. Setting.UseTanka chooses it, and Setting.ZeroTanka chooses a
        ' replacement when the chosen price is zero or negative.
        Dim dUseTanka As Decimal                     'レコード設定
        ' Stays 0 when the tax class in the row is none of the mapped values, so an unmapped class
        ' is written as 0.
        Dim iTaxKbn As Short = 0          'レコード設定

        ' Goes into the 転送フラグ column of every INSERT and UPDATE built here. Nothing in this method
        ' changes it, so each imported row is marked with 1.
        Dim iUpdate As Integer = 1      'レコード設定 転送フラグ
        Dim dteLast As DateTime         'レコード設定

        Dim sTani As String = ""              'レコード設定
        Dim iTaniCode As Integer = 0          'レコード設定
        Dim iDigitTanka As Integer = 0         '単価小数桁
        Dim iDigitSuuryo As Integer = 0           '数量小数桁
        Dim iKingaku As Integer = 0
        Dim sTekiyo As String = ""           '商品摘要（100byte）
        Dim iUriCalc As Integer = 0           '売上計算式ID

        Dim sZip As String = ""
        Dim sAdd As String = ""
        Dim sAdd2 As String = ""

        '商品・売価関連
        Dim sTantoCode As String = ""
        Dim dShimeZan As Decimal

        ' Codes added here count as already present for later checks in the same call. This skips
        ' the database count for a code this call has already sent to INSERT.
        Dim listValueExists As New List(Of String)
        Dim sqlCommand As String = ""

        ' Set when a code or field is longer than its column allows. Text fields are truncated as
        ' well, but a long sCodeFixed is flagged only and kept at full length.
        Dim bCodeLengthFlg As Boolean = False
        Dim bKCodeLengthFlg As Boolean = False

        ' Byte limits below are measured in Shift_JIS, where a full-width character takes two
        ' bytes. For example, 16 full-width characters count as 32 bytes.
        Dim oShiftJIS As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")

        '初期値はfalse
        skip = False

        ' This connection serves only the existence checks and is disposed when the Select ends.
        ' It is separate from the Link object that GetHbMaster uses to run the returned statement
        ' in its transaction.
        Using DB As New JetDbAccess(SettingsMain.Setting.strConnectLink)

            ' A master with no Case here returns an empty sSQL, and the error text at the end is
            ' built from the default values.
            Select Case master
                Case CommonValue.MasterType.Syohin
                    ' ICODE is copied to 識別コード unchanged. A null or non-numeric value throws from
                    ' Convert.ToInt32, which makes GetHbMaster roll back the whole import.
                    iShikibetsuCode = Convert.ToInt32(row("ICODE"))     '識別コード
                    ' Quotes are doubled so the value stays inside its SQL literal, and commas are
                    ' removed. For example, O'B,1 becomes O''B1.
                    sCode = RTrim(Convert.ToString(row("CODE"))).Replace("'", "''").Replace(",", "")             '商品コード
                    ' The same rule GetHbMaster uses in its duplicate check, so both passes derive
                    ' the same key from a code. Alphanumeric code types, or CodeGetNumeric off,
                    ' keep the code as text; otherwise it goes through a decimal.
                    If HbInfo.SyohinCodeType = HbInfo.CodeType.Ank OrElse Not Setting.CodeGetNumeric Then
                        sCodeFixed = GetSyohinUseCode(RTrim(Convert.ToString(row("CODE"))), row).Replace("'", "''").Replace(",", "")
                    Else
                        Dim result As Decimal
                        ' Converting through Decimal drops leading zeros, so "0012" becomes "12".
                        ' A code that is not a number throws here and ends the import.
                        result = Convert.ToDecimal(GetSyohinUseCode(RTrim(Convert.ToString(row("CODE"))), row))
                        sCodeFixed = result.ToString
                    End If
                    ' Quotes in the search code are doubled only after its length is checked
                    ' below, so the byte count is taken on the raw text.
                    sKCode = RTrim(Convert.ToString(row("KCODE")))              '検索コード
                    ' A classification code is stored only when its matching internal code
                    ' (SHOBUN1ICODE, SHOBUN2ICODE) is positive; otherwise 0 is written. For
                    ' example, SHOBUN1ICODE 0 with BUN1 5 stores 0.
                    iBun1 = If(Convert.ToInt32(row("SHOBUN1ICODE")) > 0, Convert.ToInt32(row("BUN1")), 0)        '商品分類1コード
                    iBun2 = If(Convert.ToInt32(row("SHOBUN2ICODE")) > 0, Convert.ToInt32(row("BUN2")), 0)         '商品分類2コード
                    ' The supplier code is looked up through GetShiireUseCode only when SHIICODE
                    ' is positive; otherwise the text "0" is stored.
                    sSyohinShiCode = If(Convert.ToInt32(row("SHIICODE")) > 0, GetShiireUseCode(RTrim(Convert.ToString(row("SHIIRE"))), row), "0") '仕入先コード
                    ' Each of the five names is right-trimmed, has its quotes doubled and its
                    ' commas removed, so a name such as A,B is stored as AB.
                    sName1 = RTrim(Convert.ToString(row("NM1"))).Replace("'", "''").Replace(",", "")                    '商品名（NM1）
                    sName2 = RTrim(Convert.ToString(row("NM2"))).Replace("'", "''").Replace(",", "")                    '商品名（NM2）
                    sName3 = RTrim(Convert.ToString(row("NM3"))).Replace("'", "''").Replace(",", "")                    '商品名（NM3）
                    sName4 = RTrim(Convert.ToString(row("NM4"))).Replace("'", "''").Replace(",", "")                    '商品名（NM4）
                    sName5 = RTrim(Convert.ToString(row("NM5"))).Replace("'", "''").Replace(",", "")                    '商品名（NM5）
                    ' USETANK is a bit set, and each flag tests one bit on its own. For example,
                    ' 24 sets 単価履歴 (8) and 最新実績 (16) and leaves the other three False.
                    Dim iUseTank As Integer = Convert.ToInt32(row("USETANK"))               '使用区分
                    bTankRireki = (iUseTank And 8) = 8              '単価履歴
                    bSaiSource = (iUseTank And 16) = 16             '最新実績
                    bTankTbl = (iUseTank And 32) = 32               '単価表
                    bTanka = (iUseTank And 64) = 64                 '適用売価／原単価
                    bShoKeiSyousai = (iUseTank And 128) = 128       '標準価格×掛率
                    ' Each price column is divided by 10000 as a Decimal. For example, a stored
                    ' 1234500 becomes 123.45.
                    dTanka = Convert.ToDecimal(row("BARATANK")) / 10000         '標準単価
                    dUriTanka1 = Convert.ToDecimal(row("BAIKA1BARATANK")) / 10000   '売価1
                    dUriTanka2 = Convert.ToDecimal(row("BAIKA2BARATANK")) / 10000   '売価2
                    dUriTanka3 = Convert.ToDecimal(row("BAIKA3BARATANK")) / 10000   '売価3
                    dUriTanka4 = Convert.ToDecimal(row("BAIKA4BARATANK")) / 10000   '売価4
                    dUriTanka5 = Convert.ToDecimal(row("BAIKA5BARATANK")) / 10000   '売価5
                    dSaiSourceTanka = Convert.ToDecimal(row("JISSEKIUBARATANK")) / 10000   '最新実績単価
                    dGenTanka = Convert.ToDecimal(row("GENBARATANK")) / 10000       '原価
                    iIriSuu = Convert.ToInt32(row("IRISUU"))                        '入数
                    ' A UseTanka value outside 0 to 6 matches no Case and leaves dUseTanka at its
                    ' default of 0, which then goes to the fallback below.
                    Select Case Setting.UseTanka
                        Case 0 : dUseTanka = dTanka '標準単価
                        Case 1 : dUseTanka = dUriTanka1 '売価1
                        Case 2 : dUseTanka = dUriTanka2 '売価2
                        Case 3 : dUseTanka = dUriTanka3 '売価3
                        Case 4 : dUseTanka = dUriTanka4 '売価4
                        Case 5 : dUseTanka = dUriTanka5 '売価5
                        Case 6 : dUseTanka = dSaiSourceTanka '最新実績単価
                    End Select

                    ' The fallback applies only when the chosen price is zero or negative.
                    ' ZeroTanka 0 keeps it as is. For example, UseTanka 2 with 売価2 at 0 and
                    ' ZeroTanka 1 stores the standard price. The fallback price can itself be 0.
                    If dUseTanka <= 0 Then
                        Select Case Setting.ZeroTanka
                            Case 0      '標準価格
                                Exit Select
                            Case 1      '標準単価
                                dUseTanka = dTanka
                            Case 2      '売価1
                                dUseTanka = dUriTanka1
                            Case 3      '売価2
                                dUseTanka = dUriTanka2
                            Case 4      '売価3
                                dUseTanka = dUriTanka3
                            Case 5      '売価4
                                dUseTanka = dUriTanka4
                            Case 6      '売価5
                                dUseTanka = dUriTanka5
                            Case 7      '最新実績単価
                                dUseTanka = dSaiSourceTanka
                        End Select
                    End If

                    ' A tax rate of 0 forces class 3 whatever ZEIKBN holds. Otherwise ZEIKBN 0, 1
                    ' and 2 map to 3, 2 and 1, so ZEIKBN 1 with a non-zero rate stores 2.
                    Dim tmpTax As Integer = Convert.ToInt32(row("ZEIRITU"))
                    If tmpTax = 0 Then
                        iTaxKbn = 3
                    Else
                        Select Case Convert.ToInt32(row("ZEIKBN"))      '消費税区分
                            Case 0    '外税
                                iTaxKbn = 3
                            Case 1    '内税
                                iTaxKbn = 2
                            Case 2    '非課税
                                iTaxKbn = 1
                        End Select
                    End If
                    ' CStr later formats this date with the current culture's settings before it
                    ' is placed between # delimiters in the SQL.
                    dteLast = Convert.ToDateTime(row("DATETIME2"))  '更新日
                    sTani = RTrim(Convert.ToString(row("TANI")))
                    iTaniCode = Convert.ToInt32(row("TANICODE"))
                    iKingaku = Convert.ToInt32(row("KGHASUSHORI"))
                    iDigitTanka = Convert.ToInt32(row("TANKSHOKETA"))
                    iDigitSuuryo = Convert.ToInt32(row("SUUSHOKETA"))
                    ' The column name is Japanese, not an English code like the other fields.
                    ' Apostrophes are turned into a typographic right quote instead of being
                    ' doubled, so the text changes in storage.
                    sTekiyo = RTrim(Convert.ToString(row("商品摘要")))
                    sTekiyo = sTekiyo.Replace("'"c, "’"c)
                    iUriCalc = Convert.ToInt32(Nz(row("URICALC"), Nothing))


                    ' The 13-character check counts characters, not Shift_JIS bytes, and nothing
                    ' is cut here.
                    If sCodeFixed.Length > 13 Then
                        'レコード長オーバーフラグをたてる
                        bCodeLengthFlg = True
                    End If
                    ' The search code is cut to 30 Shift_JIS bytes. For example, 20 full-width
                    ' characters (40 bytes) are cut to fit 30 bytes, and the flag is set.
                    If oShiftJIS.GetByteCount(sKCode) > 30 Then
                        'レコード長オーバーフラグをたてる
                        bKCodeLengthFlg = True
                        sKCode = Common.CommonUtil.ByteCutString(sKCode, 30)
                    End If
                    ' Quotes are doubled only after truncation, so the cut is applied to the raw
                    ' text and never splits a doubled pair.
                    sKCode = sKCode.Replace("'", "''")
                    sSyohinShiCode = sSyohinShiCode.Replace("'", "''")
                    sTani = sTani.Replace("'", "''")
                    'このコードが存在しているかどうかを検査する
                    sqlCommand = "SELECT COUNT(*) FROM MST_SYOHIN WHERE コード ='" & sCodeFixed & "'"

                    ' INSERT is chosen only when this call has not yet inserted the code and
                    ' MST_SYOHIN has no row whose コード equals sCodeFixed; otherwise UPDATE.
                    If Not listValueExists.Contains(sCodeFixed) AndAlso _
                        Convert.ToInt32(Nz(DB.ExecuteScalar(sqlCommand), Nothing)) = 0 Then

                        listValueExists.Add(sCodeFixed)

                        ' Insert
                        sSQL = "INSERT INTO MST_SYOHIN"
                        ' The order of this column list must match the order of the VALUES list
                        ' below one for one. Adding a column means adding its value at the same
                        ' position.
                        sSQL &= "(コード, 識別コード, 商品コード, 検索コード, 商品分類1コード, 商品分類2コード, " & _
                        "仕入先コード, 名称1, 名称2, 名称3, 名称4, 名称5, 使用単価, 標準単価, " & _
                        "売価1, 売価2, 売価3, 売価4, 売価5, 原価, 最新実績単価, 税区分, " & _
                        "更新日, 転送フラグ, 入数, 単価履歴, 最新実績, 単価表, 適用売価／原単価, " & _
                        "標準価格×掛率,単位,単位コード,単価小数桁,数量小数桁,金額端数処理,摘要,売上計算式ID) "
                        ' Strings are wrapped in single quotes, numbers and Booleans are bare, and
                        ' the date is wrapped in # as Jet SQL expects. CStr of a Boolean gives the
                        ' words True or False.
                        sSQL &= "VALUES('" & sCodeFixed & "', " & CStr(iShikibetsuCode) & ", " & _
                                        "'" & sCode & "', " & _
                                        "'" & sKCode & "', " & _
                                        CStr(iBun1) & ", " & _
                                        CStr(iBun2) & ", " & _
                                        "'" & sSyohinShiCode & "', " & _
                                        "'" & sName1 & "', " & _
                                        "'" & sName2 & "', " & _
                                        "'" & sName3 & "', " & _
                                        "'" & sName4 & "', " & _
                                        "'" & sName5 & "', " & _
                                        CStr(dUseTanka) & ", " & _
                                        CStr(dTanka) & ", " & _
                                        CStr(dUriTanka1) & ", " & _
                                        CStr(dUriTanka2) & ", " & _
                                        CStr(dUriTanka3) & ", " & _
                                        CStr(dUriTanka4) & ", " & _
                                        CStr(dUriTanka5) & ", " & _
                                        CStr(dGenTanka) & ", " & _
                                        CStr(dSaiSourceTanka) & ", " & _
                                        CStr(iTaxKbn) & ", #" & _
                                        CStr(dteLast) & "#, " & _
                                        CStr(iUpdate) & ", " & _
                                        CStr(iIriSuu) & ", " & _
                                        CStr(bTankRireki) & ", " & _
                                        CStr(bSaiSource) & ", " & _
                                        CStr(bTankTbl) & ", " & _
                                        CStr(bTanka) & ", " & _
                                        CStr(bShoKeiSyousai) & ",'" & _
                                        sTani & "', " & _
                                        CStr(iTaniCode) & "," & _
                                        CStr(iDigitTanka) & "," & _
                                        CStr(iDigitSuuryo) & "," & _
                                        CStr(iKingaku) & ",'" & _
                                        sTekiyo & "'," & _
                                        CStr(iUriCalc) & ");"
                    Else
                        ' Update
                        sSQL = "UPDATE MST_SYOHIN "
                        ' The UPDATE sets コード to the value it matches on in WHERE, so the key
                        ' stays the same and every other column is overwritten from the row.
                        sSQL &= "SET コード ='" & sCodeFixed & "', " & _
                                        "識別コード=" & CStr(iShikibetsuCode) & ", " & _
                                        "商品コード ='" & sCode & "', " & _
                                        "検索コード ='" & sKCode & "', " & _
                                        "商品分類1コード =" & CStr(iBun1) & ", " & _
                                        "商品分類2コード =" & CStr(iBun2) & ", " & _
                                        "仕入先コード ='" & sSyohinShiCode & "', " & _
                                        "名称1 ='" & sName1 & "', " & _
                                        "名称2 ='" & sName2 & "', " & _
                                        "名称3 ='" & sName3 & "', " & _
                                        "名称4 ='" & sName4 & "', " & _
                                        "名称5 ='" & sName5 & "', " & _
                                        "使用単価 =" & CStr(dUseTanka) & ", " & _
                                        "標準単価 =" & CStr(dTanka) & ", " & _
                                        "売価1 =" & CStr(dUriTanka1) & ", " & _
                                        "売価2 =" & CStr(dUriTanka2) & ", " & _
                                        "売価3 =" & CStr(dUriTanka3) & ", " & _
                                        "売価4 =" & CStr(dUriTanka4) & ", " & _
                                        "売価5 =" & CStr(dUriTanka5) & ", " & _
                                        "原価=" & CStr(dGenTanka) & ", " & _
                                        "最新実績単価=" & CStr(dSaiSourceTanka) & ", " & _
                                        "税区分=" & CStr(iTaxKbn) & ", " & _
                                        "更新日 =#" & CStr(dteLast) & "#, " & _
                                        "転送フラグ=" & CStr(iUpdate) & " , " & _
                                        "入数=" & CStr(iIriSuu) & " , " & _
                                        "単価履歴=" & CStr(bTankRireki) & " , " & _
                                        "最新実績=" & CStr(bSaiSource) & " , " & _
                                        "単価表=" & CStr(bTankTbl) & " , " & _
                                        "適用売価／原単価=" & CStr(bTanka) & " , " & _
                                        "標準価格×掛率=" & CStr(bShoKeiSyousai) & ",単位='" & sTani & "', " & _
                                        "単位コード=" & CStr(iTaniCode) & ", " & _
                                        "単価小数桁=" & CStr(iDigitTanka) & ", " & _
                                        "数量小数桁=" & CStr(iDigitSuuryo) & ", " & _
                                        "金額端数処理=" & CStr(iKingaku) & ", " & _
                                        "摘要='" & sTekiyo & "', " & _
                                        "売上計算式ID=" & CStr(iUriCalc) & _
                                        " WHERE コード ='" & sCodeFixed & "';"
                    End If

                ' Same code handling as Syohin, with the supplier code type and GetShiireUseCode.
                Case CommonValue.MasterType.Shiire
                    sCode = RTrim(Convert.ToString(row("CODE"))).Replace("'", "''").Replace(",", "")          '仕入先コード
                    ' This mirrors the Syohin branch, so the numeric form of "000123" is "123".
                    If Common.HbInfo.ShiireCodeType = HbInfo.CodeType.Ank OrElse Not Setting.CodeGetNumeric Then
                        sCodeFixed = GetShiireUseCode(RTrim(Convert.ToString(row("CODE"))), row).Replace("'", "''").Replace(",", "")
                    Else
                        Dim resultdecimal As Decimal
                        resultdecimal = Convert.ToDecimal(GetShiireUseCode(RTrim(Convert.ToString(row("CODE"))), row))
                        sCodeFixed = resultdecimal.ToString
                    End If
                    sKCode = RTrim(Convert.ToString(row("KCODE")))              '検索コード
                    ' Supplier names have their quotes doubled but keep their commas, unlike
                    ' product names.
                    sName1 = RTrim(Convert.ToString(row("NM1"))).Replace("'", "''")                      '名称（NM1）
                    sName2 = RTrim(Convert.ToString(row("NM2"))).Replace("'", "''")                      '名称（NM2）
                    iBun1 = Convert.ToInt32(row("BUN1"))        '仕入先分類1コード
                    iBun2 = Convert.ToInt32(row("BUN2"))        '仕入先分類2コード
                    ' The address fields turn apostrophes into a typographic quote, while the zip,
                    ' phone, fax and mail fields have their quotes doubled after truncation below.
                    sZip = RTrim(Convert.ToString(row("ZIP")))                 '郵便番号
                    sAdd = RTrim(Convert.ToString(row("ADD1")))                 '住所1
                    sAdd = sAdd.Replace("'"c, "’"c)
                    sAdd2 = RTrim(Convert.ToString(row("ADD2")))                 '住所2
                    sAdd2 = sAdd2.Replace("'"c, "’"c)
                    ' The phone number passes through Tel_Henkan2 before its 13-byte limit is
                    ' checked, so the limit applies to that function's output. The fax number is
                    ' used as read.
                    sTel = Tel_Henkan2(RTrim(Convert.ToString(row("TEL"))))                    '電話番号
                    sFax = RTrim(Convert.ToString(row("FAX")))                 'FAX番号
                    sMail = RTrim(Convert.ToString(row("MAIL")))         'メールアドレス
                    ' TAN is read as a Double, and its CStr form is written as the
                    ' person-in-charge code.
                    dTanto = Convert.ToDouble(row("TAN"))        '担当者コード
                    dteLast = Convert.ToDateTime(row("DATETIME2"))  '更新日

                    ' Supplier codes longer than 6 characters are flagged but kept whole.
                    If sCodeFixed.Length > 6 Then
                        'レコード長オーバーフラグをたてる
                        bCodeLengthFlg = True
                    End If
                    If oShiftJIS.GetByteCount(sKCode) > 10 Then
                        'レコード長オーバーフラグをたてる
                        bKCodeLengthFlg = True
                        sKCode = Common.CommonUtil.ByteCutString(sKCode, 10)
                    End If
                    ' Each field has its own Shift_JIS byte limit: zip 8, each address 50, phone
                    ' and fax 13. Any cut sets bKCodeLengthFlg.
                    If oShiftJIS.GetByteCount(sZip) > 8 Then
                        '郵便番号バイトオーバーのため、カット
                        sZip = Common.CommonUtil.ByteCutString(sZip, 8)
                        bKCodeLengthFlg = True
                    End If
                    If oShiftJIS.GetByteCount(sAdd) > 50 Then
                        '住所バイトオーバーのため、カット
                        sAdd = Common.CommonUtil.ByteCutString(sAdd, 50)
                        bKCodeLengthFlg = True
                    End If
                    If oShiftJIS.GetByteCount(sAdd2) > 50 Then
                        '住所２バイトオーバーのため、カット
                        sAdd2 = Common.CommonUtil.ByteCutString(sAdd2, 50)
                        bKCodeLengthFlg = True
                    End If
                    If oShiftJIS.GetByteCount(sTel) > 13 Then
                        '電話番号バイトオーバーのため、カット
                        sTel = Common.CommonUtil.ByteCutString(sTel, 13)
                        bKCodeLengthFlg = True
                    End If
                    If oShiftJIS.GetByteCount(sFax) > 13 Then
                        'FAXバイトオーバーのため、カット
                        sFax = Common.CommonUtil.ByteCutString(sFax, 13)
                        bKCodeLengthFlg = True
                    End If

                    sKCode = sKCode.Replace("'", "''")
                    sZip = sZip.Replace("'", "''")
                    sTel = sTel.Replace("'", "''")
                    sFax = sFax.Replace("'", "''")
                    sMail = sMail.Replace("'", "''")

                    ' The existence check matches either the converted code or the raw supplier
                    ' code, so a row stored under either form leads to an UPDATE.
                    sqlCommand = "SELECT COUNT(*) FROM MST_SHIIRE WHERE コード ='" & sCodeFixed & "' OR 仕入先コード ='" & sCode & "'"

                    If Not listValueExists.Contains(sCodeFixed) AndAlso _
                        Convert.ToInt32(Nz(DB.ExecuteScalar(sqlCommand), Nothing)) = 0 Then

                        listValueExists.Add(sCodeFixed)

                        ' Insert
                        sSQL = "INSERT INTO MST_SHIIRE"
                        sSQL &= "(コード, 仕入先コード, 検索コード, 名称1, 名称2, " & _
                        "仕入先分類1コード, 仕入先分類2コード, 郵便番号, 住所1, 住所2, " & _
                        "電話番号, FAX番号, アドレス, 担当者コード, 転送フラグ, 更新日) "
                        ' The values follow the column order above. The person-in-charge code and
                        ' the update flag are bare numbers, and the date is wrapped in #.
                        sSQL &= "VALUES('" & sCodeFixed & "', " & _
                        "'" & sCode & "', " & _
                        "'" & sKCode & "', " & _
                        "'" & sName1 & "', " & _
                        "'" & sName2 & "', " & _
                        CStr(iBun1) & ", " & _
                        CStr(iBun2) & ", " & _
                        "'" & sZip & "', " & _
                        "'" & sAdd & "', " & _
                        "'" & sAdd2 & "', " & _
                        "'" & sTel & "', " & _
                        "'" & sFax & "', " & _
                        "'" & sMail & "', " & _
                        CStr(dTanto) & ", " & _
                        CStr(iUpdate) & ", " & _
                        "#" & CStr(dteLast) & "#);"
                    Else
                        ' Update
                        sSQL = "UPDATE MST_SHIIRE "
                        ' The UPDATE does not set 仕入先コード, because that column is used in WHERE,
                        ' and it rewrites コード with the newly converted value.
                        sSQL &= "SET コード ='" & sCodeFixed & "'," & _
                        "検索コード ='" & sKCode & "', " & _
                        "名称1 ='" & sName1 & "', " & _
                        "名称2 ='" & sName2 & "', " & _
                        "仕入先分類1コード =" & CStr(iBun1) & ", " & _
                        "仕入先分類2コード =" & CStr(iBun2) & ", "

                        sSQL &= "郵便番号='" & sZip & "', " & _
                        "住所1='" & sAdd & "', " & _
                        "住所2='" & sAdd2 & "', " & _
                        "電話番号='" & sTel & "', " & _
                        "FAX番号='" & sFax & "', " & _
                        "アドレス='" & sMail & "', " & _
                        "担当者コード='" & CStr(dTanto) & "', " & _
                        "転送フラグ=" & CStr(iUpdate) & ", " & _
                        "更新日=#" & CStr(dteLast) & "# "
                        ' The row is matched on the raw supplier code, so a row found in the check
                        ' only by its converted code is not changed by this statement.
                        sSQL &= "WHERE 仕入先コード ='" & sCode & "';"
                    End If
                ' Customer codes use the same text or decimal rule as products and suppliers, with
                ' TokuiCodeType and GetTokuiUseCode.
                Case CommonValue.MasterType.Tokui
                    sCode = RTrim(Convert.ToString(row("CODE"))).Replace("'", "''").Replace(",", "")          '得意先コード
                    If Common.HbInfo.TokuiCodeType = HbInfo.CodeType.Ank OrElse Not Setting.CodeGetNumeric Then
                        sCodeFixed = GetTokuiUseCode(RTrim(Convert.ToString(row("CODE"))), row).Replace("'", "''").Replace(",", "")
                    Else
                        Dim result As Decimal
                        result = Convert.ToDecimal(GetTokuiUseCode(RTrim(Convert.ToString(row("CODE"))), row))
                        sCodeFixed = result.ToString
                    End If
                    sKCode = RTrim(Convert.ToString(row("KCODE")))                  '検索コード
                    ' SHIMEZAN is copied as a Decimal without scaling, unlike the prices that are
                    ' divided by 10000.
                    dShimeZan = Convert.ToDecimal(row("SHIMEZAN"))      '売掛現在残
                    ' The customer class 1 is kept only when it is positive and ExistTokuiBun1
                    ' confirms it; otherwise 0 is stored. BUN2 is stored without such a check.
                    If Convert.ToInt32(row("BUN1")) > 0 AndAlso ExistTokuiBun1(Convert.ToInt32(row("BUN1"))) Then
                        iBun1 = Convert.ToInt32(row("BUN1"))                     '得意先分類1コード
                    Else
                        iBun1 = 0
                    End If
                    iBun2 = Convert.ToInt32(row("BUN2"))                        '得意先分類2コード
                    sName1 = RTrim(Convert.ToString(row("NM1"))).Replace("'", "''")                      '名称（NM1）
                    sName2 = RTrim(Convert.ToString(row("NM2"))).Replace("'", "''")                      '名称（NM2）
                    ' The special name 諸口 is not copied, so for it 主担当者名 is stored as an empty
                    ' string.
                    Dim tantoName As String = RTrim(Convert.ToString(row("主担当者名"))).Replace("'", "''")           '主担当者名
                    If tantoName <> "諸口" Then
                        sTantoCode = tantoName
                    End If
                    sSyousyou = RTrim(Convert.ToString(row("KEI"))).Replace("'", "''")           '敬称
                    Dim zip As String = RTrim(Convert.ToString(row("ZIP")))                         '郵便番号
                    Dim add As String = RTrim(Convert.ToString(row("ADD1")))                        '住所
                    add = add.Replace("'"c, "’"c)
                    Dim add2 As String = RTrim(Convert.ToString(row("ADD2")))                        '住所2
                    add2 = add2.Replace("'"c, "’"c)
                    Dim tel As String = Tel_Henkan2(RTrim(Convert.ToString(row("TEL"))))             '電話番号
                    Dim fax As String = RTrim(Convert.ToString(row("FAX")))                          'FAX番号
                    Dim zeiCalc As Integer = Convert.ToInt32(row("ZEICALC"))          '税額計算単位
                    Dim mail As String = RTrim(Convert.ToString(row("MAIL")))                        'E-mailアドレス
                    Dim ichiranNo As Integer = Convert.ToInt32(row("USEBAIKA"))              '適用売価
                    ' KAK is a percentage turned into a rate. For example, 85 becomes 0.85.
                    Dim kakeritsu As Decimal = Convert.ToDecimal(row("KAK")) / 100   '掛率
                    Dim nou As Integer = Convert.ToInt32(row("NOU"))              '納品書形式
                    Dim sei As Integer = Convert.ToInt32(row("SEI"))              '請求書形式
                    Dim jyu As Integer = Convert.ToInt32(row("JYU"))              '受注書形式
                    Dim zeiKbn As Integer = Convert.ToInt32(row("ZEIKBN"))              '消費税区分
                    dteLast = Convert.ToDateTime(row("DATETIME2"))                      '更新日

                    ' Customer codes over 13 characters are flagged only and not cut.
                    If sCodeFixed.Length > 13 Then
                        'レコード長オーバーフラグをたてる
                        bCodeLengthFlg = True
                    End If
                    ' The byte limits for customers are search code 20, name 40, zip 8, address
                    ' 50, phone and fax 13, and mail 100. Only the first address and name 1 are
                    ' checked, and add2 and name 2 are not limited.
                    If oShiftJIS.GetByteCount(sKCode) > 20 Then
                        'レコード長オーバーフラグをたてる
                        bKCodeLengthFlg = True
                        sKCode = Common.CommonUtil.ByteCutString(sKCode, 20)
                    End If
                    ' Name 1 already has its quotes doubled at this point, so the 40-byte count
                    ' includes the doubled quotes.
                    If oShiftJIS.GetByteCount(sName1) > 40 Then
                        'レコード長オーバーフラグをたてる
                        bKCodeLengthFlg = True
                        sName1 = Common.CommonUtil.ByteCutString(sName1, 40)
                    End If
                    If oShiftJIS.GetByteCount(zip) > 8 Then
                        '郵便番号バイトオーバーのため、カット
                        zip = Common.CommonUtil.ByteCutString(zip, 8)
                        bKCodeLengthFlg = True
                    End If
                    If oShiftJIS.GetByteCount(add) > 50 Then
                        '住所バイトオーバーのため、カット
                        add = Common.CommonUtil.ByteCutString(add, 50)
                        bKCodeLengthFlg = True
                    End If
                    If oShiftJIS.GetByteCount(tel) > 13 Then
                        '電話番号バイトオーバーのため、カット
                        tel = Common.CommonUtil.ByteCutString(tel, 13)
                        bKCodeLengthFlg = True
                    End If
                    If oShiftJIS.GetByteCount(fax) > 13 Then
                        'FAXバイトオーバーのため、カット
                        fax = Common.CommonUtil.ByteCutString(fax, 13)
                        bKCodeLengthFlg = True
                    End If
                    If oShiftJIS.GetByteCount(mail) > 100 Then
                        'E-mailバイトオーバーのため、カット
                        mail = Common.CommonUtil.ByteCutString(mail, 100)
                        bKCodeLengthFlg = True
                    End If

                    sKCode = sKCode.Replace("'", "''")
                    zip = zip.Replace("'", "''")
                    tel = tel.Replace("'", "''")
                    fax = fax.Replace("'", "''")
                    mail = mail.Replace("'", "''")

                    ' As with suppliers, a row counts as existing when either its converted code
                    ' or its raw customer code matches.
                    sqlCommand = "SELECT COUNT(*) FROM MST_TOKUI WHERE コード ='" & sCodeFixed & "' OR 得意先コード ='" & sCode & "'"

                    If Not listValueExists.Contains(sCodeFixed) AndAlso _
                        Convert.ToInt32(Nz(DB.ExecuteScalar(sqlCommand), Nothing)) = 0 Then

                        listValueExists.Add(sCodeFixed)

                        ' Insert
                        sSQL = "INSERT INTO MST_TOKUI"
                        sSQL &= "(コード, 得意先コード, 検索コード, 得意先分類1コード, " & _
                            "得意先分類2コード, 名称1, 名称2, 敬称, 主担当者名, " & _
                            "郵便番号, 住所1, 住所2, 電話番号, FAX番号, " & _
                            "アドレス,売掛現在残, 税額計算単位, 適用売価, 掛率, 納品書形式, 請求書形式, " & _
                            "受注書形式 ,消費税区分, 更新日, 転送フラグ) "
                        sSQL &= "VALUES('" & sCodeFixed & "', '" & _
                            sCode & "', '" & _
                            sKCode & "', " & _
                            CStr(iBun1) & ", " & _
                            CStr(iBun2) & ", '" & _
                            sName1 & "', '" & _
                            sName2 & "', '" & _
                            sSyousyou & "', '" & _
                            sTantoCode & "', '" & _
                            zip & "', '" & _
                            add & "', '" & _
                            add2 & "', '" & _
                            tel & "', '" & _
                            fax & "', '" & _
                            mail & "', " & _
                            CStr(dShimeZan) & ", " & _
                            CStr(zeiCalc) & ", " & _
                            CStr(ichiranNo) & ", " & _
                            CStr(kakeritsu) & "," & _
                            CStr(nou) & "," & _
                            CStr(sei) & "," & _
                            CStr(jyu) & "," & _
                            CStr(zeiKbn) & ", #" & _
                            dteLast & "#, " & _
                            CStr(iUpdate) & ");"
                    Else
                        ' Update
                        sSQL = "UPDATE MST_TOKUI "
                        ' The customer UPDATE leaves 得意先コード unchanged and rewrites every other
                        ' imported column, including the converted コード.
                        sSQL &= "SET コード ='" & sCodeFixed & "'," & _
                                "検索コード ='" & sKCode & "', " & _
                                "得意先分類1コード =" & CStr(iBun1) & ", " & _
                                "得意先分類2コード =" & CStr(iBun2) & ", "

                        sSQL &= "名称1 ='" & sName1 & "', " & _
                            "名称2 ='" & sName2 & "', " & _
                            "敬称 = '" & sSyousyou & "', " & _
                            "主担当者名='" & sTantoCode & "', " & _
                            "郵便番号='" & zip & "', " & _
                            "住所1='" & add & "', " & _
                            "住所2='" & add2 & "', " & _
                            "電話番号='" & tel & "', " & _
                            "FAX番号='" & fax & "', " & _
                            "アドレス='" & mail & "', " & _
                            "売掛現在残=" & CStr(dShimeZan) & ", " & _
                            "税額計算単位=" & CStr(zeiCalc) & ", " & _
                            "適用売価=" & CStr(ichiranNo) & ", " & _
                            "掛率=" & CStr(kakeritsu) & ", " & _
                            "納品書形式=" & CStr(nou) & ", " & _
                            "請求書形式=" & CStr(sei) & ", " & _
                            "受注書形式=" & CStr(jyu) & ", " & _
                            "消費税区分=" & CStr(zeiKbn) & ", " & _
                            "更新日 =#" & dteLast & "#, " & _
                            "転送フラグ=" & CStr(iUpdate) & " "
                        ' The row is matched on the raw customer code, as in the supplier branch.
                        sSQL &= "WHERE 得意先コード ='" & sCode & "';"
                    End If
                ' The warehouse code is shaped by DigitMethod and Digit instead of by a code type.
                Case CommonValue.MasterType.Souko
                    Select Case Setting.DigitMethod.Souko
                        Case CommonValue.DigitMethod.LeftZero
                            ' LeftZero pads on the left to Digit characters. For example, "123"
                            ' with Digit 5 becomes "00123". A code already that long is unchanged.
                            sCodeFixed = RTrim(Convert.ToString(row("CODE"))).PadLeft(Setting.Digit.Souko, "0"c)        'コード
                        Case CommonValue.DigitMethod.LeftDelete
                            ' LeftDelete removes Digit characters from the left, capped at the
                            ' code length. For example, "00123" with Digit 2 becomes "123", and a
                            ' Digit at least the length gives "".
                            sCodeFixed = RTrim(Convert.ToString(row("CODE"))).Remove(0, Math.Min(RTrim(Convert.ToString(row("CODE"))).Length, Setting.Digit.Souko))         'コード
                        Case Else
                            sCodeFixed = RTrim(Convert.ToString(row("CODE")))                                         'コード
                    End Select
                    sCode = RTrim(Convert.ToString(row("CODE")))                                  '倉庫コード
                    sKCode = RTrim(Convert.ToString(row("KCODE")))                  '検索コード
                    sName1 = RTrim(Convert.ToString(row("NAME"))).Replace("'", "''")                      '名称
                    dteLast = Convert.ToDateTime(row("DATETIME2"))  '更新日
                    ' Quotes are doubled on all three codes here because, unlike the product
                    ' branch, none of them was doubled when read.
                    sCodeFixed = sCodeFixed.Replace("'", "''")
                    sCode = sCode.Replace("'", "''")
                    sKCode = sKCode.Replace("'", "''")
                    ' The existence check uses the shaped code, while the UPDATE matches the raw
                    ' 倉庫コード.
                    sqlCommand = "SELECT COUNT(*) FROM MST_SOUKO WHERE コード ='" & sCodeFixed & "'"

                    If Not listValueExists.Contains(sCodeFixed) AndAlso _
                        Convert.ToInt32(Nz(DB.ExecuteScalar(sqlCommand), Nothing)) = 0 Then

                        listValueExists.Add(sCodeFixed)

                        ' Insert
                        sSQL = "INSERT INTO MST_SOUKO"
                        sSQL &= "(コード, 倉庫コード, 検索コード, 名称, 転送フラグ, 更新日) "
                        sSQL &= "VALUES('" & sCodeFixed & "', '" & sCode & "', '" & _
                            sKCode & "',  '" & sName1 & "', " & _
                            CStr(iUpdate) & ",#" & dteLast & "#);"
                    Else
                        ' Update
                        sSQL = "UPDATE MST_SOUKO "
                        ' The UPDATE sets only the search code, name, flag and date, and the code
                        ' columns are left as they are.
                        sSQL &= "SET 検索コード ='" & sKCode & "', " & _
                            "名称 ='" & sName1 & "', " & _
                            "転送フラグ=" & CStr(iUpdate) & ",更新日 =#" & dteLast & "# WHERE 倉庫コード ='" & sCode & "';"
                    End If
                ' Person-in-charge codes follow the same DigitMethod shaping as warehouses, driven
                ' by Setting.Digit.Tanto.
                Case CommonValue.MasterType.Tanto
                    Select Case Setting.DigitMethod.Tanto
                        Case CommonValue.DigitMethod.LeftZero
                            sCodeFixed = RTrim(Convert.ToString(row("CODE"))).PadLeft(Setting.Digit.Tanto, "0"c)       'コード
                        Case CommonValue.DigitMethod.LeftDelete
                            sCodeFixed = RTrim(Convert.ToString(row("CODE"))).Remove(0, Math.Min(RTrim(Convert.ToString(row("CODE"))).Length, Setting.Digit.Tanto))        'コード
                        Case Else
                            sCodeFixed = RTrim(Convert.ToString(row("CODE")))                                         'コード
                    End Select
                    sCode = RTrim(Convert.ToString(row("CODE")))                                  '担当者コード
                    sKCode = RTrim(Convert.ToString(row("KCODE")))                  '検索コード
                    ' CInt and CDate are the Visual Basic conversions, so a null or unconvertible
                    ' value throws and ends the import in GetHbMaster.
                    iBun1 = CInt(row("BUN"))                                                 '分類
                    sName1 = RTrim(Convert.ToString(row("NAME"))).Replace("'", "''")                      '名称
                    dteLast = CDate(row("DATETIME2"))  '更新日

                    ' Limits are search code 10 bytes and name 20 bytes. The name already has its
                    ' quotes doubled when it is measured.
                    If oShiftJIS.GetByteCount(sKCode) > 10 Then
                        'レコード長オーバーフラグをたてる
                        bKCodeLengthFlg = True
                        sKCode = Common.CommonUtil.ByteCutString(sKCode, 10)
                    End If
                    If oShiftJIS.GetByteCount(sName1) > 20 Then
                        'レコード長オーバーフラグをたてる
                        bKCodeLengthFlg = True
                        sName1 = Common.CommonUtil.ByteCutString(sName1, 20)
                    End If

                    sCodeFixed = sCodeFixed.Replace("'", "''")
                    sCode = sCode.Replace("'", "''")
                    sKCode = sKCode.Replace("'", "''")

                    sqlCommand = "SELECT COUNT(*) FROM MST_TANTO WHERE コード ='" & sCodeFixed & "'"
                    ' Here the choice between INSERT and UPDATE rests only on the count in
                    ' MST_TANTO, with no per-call list.
                    If Convert.ToInt32(Nz(DB.ExecuteScalar(sqlCommand), Nothing)) = 0 Then
                        ' Insert
                        sSQL = "INSERT INTO MST_TANTO"
                        sSQL &= "(コード, 担当者コード, 検索コード, 担当者分類コード, 名称, 転送フラグ, 更新日) "
                        sSQL &= "VALUES('" & sCodeFixed & "', '" & sCode & "', '" & _
                            sKCode & "',  '" & CStr(iBun1) & "', '" & sName1 & "', " & _
                            CStr(iUpdate) & ",#" & dteLast & "#);"
                    Else
                        ' Update
                        sSQL = "UPDATE MST_TANTO "
                        sSQL &= "SET 検索コード ='" & sKCode & "', " & _
                            "担当者分類コード =" & iBun1 & ", " & _
                            "名称 ='" & sName1 & "', " & _
                            "転送フラグ=" & CStr(iUpdate) & ", " & _
                            "更新日 =#" & dteLast & "# "
                        sSQL &= "WHERE 担当者コード ='" & sCode & "';"
                    End If
                Case CommonValue.MasterType.TantoBun1
                    ' The text code must parse as an Int32, otherwise Convert.ToInt32 throws.
                    ' Leading zeros are lost, so "007" is stored as 7.
                    iCode = Convert.ToInt32(RTrim(RTrim(row("CODE").ToString)))
                    sName1 = RTrim(Convert.ToString(row("NAME"))).Replace("'", "''")                      '名称

                    ' The numeric code is written without quotes, both in the check and in the
                    ' statement.
                    sqlCommand = "SELECT COUNT(*) FROM MST_TANTOBUN WHERE コード =" & CStr(iCode)
                    If Convert.ToInt32(Nz(DB.ExecuteScalar(sqlCommand), Nothing)) = 0 Then
                        ' Insert
                        sSQL = "INSERT INTO MST_TANTOBUN"
                        sSQL &= "(コード, 名称) "
                        sSQL &= "VALUES(" & CStr(iCode) & ", '" & sName1 & "');"
                    Else
                        ' Update
                        sSQL = "UPDATE MST_TANTOBUN SET " & _
                            "コード=" & CStr(iCode) & ", " & _
                            "名称='" & sName1 & "' "
                        ' The UPDATE also sets コード to the value it matches, so only the name
                        ' changes.
                        sSQL &= "WHERE コード=" & CStr(iCode) & ";"
                    End If
                ' The five product classification masters share one branch, and iBun picks the
                ' table suffix, for example MST_SYOBUN3 for SyohinBun3.
                Case CommonValue.MasterType.SyohinBun1, _
                     CommonValue.MasterType.SyohinBun2, _
                     CommonValue.MasterType.SyohinBun3, _
                     CommonValue.MasterType.SyohinBun4, _
                     CommonValue.MasterType.SyohinBun5
                    Dim iBun As Integer
                    If master = CommonValue.MasterType.SyohinBun1 Then
                        iBun = 1
                    ElseIf master = CommonValue.MasterType.SyohinBun2 Then
                        iBun = 2
                    ElseIf master = CommonValue.MasterType.SyohinBun3 Then
                        iBun = 3
                    ElseIf master = CommonValue.MasterType.SyohinBun4 Then
                        iBun = 4
                    ElseIf master = CommonValue.MasterType.SyohinBun5 Then
                        iBun = 5
                    End If
                    iCode = CInt(RTrim(row("CODE").ToString))
                    sName1 = RTrim(Convert.ToString(row("NAME"))).Replace("'", "''")                      '名称
                    ' The name is capped at 20 Shift_JIS bytes after its quotes are doubled.
                    If oShiftJIS.GetByteCount(sName1) > 20 Then
                        '名称バイトオーバーのため、カット
                        sName1 = Common.CommonUtil.ByteCutString(sName1, 20)
                        bKCodeLengthFlg = True
                    End If
                    ' The table name is built from iBun, so the check and the statement both point
                    ' at the same numbered table.
                    sqlCommand = "SELECT COUNT(*) FROM MST_SYOBUN" & CStr(iBun) & " WHERE コード =" & CStr(iCode)
                    If Convert.ToInt32(Nz(DB.ExecuteScalar(sqlCommand), Nothing)) = 0 Then
                        ' Insert
                        sSQL = "INSERT INTO MST_SYOBUN" & CStr(iBun)
                        sSQL &= "(コード, 名称, 転送フラグ) "
                        sSQL &= "VALUES(" & CStr(iCode) & ", '" & sName1 & "', " & CStr(iUpdate) & ");"
                    Else
                        ' Update
                        sSQL = "UPDATE MST_SYOBUN" & CStr(iBun) & " SET " & _
                            "コード=" & CStr(iCode) & ", " & _
                            "名称='" & sName1 & "', " & _
                            "転送フラグ=" & CStr(iUpdate) & " "
                        sSQL &= "WHERE コード=" & CStr(iCode) & ";"
                    End If

                ' The five customer classification masters share this branch in the same way,
                ' writing to MST_TOKUIBUN1 to 5.
                Case CommonValue.MasterType.TokuiBun1, _
                    CommonValue.MasterType.TokuiBun2, _
                    CommonValue.MasterType.TokuiBun3, _
                    CommonValue.MasterType.TokuiBun4, _
                    CommonValue.MasterType.TokuiBun5
                    Dim iBun As Integer
                    If master = CommonValue.MasterType.TokuiBun1 Then
                        iBun = 1
                    ElseIf master = CommonValue.MasterType.TokuiBun2 Then
                        iBun = 2
                    ElseIf master = CommonValue.MasterType.TokuiBun3 Then
                        iBun = 3
                    ElseIf master = CommonValue.MasterType.TokuiBun4 Then
                        iBun = 4
                    ElseIf master = CommonValue.MasterType.TokuiBun5 Then
                        iBun = 5
                    End If
                    iCode = CInt(RTrim(row("CODE").ToString))
                    sName1 = RTrim(Convert.ToString(row("NAME"))).Replace("'", "''")                      '名称
                    If oShiftJIS.GetByteCount(sName1) > 20 Then
                        '名称バイトオーバーのため、カット
                        sName1 = Common.CommonUtil.ByteCutString(sName1, 20)
                        bKCodeLengthFlg = True
                    End If
                    sqlCommand = "SELECT COUNT(*) FROM MST_TOKUIBUN" & CStr(iBun) & " WHERE コード =" & CStr(iCode)
                    If Convert.ToInt32(Nz(DB.ExecuteScalar(sqlCommand), Nothing)) = 0 Then
                        ' Insert
                        sSQL = "INSERT INTO MST_TOKUIBUN" & CStr(iBun)
                        sSQL &= "(コード, 名称, 転送フラグ) "
                        sSQL &= "VALUES(" & CStr(iCode) & ", '" & sName1 & "', " & CStr(iUpdate) & ");"
                    Else
                        ' Update
                        sSQL = "UPDATE MST_TOKUIBUN" & CStr(iBun) & " SET " & _
                            "コード=" & CStr(iCode) & ", " & _
                            "名称='" & sName1 & "', " & _
                            "転送フラグ=" & CStr(iUpdate) & " "
                        sSQL &= "WHERE コード=" & CStr(iCode) & ";"
                    End If
                ' This Case matches only ShiireBun1, so iBun is 1 and the table is MST_SHIIREBUN1.
                ' The name is not limited and no update flag is written.
                Case CommonValue.MasterType.ShiireBun1
                    Dim iBun As Integer
                    If master = CommonValue.MasterType.ShiireBun1 Then
                        iBun = 1
                    ElseIf master = CommonValue.MasterType.ShiireBun2 Then
                        iBun = 2
                    ElseIf master = CommonValue.MasterType.ShiireBun3 Then
                        iBun = 3
                    ElseIf master = CommonValue.MasterType.ShiireBun4 Then
                        iBun = 4
                    ElseIf master = CommonValue.MasterType.ShiireBun5 Then
                        iBun = 5
                    End If
                    iCode = CInt(RTrim(row("CODE").ToString))
                    sName1 = RTrim(Convert.ToString(row("NAME"))).Replace("'", "''")                      '名称

                    sqlCommand = "SELECT COUNT(*) FROM MST_SHIIREBUN" & CStr(iBun) & " WHERE コード =" & CStr(iCode)
                    If Convert.ToInt32(Nz(DB.ExecuteScalar(sqlCommand), Nothing)) = 0 Then
                        ' Insert
                        sSQL = "INSERT INTO MST_SHIIREBUN" & CStr(iBun)
                        sSQL &= "(コード, 名称) "
                        sSQL &= "VALUES(" & CStr(iCode) & ", '" & sName1 & "');"
                    Else
                        ' Update
                        sSQL = "UPDATE MST_SHIIREBUN" & CStr(iBun) & " SET " & _
                            "コード=" & CStr(iCode) & ", " & _
                            "名称='" & sName1 & "' "
                        sSQL &= "WHERE コード=" & CStr(iCode) & ";"
                    End If
                ' The department masters select MST_BUMON1 to 5 through iBMN and, unlike the other
                ' classifications, also store the search code.
                Case CommonValue.MasterType.Bumon1, _
                    CommonValue.MasterType.Bumon2, _
                    CommonValue.MasterType.Bumon3, _
                    CommonValue.MasterType.Bumon4, _
                    CommonValue.MasterType.Bumon5
                    Dim iBMN As Integer
                    If master = CommonValue.MasterType.Bumon1 Then
                        iBMN = 1
                    ElseIf master = CommonValue.MasterType.Bumon2 Then
                        iBMN = 2
                    ElseIf master = CommonValue.MasterType.Bumon3 Then
                        iBMN = 3
                    ElseIf master = CommonValue.MasterType.Bumon4 Then
                        iBMN = 4
                    ElseIf master = CommonValue.MasterType.Bumon5 Then
                        iBMN = 5
                    End If
                    iCode = Convert.ToInt32(RTrim(row("CODE").ToString))
                    sName1 = RTrim(Convert.ToString(row("NAME"))).Replace("'", "''")                      '名称
                    ' The department search code has its quotes doubled but is not limited in
                    ' length.
                    sKCode = RTrim(Convert.ToString(row("KCODE"))).Replace("'", "''")                      '検索コード

                    sqlCommand = "SELECT COUNT(*) FROM MST_BUMON" & CStr(iBMN) & " WHERE コード =" & CStr(iCode)
                    If Convert.ToInt32(Nz(DB.ExecuteScalar(sqlCommand), Nothing)) = 0 Then
                        ' Insert
                        sSQL = "INSERT INTO MST_BUMON" & CStr(iBMN)
                        sSQL &= "(コード, 名称, 検索コード, 転送フラグ) "
                        sSQL &= "VALUES(" & CStr(iCode) & ", '" & sName1 & "', '" & sKCode & "', " & CStr(iUpdate) & ");"
                    Else
                        ' Update
                        sSQL = "UPDATE MST_BUMON" & CStr(iBMN) & " SET " & _
                            "コード=" & CStr(iCode) & ", " & _
                            "名称='" & sName1 & "', " & _
                            "検索コード='" & sKCode & "', " & _
                            "転送フラグ=" & CStr(iUpdate) & " "
                        sSQL &= "WHERE コード=" & CStr(iCode) & ";"
                    End If
                ' The delivery code is used as read, with no conversion, and rows are keyed on it
                ' in both the check and the UPDATE.
                Case CommonValue.MasterType.Nounyu
                    sCode = RTrim(Convert.ToString(row("CODE")))                                   '送り先コード
                    sKCode = RTrim(Convert.ToString(row("KCODE")))                  '検索コード
                    sName1 = RTrim(Convert.ToString(row("NM1"))).Replace("'", "''")                      '名称1
                    sName2 = RTrim(Convert.ToString(row("NM2"))).Replace("'", "''")                      '名称2
                    Dim kei As String = RTrim(Convert.ToString(row("KEI")))
                    Dim zip As String = RTrim(Convert.ToString(row("ZIP")))
                    ' Addresses here have their quotes doubled, unlike the supplier and customer
                    ' branches, which swap them for a typographic quote.
                    Dim add1 As String = RTrim(Convert.ToString(row("ADD1"))).Replace("'", "''")
                    Dim add2 As String = RTrim(Convert.ToString(row("ADD2"))).Replace("'", "''")
                    Dim tel As String = RTrim(Convert.ToString(row("TEL")))
                    Dim fax As String = RTrim(Convert.ToString(row("FAX")))
                    dteLast = Convert.ToDateTime(row("DATETIME2"))                             '更新日
                    sCode = sCode.Replace("'", "''")
                    sKCode = sKCode.Replace("'", "''")
                    kei = kei.Replace("'", "''")
                    zip = zip.Replace("'", "''")
                    tel = tel.Replace("'", "''")
                    fax = fax.Replace("'", "''")
                    ' Here the choice between INSERT and UPDATE rests only on the count in
                    ' MST_NOUNYU.
                    sqlCommand = "SELECT COUNT(*) FROM MST_NOUNYU WHERE コード ='" & sCode & "'"
                    If Convert.ToInt32(Nz(DB.ExecuteScalar(sqlCommand), Nothing)) = 0 Then
                        ' Insert
                        sSQL = "INSERT INTO MST_NOUNYU"
                        sSQL &= "(コード, 検索コード, 名称1, 名称2, 敬称, " & _
                        "郵便番号, 住所1, 住所2, 電話番号, FAX番号, " & _
                        "更新日, 転送フラグ) "
                        sSQL &= "VALUES('" & sCode & "', " & _
                            "'" & sKCode & "', " & _
                            "'" & sName1 & "', " & _
                            "'" & sName2 & "', " & _
                            "'" & kei & "', " & _
                            "'" & zip & "', " & _
                            "'" & add1 & "', " & _
                            "'" & add2 & "', " & _
                            "'" & tel & "', " & _
                            "'" & fax & "', #" & _
                            CStr(dteLast) & "#, " & _
                            CStr(iUpdate) & ");"
                    Else
                        ' Update
                        sSQL = "UPDATE MST_NOUNYU "
                        sSQL &= "SET 検索コード ='" & sKCode & "', " & _
                            "名称1 ='" & sName1 & "', " & _
                            "名称2 ='" & sName2 & "', " & _
                            "敬称='" & kei & "', " & _
                            "郵便番号='" & zip & "', " & _
                            "住所1='" & add1 & "', " & _
                            "住所2='" & add2 & "', " & _
                            "電話番号='" & tel & "', " & _
                            "FAX番号='" & fax & "', " & _
                            "更新日 =#" & dteLast & "#, " & _
                            "転送フラグ=" & CStr(iUpdate) & " WHERE コード ='" & sCode & "';"
                    End If
                ' The product code goes through GetSyohinUseCode as text, without the decimal
                ' conversion, and becomes the stored コード.
                Case CommonValue.MasterType.TankRireki
                    sCode = RTrim(Convert.ToString(row("SHOCODE")))              '商品コード
                    sCodeFixed = GetSyohinUseCode(sCode, row)

                    sName1 = RTrim(Convert.ToString(row("SHONM1"))).Replace("'", "''")                      '商品名１
                    ' The customer code is looked up only when TOKUIICODE is positive; otherwise
                    ' the text "0" is stored.
                    Dim shoTokuiCode As String = If(Convert.ToInt32(row("TOKUIICODE")) > 0, GetTokuiUseCode(RTrim(Convert.ToString(row("TOKCODE"))), row), "0")              '得意先コード
                    Dim tokuiNM As String = RTrim(Convert.ToString(row("TOKNM1"))).Replace("'", "''")                      '得意先名１
                    Dim dumdat As Date = Convert.ToDateTime(row("DATE"))                                               '日付
                    ' The price and cost are divided by 10000, as in the product master. For
                    ' example, 98000 becomes 9.8.
                    Dim kei As Decimal = Convert.ToDecimal(row("TANK")) / 10000                    '単価
                    Dim genTanka As Decimal = Convert.ToDecimal(row("GTANK")) / 10000                    '原単価
                    '消費税区分
                    Select Case Convert.ToInt32(row("ZEIKBN"))
                        ' Unlike the product branch, no tax rate is checked. A ZEIKBN outside 0 to
                        ' 2 leaves the class at 0.
                        Case 0    '外税
                            iTaxKbn = 3
                        Case 1    '内税
                            iTaxKbn = 2
                        Case 2    '非課税
                            iTaxKbn = 1
                    End Select

                    sCode = sCode.Replace("'", "''")
                    sCodeFixed = sCodeFixed.Replace("'", "''")
                    shoTokuiCode = shoTokuiCode.Replace("'", "''")

                    ' A price history row is identified by the product and customer pair, and the
                    ' UPDATE uses the same pair.
                    sqlCommand = "SELECT COUNT(*) FROM MST_TANKARIREKI WHERE 商品コード ='" & sCode & "' AND 得意先コード ='" & shoTokuiCode & "'"

                    ' The per-call list is keyed on the product code alone, so a later row with
                    ' the same product in this call goes to UPDATE even with a different customer.
                    If Not listValueExists.Contains(sCode) AndAlso _
                        Convert.ToInt32(Nz(DB.ExecuteScalar(sqlCommand), Nothing)) = 0 Then

                        listValueExists.Add(sCode)

                        ' Insert
                        sSQL = "INSERT INTO MST_TANKARIREKI"
                        sSQL &= "(コード, 商品コード, 商品名, 得意先コード, 得意先名, " & _
                                "最新日付, 単価, 原単価, 税区分, 転送フラグ) "
                        sSQL &= "VALUES('" & sCodeFixed & "', '" & _
                        sCode & "', '" & _
                        sName1 & "', '" & _
                        shoTokuiCode & "', '" & _
                        tokuiNM & "', #" & _
                        dumdat & "#, " & _
                        CStr(kei) & ", " & _
                        CStr(genTanka) & ", " & _
                        CStr(iTaxKbn) & "," & _
                        CStr(iUpdate) & ");"
                    Else
                        ' Update
                        sSQL = "UPDATE MST_TANKARIREKI "
                        sSQL &= "SET コード ='" & sCodeFixed & "', " & _
                                        "商品コード ='" & sCode & "', " & _
                                        "商品名 ='" & sName1 & "', " & _
                                        "得意先コード ='" & shoTokuiCode & "', " & _
                                        "得意先名 ='" & tokuiNM & "', " & _
                                        "最新日付=#" & dumdat & "#, " & _
                                        "単価 =" & CStr(kei) & ", " & _
                                        "原単価 =" & CStr(genTanka) & ", " & _
                                        "税区分=" & CStr(iTaxKbn) & ", " & _
                                        "転送フラグ=" & CStr(iUpdate) & " WHERE 商品コード ='" & sCode & "' AND 得意先コード='" & shoTokuiCode & "';"
                    End If
                ' Price table rows are keyed on major class, minor class and the piece or case
                ' type.
                Case CommonValue.MasterType.TankHyo
                    iBun1 = Convert.ToInt32(row("DAIBUN"))                          '大分類コード
                    iBun2 = Convert.ToInt32(row("SHOBUN"))                          '小分類コード
                    Dim iBaraCase As Integer = Convert.ToInt32(row("BARACASEKBN"))  'バラケース
                    ' The DATA text is copied without trimming and only has its quotes doubled.
                    Dim sData As String = Convert.ToString(row("DATA")).Replace("'", "''")  'データ
                    dteLast = Convert.ToDateTime(row("DATETIME2"))                  '更新日

                    ' GetHbMaster runs the returned statement as text, so only this count takes parameters.
                    DB.Parameters.Add("@大分類コード", OleDb.OleDbType.Integer).Value = iBun1
                    ' OleDb binds ? placeholders by position and not by name, so these Add calls
                    ' must stay in the order of the ? marks in the query below.
                    DB.Parameters.Add("@小分類コード", OleDb.OleDbType.Integer).Value = iBun2
                    DB.Parameters.Add("@バラケース", OleDb.OleDbType.Integer).Value = iBaraCase
                    ' The three ? marks take the class, minor class and type values added above,
                    ' in that order.
                    sqlCommand = "SELECT COUNT(*) FROM MST_TANKAHYO WHERE 大分類コード=? AND 小分類コード=? AND バラケース=?"
                    If Convert.ToInt32(Nz(DB.ExecuteScalar(sqlCommand), Nothing)) = 0 Then
                        ' Insert
                        sSQL = "INSERT INTO MST_TANKAHYO(大分類コード, 小分類コード, バラケース, データ, 更新日, 転送フラグ) "
                        ' The INSERT writes the same three keys as literals instead of parameters.
                        sSQL &= "VALUES(" & CStr(iBun1) & ", " & CStr(iBun2) & ", " & CStr(iBaraCase) & ", '" & sData & "', #" & dteLast & "#, " & CStr(iUpdate) & ");"
                    Else
                        ' Update
                        sSQL = "UPDATE MST_TANKAHYO SET データ='" & sData & "', 更新日=#" & dteLast & "#, 転送フラグ=" & CStr(iUpdate) & " "
                        sSQL &= "WHERE 大分類コード=" & CStr(iBun1) & " AND 小分類コード=" & CStr(iBun2) & " AND バラケース=" & CStr(iBaraCase) & ";"
                    End If
                ' Stock rows read Japanese-named columns and are keyed on the converted product
                ' code.
                Case CommonValue.MasterType.Zaiko
                    sCode = RTrim(Convert.ToString(row("コード"))) '商品コード
                    sCodeFixed = GetSyohinUseCode(sCode, row)
                    Dim sNameGenzaiko As String = RTrim(Convert.ToString(row("商品名"))).Replace("'", "''")                      '商品名
                    ' The warehouse code is converted to Int32 and stored as a bare number.
                    Dim iSokoCode As Integer = Convert.ToInt32(row("倉庫コード"))
                    Dim sSokoName As String = RTrim(Convert.ToString(row("倉庫名"))).Replace("'", "''")                      '倉庫名
                    Dim dGenzaiSuu As Double = Convert.ToDouble(row("現在庫"))
                    Dim dTekiSuu As Double = Convert.ToDouble(row("適正在庫"))
                    ' The update date is the time of the import, not a value from the row, because
                    ' the source supplies no DATETIME2 here.
                    Dim dtmLast As Date = Now()

                    If sCodeFixed.Length > 13 Then
                        'レコード長オーバーフラグをたてる
                        bCodeLengthFlg = True
                    End If
                    ' The register sales count is written as 0 by both INSERT and UPDATE, so every
                    ' import resets it.
                    Dim receSuu As Double = 0.0
                    'このコードが存在しているかどうかを検査する
                    sCodeFixed = sCodeFixed.Replace("'", "''")
                    ' Quotes in the converted code are doubled just before the check, so the check
                    ' and the statement use the same text.
                    sqlCommand = "SELECT COUNT(*) FROM MST_GENZAIKO WHERE コード ='" & sCodeFixed & "'"
                    If Convert.ToInt32(Nz(DB.ExecuteScalar(sqlCommand), Nothing)) = 0 Then
                        sSQL = "INSERT INTO MST_GENZAIKO"
                        sSQL &= "(コード, 商品名, 倉庫コード, 倉庫名, 現在庫, 適正在庫, レジ売上数, 転送フラグ, 更新日) "
                        sSQL &= "VALUES('" & sCodeFixed & "', '" & _
                                    sNameGenzaiko & "', " & _
                                    CStr(iSokoCode) & ", '" & _
                                    sSokoName & "', " & _
                                    CStr(dGenzaiSuu) & ", " & _
                                    CStr(dTekiSuu) & ", " & _
                                    CStr(receSuu) & ", " & _
                                    CStr(iUpdate) & ", #" & _
                                    CStr(dtmLast) & "#);"

                    Else
                        ' Update
                        sSQL = "UPDATE MST_GENZAIKO "
                        sSQL &= "SET 商品名 ='" & sNameGenzaiko & "', " & _
                                             "倉庫コード =" & CStr(iSokoCode) & ", " & _
                                             "倉庫名 ='" & sSokoName & "', " & _
                                             "現在庫 =" & CStr(dGenzaiSuu) & ", " & _
                                             "適正在庫 =" & CStr(dTekiSuu) & ", " & _
                                             "レジ売上数 =" & CStr(receSuu) & ", " & _
                                             "転送フラグ=" & CStr(iUpdate) & ", 更新日 =#" & _
                                            CStr(dtmLast) & "# " & _
                                            "WHERE コード ='" & sCodeFixed & "';"
                    End If
                ' TokShoCalc and TokShoYobi both write MST_TOKSYO keyed by customer and product
                ' code. Each writes only its own group of columns, so an UPDATE from one leaves
                ' the other group's values in place.
                Case CommonValue.MasterType.TokShoCalc
                    Dim pcmTokuiCode As String = RTrim(row.Item("TOKCODE").ToString)
                    Dim pcmShoCode As String = RTrim(row.Item("SHOCODE").ToString)
                    ' CALC goes to 計算式ID. There are 12 numeric, 8 date and 8 text calculation
                    ' items, all copied without scaling.
                    Dim pcmCalId As Integer = Convert.ToInt32(row.Item("CALC"))
                    Dim pcmNumCalc1 As Decimal = Convert.ToDecimal(row.Item("NUMCALC1"))
                    Dim pcmNumCalc2 As Decimal = Convert.ToDecimal(row.Item("NUMCALC2"))
                    Dim pcmNumCalc3 As Decimal = Convert.ToDecimal(row.Item("NUMCALC3"))
                    Dim pcmNumCalc4 As Decimal = Convert.ToDecimal(row.Item("NUMCALC4"))
                    Dim pcmNumCalc5 As Decimal = Convert.ToDecimal(row.Item("NUMCALC5"))
                    Dim pcmNumCalc6 As Decimal = Convert.ToDecimal(row.Item("NUMCALC6"))
                    Dim pcmNumCalc7 As Decimal = Convert.ToDecimal(row.Item("NUMCALC7"))
                    Dim pcmNumCalc8 As Decimal = Convert.ToDecimal(row.Item("NUMCALC8"))
                    Dim pcmNumCalc9 As Decimal = Convert.ToDecimal(row.Item("NUMCALC9"))
                    Dim pcmNumCalc10 As Decimal = Convert.ToDecimal(row.Item("NUMCALC10"))
                    Dim pcmNumCalc11 As Decimal = Convert.ToDecimal(row.Item("NUMCALC11"))
                    Dim pcmNumCalc12 As Decimal = Convert.ToDecimal(row.Item("NUMCALC12"))
                    ' Each date is placed between # in the SQL. A null value throws from
                    ' Convert.ToDateTime.
                    Dim pcmDatCalc1 As Date = Convert.ToDateTime(row.Item("DATECALC1"))
                    Dim pcmDatCalc2 As Date = Convert.ToDateTime(row.Item("DATECALC2"))
                    Dim pcmDatCalc3 As Date = Convert.ToDateTime(row.Item("DATECALC3"))
                    Dim pcmDatCalc4 As Date = Convert.ToDateTime(row.Item("DATECALC4"))
                    Dim pcmDatCalc5 As Date = Convert.ToDateTime(row.Item("DATECALC5"))
                    Dim pcmDatCalc6 As Date = Convert.ToDateTime(row.Item("DATECALC6"))
                    Dim pcmDatCalc7 As Date = Convert.ToDateTime(row.Item("DATECALC7"))
                    Dim pcmDatCalc8 As Date = Convert.ToDateTime(row.Item("DATECALC8"))
                    Dim pcmStrCalc1 As String = RTrim(Convert.ToString(row.Item("STRCALC1")))
                    Dim pcmStrCalc2 As String = RTrim(Convert.ToString(row.Item("STRCALC2")))
                    Dim pcmStrCalc3 As String = RTrim(Convert.ToString(row.Item("STRCALC3")))
                    Dim pcmStrCalc4 As String = RTrim(Convert.ToString(row.Item("STRCALC4")))
                    Dim pcmStrCalc5 As String = RTrim(Convert.ToString(row.Item("STRCALC5")))
                    Dim pcmStrCalc6 As String = RTrim(Convert.ToString(row.Item("STRCALC6")))
                    Dim pcmStrCalc7 As String = RTrim(Convert.ToString(row.Item("STRCALC7")))
                    Dim pcmStrCalc8 As String = RTrim(Convert.ToString(row.Item("STRCALC8")))
                    Dim pcmUpDate As Date = Convert.ToDateTime(row.Item("DATETIME2"))

                    ' Only the codes and text items have their quotes doubled, since the numbers
                    ' and dates are not quoted.
                    pcmTokuiCode = pcmTokuiCode.Replace("'", "''")
                    pcmShoCode = pcmShoCode.Replace("'", "''")
                    pcmStrCalc1 = pcmStrCalc1.Replace("'", "''")
                    pcmStrCalc2 = pcmStrCalc2.Replace("'", "''")
                    pcmStrCalc3 = pcmStrCalc3.Replace("'", "''")
                    pcmStrCalc4 = pcmStrCalc4.Replace("'", "''")
                    pcmStrCalc5 = pcmStrCalc5.Replace("'", "''")
                    pcmStrCalc6 = pcmStrCalc6.Replace("'", "''")
                    pcmStrCalc7 = pcmStrCalc7.Replace("'", "''")
                    pcmStrCalc8 = pcmStrCalc8.Replace("'", "''")

                    ' An existing row for the pair, even one made by TokShoYobi, leads to an
                    ' UPDATE of only the calculation columns.
                    sqlCommand = "SELECT COUNT(*) FROM MST_TOKSYO WHERE 得意先コード ='" & pcmTokuiCode & "' AND 商品コード='" & pcmShoCode & "'"

                    If Convert.ToInt32(Nz(DB.ExecuteScalar(sqlCommand), Nothing)) = 0 Then
                        ' Insert
                        sSQL = "INSERT INTO MST_TOKSYO(" & _
                                            "得意先コード," & _
                                            "商品コード," & _
                                            "計算式ID," & _
                                            "計算数値項目1," & _
                                            "計算数値項目2," & _
                                            "計算数値項目3," & _
                                            "計算数値項目4," & _
                                            "計算数値項目5," & _
                                            "計算数値項目6," & _
                                            "計算数値項目7," & _
                                            "計算数値項目8," & _
                                            "計算数値項目9," & _
                                            "計算数値項目10," & _
                                            "計算数値項目11," & _
                                            "計算数値項目12," & _
                                            "計算日付項目1," & _
                                            "計算日付項目2," & _
                                            "計算日付項目3," & _
                                            "計算日付項目4," & _
                                            "計算日付項目5," & _
                                            "計算日付項目6," & _
                                            "計算日付項目7," & _
                                            "計算日付項目8," & _
                                            "計算文字項目1," & _
                                            "計算文字項目2," & _
                                            "計算文字項目3," & _
                                            "計算文字項目4," & _
                                            "計算文字項目5," & _
                                            "計算文字項目6," & _
                                            "計算文字項目7," & _
                                            "計算文字項目8," & _
                                            "計算更新日," & _
                                            "転送フラグ) " & _
                                        "VALUES ('" & _
                                            pcmTokuiCode & "','" & _
                                            pcmShoCode & "'," & _
                                            pcmCalId & "," & _
                                            pcmNumCalc1 & "," & _
                                            pcmNumCalc2 & "," & _
                                            pcmNumCalc3 & "," & _
                                            pcmNumCalc4 & "," & _
                                            pcmNumCalc5 & "," & _
                                            pcmNumCalc6 & "," & _
                                            pcmNumCalc7 & "," & _
                                            pcmNumCalc8 & "," & _
                                            pcmNumCalc9 & "," & _
                                            pcmNumCalc10 & "," & _
                                            pcmNumCalc11 & "," & _
                                            pcmNumCalc12 & ",#" & _
                                            pcmDatCalc1 & "#,#" & _
                                            pcmDatCalc2 & "#,#" & _
                                            pcmDatCalc3 & "#,#" & _
                                            pcmDatCalc4 & "#,#" & _
                                            pcmDatCalc5 & "#,#" & _
                                            pcmDatCalc6 & "#,#" & _
                                            pcmDatCalc7 & "#,#" & _
                                            pcmDatCalc8 & "#,'" & _
                                            pcmStrCalc1 & "','" & _
                                            pcmStrCalc2 & "','" & _
                                            pcmStrCalc3 & "','" & _
                                            pcmStrCalc4 & "','" & _
                                            pcmStrCalc5 & "','" & _
                                            pcmStrCalc6 & "','" & _
                                            pcmStrCalc7 & "','" & _
                                            pcmStrCalc8 & "', #" & _
                                            pcmUpDate & "#," & _
                                            CStr(iUpdate) & ")"
                    Else
                        ' Update
                        sSQL = "UPDATE MST_TOKSYO SET " & _
                                            "計算式ID=" & pcmCalId & "," & _
                                            "計算数値項目1=" & pcmNumCalc1 & "," & _
                                            "計算数値項目2=" & pcmNumCalc2 & "," & _
                                            "計算数値項目3=" & pcmNumCalc3 & "," & _
                                            "計算数値項目4=" & pcmNumCalc4 & "," & _
                                            "計算数値項目5=" & pcmNumCalc5 & "," & _
                                            "計算数値項目6=" & pcmNumCalc6 & "," & _
                                            "計算数値項目7=" & pcmNumCalc7 & "," & _
                                            "計算数値項目8=" & pcmNumCalc8 & "," & _
                                            "計算数値項目9=" & pcmNumCalc9 & "," & _
                                            "計算数値項目10=" & pcmNumCalc10 & "," & _
                                            "計算数値項目11=" & pcmNumCalc11 & "," & _
                                            "計算数値項目12=" & pcmNumCalc12 & "," & _
                                            "計算日付項目1=#" & pcmDatCalc1 & "#," & _
                                            "計算日付項目2=#" & pcmDatCalc2 & "#," & _
                                            "計算日付項目3=#" & pcmDatCalc3 & "#," & _
                                            "計算日付項目4=#" & pcmDatCalc4 & "#," & _
                                            "計算日付項目5=#" & pcmDatCalc5 & "#," & _
                                            "計算日付項目6=#" & pcmDatCalc6 & "#," & _
                                            "計算日付項目7=#" & pcmDatCalc7 & "#," & _
                                            "計算日付項目8=#" & pcmDatCalc8 & "#," & _
                                            "計算文字項目1='" & pcmStrCalc1 & "'," & _
                                            "計算文字項目2='" & pcmStrCalc2 & "'," & _
                                            "計算文字項目3='" & pcmStrCalc3 & "'," & _
                                            "計算文字項目4='" & pcmStrCalc4 & "'," & _
                                            "計算文字項目5='" & pcmStrCalc5 & "'," & _
                                            "計算文字項目6='" & pcmStrCalc6 & "'," & _
                                            "計算文字項目7='" & pcmStrCalc7 & "'," & _
                                            "計算文字項目8='" & pcmStrCalc8 & "', " & _
                                            "計算更新日=#" & pcmUpDate & "#," & _
                                            "転送フラグ=" & CStr(iUpdate) & _
                                        " WHERE 得意先コード='" & pcmTokuiCode & "' AND 商品コード='" & pcmShoCode & "'"
                    End If
                    ' The customer and product codes are reused as sCodeFixed and sCode, and a
                    ' fixed label as the name, so the error text names the pair.
                    sCodeFixed = pcmTokuiCode
                    sCode = pcmShoCode
                    sName1 = "得意先別商品毎計算項目"
                ' This fills the reserve columns of the same MST_TOKSYO row that TokShoCalc uses,
                ' with 5 dates, 5 numbers, 5 number classes and 5 text items.
                Case CommonValue.MasterType.TokShoYobi
                    '得意商品予備項目の取込
                    Dim pymTokuiCode As String = RTrim(row.Item("TOKCODE").ToString)
                    Dim pymShoCode As String = RTrim(row.Item("SHOCODE").ToString)
                    ' The reserve dates are copied as they are, and a null date throws and ends
                    ' the import.
                    Dim pymDatDum1 As Date = Convert.ToDateTime(row.Item("DUMDAT"))
                    Dim pymDatDum2 As Date = Convert.ToDateTime(row.Item("DUMDAT2"))
                    Dim pymDatDum3 As Date = Convert.ToDateTime(row.Item("DUMDAT3"))
                    Dim pymDatDum4 As Date = Convert.ToDateTime(row.Item("DUMDAT4"))
                    Dim pymDatDum5 As Date = Convert.ToDateTime(row.Item("DUMDAT5"))
                    Dim pymNumDum1 As Decimal = Convert.ToDecimal(row.Item("DUMKG"))
                    Dim pymNumDum2 As Decimal = Convert.ToDecimal(row.Item("DUMKG2"))
                    Dim pymNumDum3 As Decimal = Convert.ToDecimal(row.Item("DUMKG3"))
                    Dim pymNumDum4 As Decimal = Convert.ToDecimal(row.Item("DUMKG4"))
                    Dim pymNumDum5 As Decimal = Convert.ToDecimal(row.Item("DUMKG5"))
                    Dim pyKubun1 As Integer = Convert.ToInt32(row.Item("DUMKGKBN"))
                    Dim pyKubun2 As Integer = Convert.ToInt32(row.Item("DUMKG2KBN"))
                    Dim pyKubun3 As Integer = Convert.ToInt32(row.Item("DUMKG3KBN"))
                    Dim pyKubun4 As Integer = Convert.ToInt32(row.Item("DUMKG4KBN"))
                    Dim pyKubun5 As Integer = Convert.ToInt32(row.Item("DUMKG5KBN"))
                    Dim pyChar1 As String = RTrim(Convert.ToString(row.Item("DUMBUF")))
                    Dim pyChar2 As String = RTrim(Convert.ToString(row.Item("DUMBUF2")))
                    Dim pyChar3 As String = RTrim(Convert.ToString(row.Item("DUMBUF3")))
                    Dim pyChar4 As String = RTrim(Convert.ToString(row.Item("DUMBUF4")))
                    Dim pyChar5 As String = RTrim(Convert.ToString(row.Item("DUMBUF5")))
                    Dim pymUpDate As Date = Convert.ToDateTime(row.Item("DATETIME2"))

                    pymTokuiCode = pymTokuiCode.Replace("'", "''")
                    pymShoCode = pymShoCode.Replace("'", "''")
                    pyChar1 = pyChar1.Replace("'", "''")
                    pyChar2 = pyChar2.Replace("'", "''")
                    pyChar3 = pyChar3.Replace("'", "''")
                    pyChar4 = pyChar4.Replace("'", "''")
                    pyChar5 = pyChar5.Replace("'", "''")

                    sqlCommand = "SELECT COUNT(*) FROM MST_TOKSYO WHERE 得意先コード ='" & pymTokuiCode & "' AND 商品コード='" & pymShoCode & "'"

                    ' When the row exists, only the reserve columns and their update date are
                    ' overwritten.
                    If Convert.ToInt32(Nz(DB.ExecuteScalar(sqlCommand), Nothing)) = 0 Then
                        ' Insert
                        sSQL = "INSERT INTO MST_TOKSYO(" & _
                                            "得意先コード," & _
                                            "商品コード, " & _
                                            "予備日付1," & _
                                            "予備日付2," & _
                                            "予備日付3," & _
                                            "予備日付4," & _
                                            "予備日付5," & _
                                            "予備数値1," & _
                                            "予備数値2," & _
                                            "予備数値3," & _
                                            "予備数値4," & _
                                            "予備数値5," & _
                                            "予備数値1区分," & _
                                            "予備数値2区分," & _
                                            "予備数値3区分," & _
                                            "予備数値4区分," & _
                                            "予備数値5区分," & _
                                            "予備摘要1," & _
                                            "予備摘要2," & _
                                            "予備摘要3," & _
                                            "予備摘要4," & _
                                            "予備摘要5," & _
                                            "予備更新日," & _
                                            "転送フラグ) " & _
                                        "VALUES ('" & _
                                            pymTokuiCode & "','" & _
                                            pymShoCode & "',#" & _
                                            pymDatDum1 & "#,#" & _
                                            pymDatDum2 & "#,#" & _
                                            pymDatDum3 & "#,#" & _
                                            pymDatDum4 & "#,#" & _
                                            pymDatDum5 & "#," & _
                                            pymNumDum1 & "," & _
                                            pymNumDum2 & "," & _
                                            pymNumDum3 & "," & _
                                            pymNumDum4 & "," & _
                                            pymNumDum5 & "," & _
                                            pyKubun1 & "," & _
                                            pyKubun2 & "," & _
                                            pyKubun3 & "," & _
                                            pyKubun4 & "," & _
                                            pyKubun5 & ",'" & _
                                            pyChar1 & "','" & _
                                            pyChar2 & "','" & _
                                            pyChar3 & "','" & _
                                            pyChar4 & "','" & _
                                            pyChar5 & "',#" & _
                                            pymUpDate & "#," & _
                                            CStr(iUpdate) & ")"
                    Else
                        ' Update
                        sSQL = "UPDATE MST_TOKSYO SET " & _
                                            "予備日付1=#" & pymDatDum1 & "#," & _
                                            "予備日付2=#" & pymDatDum2 & "#," & _
                                            "予備日付3=#" & pymDatDum3 & "#," & _
                                            "予備日付4=#" & pymDatDum4 & "#," & _
                                            "予備日付5=#" & pymDatDum5 & "#," & _
                                            "予備数値1=" & pymNumDum1 & "," & _
                                            "予備数値2=" & pymNumDum2 & "," & _
                                            "予備数値3=" & pymNumDum3 & "," & _
                                            "予備数値4=" & pymNumDum4 & "," & _
                                            "予備数値5=" & pymNumDum5 & "," & _
                                            "予備数値1区分=" & pyKubun1 & "," & _
                                            "予備数値2区分=" & pyKubun2 & "," & _
                                            "予備数値3区分=" & pyKubun3 & "," & _
                                            "予備数値4区分=" & pyKubun4 & "," & _
                                            "予備数値5区分=" & pyKubun5 & "," & _
                                            "予備摘要1='" & pyChar1 & "'," & _
                                            "予備摘要2='" & pyChar2 & "'," & _
                                            "予備摘要3='" & pyChar3 & "'," & _
                                            "予備摘要4='" & pyChar4 & "'," & _
                                            "予備摘要5='" & pyChar5 & "'," & _
                                            "予備更新日=#" & pymUpDate & "#," & _
                                            "転送フラグ=" & CStr(iUpdate) & _
                                        " WHERE 得意先コード='" & pymTokuiCode & "' AND 商品コード='" & pymShoCode & "'"
                    End If
                    ' As in TokShoCalc, the error text shows the customer code, the product code
                    ' and a fixed label.
                    sCodeFixed = pymTokuiCode
                    sCode = pymShoCode
                    sName1 = "得意先別商品毎予備項目"

                ' The unit code is used as read for both code columns, with no DigitMethod
                ' shaping.
                Case CommonValue.MasterType.Unit
                    sCodeFixed = RTrim(Convert.ToString(row("CODE")))                              'コード
                    sCode = RTrim(Convert.ToString(row("CODE")))                                  'コード
                    sKCode = RTrim(Convert.ToString(row("KCODE")))                  '検索コード
                    sName1 = RTrim(Convert.ToString(row("NAME"))).Replace("'", "''")                      '名称
                    dteLast = Convert.ToDateTime(row("DATETIME2"))  '更新日

                    sCodeFixed = sCodeFixed.Replace("'", "''")
                    sCode = sCode.Replace("'", "''")
                    sKCode = sKCode.Replace("'", "''")

                    ' The check matches コード, while the UPDATE below matches 単位コード. They hold the
                    ' same value when the row is inserted here.
                    sqlCommand = "SELECT COUNT(*) FROM MST_UNIT WHERE コード ='" & sCodeFixed & "'"

                    If Not listValueExists.Contains(sCodeFixed) AndAlso _
                        Convert.ToInt32(Nz(DB.ExecuteScalar(sqlCommand), Nothing)) = 0 Then

                        listValueExists.Add(sCodeFixed)

                        ' Insert
                        sSQL = "INSERT INTO MST_UNIT"
                        sSQL &= "(コード, 単位コード, 検索コード, 名称, 転送フラグ, 更新日) "
                        sSQL &= "VALUES('" & sCodeFixed & "', '" & sCode & "', '" & _
                                            sKCode & "',  '" & sName1 & "', " & _
                                            CStr(iUpdate) & ",#" & dteLast & "#);"
                    Else
                        ' Update
                        sSQL = "UPDATE MST_UNIT "
                        ' Only the search code, name, flag and date are updated.
                        sSQL &= "SET 検索コード ='" & sKCode & "', " & _
                            "名称 ='" & sName1 & "', " & _
                            "転送フラグ=" & CStr(iUpdate) & ",更新日 =#" & dteLast & "# WHERE 単位コード ='" & sCode & "';"
                    End If

            End Select
        End Using

        ' GetHbMaster puts this text in its MasterException when Execute fails. For example, a
        ' product 12 stored as 12 gives 使用コード:[12] コード:[12] or [0] 名称:[...], since iCode is 0
        ' outside the classification masters.
        errCodeAndName = "使用コード:[" & sCodeFixed & "] " & _
                    "コード:[" & sCode & "] or [" & CStr(iCode) & "] " & _
                    "名称:[" & sName1 & "]"

        ' An empty string here means no Case matched, and GetHbMaster still passes it to Execute.
        Return sSQL
    End Function

End Class
