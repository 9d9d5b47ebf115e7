' Checks and maintains sales data on the host sales ledger through the objects exposed by HbObj,
' as part of the partial HbOdds class. RegiToHbMasterCheck reads product, customer, staff and
' delivery-destination tables from a DataSet. It maps codes through a local Jet mapping database
' and builds a text report of the codes the host does not hold. RegistMasterSyohin and
' RegistMasterNounyu add or update host master records row by row. The delete methods wrap their
' work in BeginTrans/CommitTrans and roll back on any error, while the read methods fill
' caller-supplied buffers and report failure by return value.
Imports HBODDSLib
Imports HBDENLib
Imports HBZICHILib
Imports HBSHOLib
Imports HBTOKLib
Imports HBTSKOULib
Imports HBSOULib
Imports HBNOULib

Partial Public Class HbOdds
    Implements IDisposable

    ''' <summary>
    ''' Returns an empty string when every code is found. Otherwise it returns a header line
    ''' followed by one section per master type, with each section header written once and each
    ''' missing code listed once within it. Exceptions are rethrown after the timing is logged in
    ''' Finally.
    ''' </summary>
    Public Function RegiToHbMasterCheck(ByVal ds As System.Data.DataSet) As String
        Dim stw As Integer = Environment.TickCount
        System.Console.WriteLine("大臣マスタチェック開始")

        Try

            Dim buf As List(Of String) = New List(Of String)
            Dim dt As DataTable = Nothing
            Dim buf1 As String = ""

            ' bNeedsMerge records whether the current section's header has been added; it is reset
            ' before each section so every section gets at most one header.
            Dim bNeedsMerge As Boolean = False
            ' The Jet connection is used only for the MST_SYOHIN and MST_TOKUI code-mapping
            ' lookups; both it and the progress form are disposed when the Return inside leaves
            ' the Using blocks.
            Using cn As JetDbAccess = New JetDbAccess(Common.SettingsMain.Setting.strConnectLink)
                Using pForm As frmProgress = New frmProgress(_ProgressBaseForm)

                    If _ShowProgressBar Then pForm.Show()

                    '商品マスタチェック
                    '----------------------------------------------
                    dt = ds.Tables("Syohin")
                    pForm.Value = 0
                    ' A missing table is skipped, so a DataSet holding only some of the four
                    ' tables is accepted.
                    If Not (dt Is Nothing) Then
                        For i As Integer = 0 To dt.Rows.Count - 1
                            If _ShowProgressBar Then pForm.StatusText = "販売大臣の商品登録を確認しています...."
                            If _ShowProgressBar Then pForm.Maximum = dt.Rows.Count
                            ' DoEvents keeps the progress form repainting during the row loop.
                            System.Windows.Forms.Application.DoEvents()
                            Dim searchValue = Convert.ToString(dt.Rows(i)("商品コード"))
                            Dim wName As String


                            ' An empty product name is replaced by a fixed placeholder so the
                            ' report line always has a name after the comma.
                            If String.IsNullOrEmpty(Convert.ToString(dt.Rows(i)("商品名"))) Then
                                wName = "レジ売上"
                            Else
                                wName = Convert.ToString(dt.Rows(i)("商品名"))
                            End If

                            Dim rcode As String = String.Empty
                            ' Looks up a mapped host code for the source code; single quotes are
                            ' doubled so a code such as A'1 stays a valid SQL literal. When no
                            ' mapping row exists the result converts to an empty string and the
                            ' source code is used unchanged.
                            Dim tcode As String = Convert.ToString(cn.ExecuteScalar("SELECT 商品コード FROM MST_SYOHIN WHERE コード='" & searchValue.Replace("'", "''") & "';"))
                            If Not String.IsNullOrEmpty(tcode) Then
                                rcode = tcode
                            Else
                                rcode = searchValue
                            End If

                            ' Codes for which IsChangedCode returns True are neither checked nor
                            ' reported.
                            If Not Common.CommonUtil.IsChangedCode(searchValue) Then
                                If Not ExistShohinData(rcode) Then
                                    If Not String.IsNullOrEmpty(rcode) Then
                                        If Not bNeedsMerge Then buf.Add("[商品]" & vbCrLf)
                                        ' The product section comes first, so buf.Contains
                                        ' checks only its lines: an identical line is written once.
                                        If Not buf.Contains(rcode & "," & wName & vbCrLf) Then buf.Add(rcode & "," & wName & vbCrLf)
                                        bNeedsMerge = True
                                    End If
                                End If
                            End If

                            pForm.Value = i + 1
                        Next
                    End If
                    pForm.Value = 0

                    bNeedsMerge = False
                    '得意先マスタチェック
                    '----------------------------------------------
                    dt = ds.Tables("Tokui")
                    If Not (dt Is Nothing) Then
                        For i As Integer = 0 To dt.Rows.Count - 1
                            If _ShowProgressBar Then pForm.StatusText = "販売大臣の得意先登録を確認しています...."
                            If _ShowProgressBar Then pForm.Maximum = dt.Rows.Count
                            System.Windows.Forms.Application.DoEvents()
                            ' Customer codes are left-padded with zeros to the configured width
                            ' before lookup; with a width of 6, "12" becomes "000012".
                            Dim searchValue = dt.Rows(i)("得意先コード").ToString.PadLeft(Common.SettingsMain.Setting.Digit.Tokui, "0"c)
                            Dim tcode As String = String.Empty
                            Dim rcode As String = Convert.ToString(cn.ExecuteScalar("SELECT 得意先コード FROM MST_TOKUI WHERE コード='" & searchValue.Replace("'", "''") & "';"))
                            ' A code that converts to 0 is replaced by the configured
                            ' SendRegiTokui customer. Otherwise a mapped code wins, and an
                            ' unmapped code is used as a number only for a NUMERIC code type, so
                            ' "000012" becomes "12". For any other code type an unmapped code
                            ' leaves tcode empty, and it is never reported.
                            If Common.CommonUtil.NumConv(searchValue) = 0 Then
                                tcode = Common.SettingsMain.Setting.SendRegiTokui
                            Else
                                If Not String.IsNullOrEmpty(rcode) Then
                                    tcode = rcode
                                Else
                                    If Common.HbInfo.TokuiCodeType = Common.HbInfo.CodeType.NUMERIC Then
                                        tcode = Common.CommonUtil.NumConv(searchValue).ToString
                                    End If
                                End If
                            End If
                            If Not ExistTokuiData(tcode) Then
                                If Not String.IsNullOrEmpty(tcode) Then
                                    If Not bNeedsMerge Then buf.Add("[得意先]" & vbCrLf)
                                    ' Customer lines have no comma, so the whole-list Contains
                                    ' cannot match a product line of the form code,name.
                                    If Not buf.Contains(tcode & vbCrLf) Then buf.Add(tcode & vbCrLf)
                                    bNeedsMerge = True
                                End If
                            End If
                            pForm.Value = i + 1
                        Next
                    End If
                    pForm.Value = 0


                    bNeedsMerge = False
                    '担当者マスタチェック
                    '----------------------------------------------
                    dt = ds.Tables("Tanto")
                    If Not (dt Is Nothing) Then
                        For i As Integer = 0 To dt.Rows.Count - 1
                            If _ShowProgressBar Then pForm.StatusText = "販売大臣の担当者登録を確認しています...."
                            If _ShowProgressBar Then pForm.Maximum = dt.Rows.Count
                            System.Windows.Forms.Application.DoEvents()
                            ' Staff codes are read as integers; codes of 0 or below are never
                            ' reported.
                            Dim tanto As Integer = Convert.ToInt32((dt.Rows(i)("担当者コード")))
                            If Not ExistTantoData(tanto) Then
                                If tanto > 0 Then
                                    If Not bNeedsMerge Then buf.Add("[担当者]" & vbCrLf)
                                    ' The search starts at the last staff header, so only this
                                    ' section's lines are compared. With buf ending in the staff
                                    ' header and "5", a second 5 is found after that header and
                                    ' skipped, while a 5 in an earlier section is ignored.
                                    If buf.IndexOf(tanto & vbCrLf, buf.LastIndexOf("[担当者]" & vbCrLf)) < 0 Then buf.Add(tanto & vbCrLf)
                                    bNeedsMerge = True
                                End If
                            End If
                            pForm.Value = i + 1
                        Next
                    End If
                    pForm.Value = 0

                    bNeedsMerge = False
                    '納入先マスタチェック
                    '----------------------------------------------
                    dt = ds.Tables("Nounyu")
                    If Not (dt Is Nothing) Then
                        ' Unlike the earlier sections, the status text and maximum are set once
                        ' before the loop rather than on every row.
                        If _ShowProgressBar Then pForm.StatusText = "販売大臣の納入先登録を確認しています...."
                        If _ShowProgressBar Then pForm.Maximum = dt.Rows.Count

                        For i As Integer = 0 To dt.Rows.Count - 1
                            System.Windows.Forms.Application.DoEvents()
                            Dim nounyu As Integer = Convert.ToInt32((dt.Rows(i)("納入先コード")))
                            If Not ExistNounyuData(nounyu) Then
                                If nounyu > 0 Then
                                    If Not bNeedsMerge Then buf.Add("[納入先]" & vbCrLf)
                                    ' Same section-limited duplicate check as for staff codes,
                                    ' anchored at the delivery-destination header.
                                    If buf.IndexOf(nounyu & vbCrLf, buf.LastIndexOf("[納入先]" & vbCrLf)) < 0 Then buf.Add(nounyu & vbCrLf)
                                    bNeedsMerge = True
                                End If
                            End If
                            pForm.Value = i + 1
                        Next
                    End If

                    pForm.Value = 0
                    If buf.Count > 0 Then
                        If _ShowProgressBar Then pForm.Value = 0
                        If _ShowProgressBar Then pForm.StatusText = "リストを作成中です..."
                        If _ShowProgressBar Then pForm.Maximum = 1
                        If buf.Count > 0 Then
                            buf1 &= "【販売大臣上で登録が見つからなかったデータ】" & vbCrLf
                            For Each f As String In buf
                                buf1 &= f
                            Next
                        End If
                        pForm.Value = 1
                        ' TrimEnd removes every trailing CR and LF, so the returned text ends on
                        ' the last code rather than a line break.
                        If buf1.EndsWith(vbCrLf) Then buf1 = buf1.TrimEnd(New Char() {ControlChars.Cr, ControlChars.Lf})
                    End If
                    Return buf1
                End Using
            End Using
        Catch ex As Exception
            Throw ex
        Finally
            ' Logs elapsed milliseconds and seconds from Environment.TickCount; 2500 ticks prints
            ' 2500 and 2.5.
            System.Console.WriteLine("処理時間：" & (Environment.TickCount - stw).ToString & "ミリ秒(" & CDbl((Environment.TickCount - stw).ToString) / 1000 & "秒)" & vbCrLf & "レジ売上商品マスタチェック終了")
        End Try
    End Function

    ''' <summary>
    ''' Adds or updates one delivery-destination record per row. With a null or empty table no
    ''' branch returns, so the function yields the Boolean default False; any exception also returns
    ''' False. No transaction is opened here, so rows written before a failing row are not undone by
    ''' this method.
    ''' </summary>
    Public Function RegistMasterNounyu(ByVal dt As DataTable) As Boolean
        If Not (dt Is Nothing) AndAlso (dt.Rows.Count > 0) Then
            Try
                Dim nnyu As HBNOULib.Nounyu = HbObj.Nou
                For Each dr As DataRow In dt.Rows
                    Dim blnExists = ExistNounyuData(Convert.ToInt32(dr("納入先コード")))
                    ' The buffer is cleared only for a new code, so fields from the previous row
                    ' do not carry into the added record. For an existing code it is not cleared
                    ' before the listed fields are overwritten and Update is called.
                    If Not blnExists Then nnyu.ClearBuffer()
                    ' Convert.ToInt32 throws on a non-numeric code cell, which lands in the Catch
                    ' and returns False.
                    nnyu.lCode = Convert.ToInt32(dr("納入先コード"))
                    nnyu.strNm1 = Convert.ToString(dr("納入先名1"))
                    nnyu.strNm2 = Convert.ToString(dr("納入先名2"))
                    nnyu.strKcode = Convert.ToString(dr("フリガナ"))
                    nnyu.strKei = Convert.ToString(dr("敬称"))
                    nnyu.strZip = Convert.ToString(dr("郵便番号"))
                    nnyu.strAdd1 = Convert.ToString(dr("住所1"))
                    nnyu.strAdd2 = Convert.ToString(dr("住所2"))
                    nnyu.strTel = Convert.ToString(dr("電話番号"))
                    nnyu.strFax = Convert.ToString(dr("FAX番号"))

                    If blnExists Then
                        nnyu.Update()
                    Else
                        nnyu.AddNew()
                    End If
                Next
                Return True
            Catch
                Return False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Same add-or-update pattern as RegistMasterNounyu, keyed by the product code string. A null
    ''' or empty table returns False by default, and any failing row stops the loop with False.
    ''' </summary>
    Public Function RegistMasterSyohin(ByVal dt As DataTable) As Boolean
        If Not (dt Is Nothing) AndAlso (dt.Rows.Count > 0) Then
            Try
                Dim sho As HBSHOLib.Shohin = HbObj.Sho
                For Each dr As DataRow In dt.Rows
                    ' A product the host holds under this code is rewritten; any other code is added.
                    Dim blnExists = ExistShohinData(Convert.ToString(dr("商品コード")))
                    If Not blnExists Then sho.ClearBuffer()
                    sho.strCode = Convert.ToString(dr("商品コード"))
                    sho.strNm1 = Convert.ToString(dr("商品名"))
                    sho.strNm2 = Convert.ToString(dr("型番"))
                    sho.strNm5 = Convert.ToString(dr("フリガナ"))
                    sho.lBun1 = Convert.ToInt32(dr("部門コード"))
                    ' Prices go through Convert.ToDecimal, and a cell that cannot be converted
                    ' raises an exception that ends the loop with False.
                    sho.cyBaraTank = Convert.ToDecimal(dr("標準単価"))
                    sho.cyBaika1BaraTank = Convert.ToDecimal(dr("売価1"))
                    sho.cyGenBaraTank = Convert.ToDecimal(dr("原価"))
                    sho.lZeiKbn = Convert.ToInt32(dr("税区分"))
                    If blnExists Then
                        sho.Update()
                    Else
                        sho.AddNew()
                    End If
                Next
                Return True
            Catch
                Return False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Deletes, inside one transaction, every sales slip in the date range that also matches the
    ''' one chosen condition. Any exception, including a cancel from the progress form, rolls back
    ''' all deletions made so far and is rethrown.
    ''' </summary>
    Public Function DeleteHbUriDen(ByVal stDate As DateTime, ByVal edDate As DateTime, ByVal delItem As Common.CommonValue.DeleteConditionItem, ByVal value As String) As Boolean
        Dim buf As System.Array
        Dim uDenpyo As HBDENLib.Denpyo = HbObj.Uriden
        Dim uUjmei As HBUJMEILib.UjmeiS = uDenpyo.Mei
        Dim stw As Integer = Environment.TickCount
        System.Console.WriteLine("売上伝票削除開始")
        Try
            With uDenpyo
                Call BeginTrans()
                .ClearBuffer()
                .SetJokenKbn(3)
                Select Case delItem
                    Case Common.CommonValue.DeleteConditionItem.Densyu
                        ' Numeric conditions pass the text through NumConv, then Nz, then
                        ' Convert.ToInt32. The Tokui case passes the converted value as a string
                        ' instead, and the text-based cases pass the value as given.
                        .SetJokenDshu(Convert.ToInt32(Common.CommonUtil.Nz(Common.CommonUtil.NumConv(value), Nothing)))
                    Case Common.CommonValue.DeleteConditionItem.Tokui
                        .SetJokenTokShi(Convert.ToString(Common.CommonUtil.Nz(Common.CommonUtil.NumConv(value), Nothing)))
                    Case Common.CommonValue.DeleteConditionItem.Tanto '担当者
                        .SetJokenTan(Convert.ToInt32(Common.CommonUtil.Nz(Common.CommonUtil.NumConv(value), Nothing)))
                    Case Common.CommonValue.DeleteConditionItem.Bumon1 '伝票の部門１
                        .SetJokenBmn1(Convert.ToInt32(Common.CommonUtil.Nz(Common.CommonUtil.NumConv(value), Nothing)))
                    Case Common.CommonValue.DeleteConditionItem.Bumon2 '伝票の部門２
                        .SetJokenBmn2(Convert.ToInt32(Common.CommonUtil.Nz(Common.CommonUtil.NumConv(value), Nothing)))
                    Case Common.CommonValue.DeleteConditionItem.Bumon3 '伝票の部門３
                        .SetJokenBmn3(Convert.ToInt32(Common.CommonUtil.Nz(Common.CommonUtil.NumConv(value), Nothing)))
                    Case Common.CommonValue.DeleteConditionItem.Souko '伝票の倉庫
                        .SetJokenSouko(Convert.ToInt32(Common.CommonUtil.Nz(Common.CommonUtil.NumConv(value), Nothing)))
                    Case Common.CommonValue.DeleteConditionItem.Tekiyo '摘要１
                        .SetJokenTek(value, 1)
                    Case Common.CommonValue.DeleteConditionItem.YobiSu '摘要２
                        .SetJokenDumKg(Convert.ToInt32(Common.CommonUtil.Nz(Common.CommonUtil.NumConv(value), Nothing)), Convert.ToInt32(Common.CommonUtil.Nz(Common.CommonUtil.NumConv(value), Nothing)))
                    Case Common.CommonValue.DeleteConditionItem.YobiTeki '摘要３
                        .SetJokenDumBuf(value, 1)
                End Select

                .SetSort1(3, 1)
                .SetJokenDenDate(stDate, edDate)

                ' The array returned by Read only sizes the progress bar; the deletion itself
                ' walks the cursor.
                buf = .Read(1)

                Using pForm As New frmProgress(_ProgressBaseForm)
                    If _ShowProgressBar Then pForm.ShowCancelButton = True
                    If _ShowProgressBar Then pForm.StatusText = stDate.ToString("yyyy/MM/dd") & "から" & edDate.ToString("yyyy/MM/dd") & "の売上伝票(ODDS)を削除中です...."
                    If _ShowProgressBar Then pForm.Show()
                    If _ShowProgressBar Then pForm.Maximum = buf.Length
                    Dim num As Integer = 1

                    ' The first match is fetched and deleted before the loop; an exception here
                    ' goes to the outer Catch, which rolls back and rethrows.
                    .GetFirst()
                    .Delete()
                    pForm.Value = num : num += 1
                    System.Windows.Forms.Application.DoEvents()
                    Do
                        ' The loop ends when GetNext or Delete throws. That exception is swallowed
                        ' and the commit still runs.
                        Try
                            .GetNext()
                            .Delete()
                            pForm.Value = num : num += 1
                            System.Windows.Forms.Application.DoEvents()
                        Catch
                            Exit Do
                        End Try
                        ' Cancel is checked after each deletion. The thrown CancelException
                        ' reaches the outer Catch, so cancelling undoes every deletion made in
                        ' this call.
                        If pForm.Canceled Then Throw New Common.CancelException("キャンセルされました。")
                    Loop
                End Using


                Call CommitTrans()
                Return True
            End With
        Catch ex As Exception
            Call RollbackTrans()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Deletes the first slip matching the slip number, customer code and a single-day date range,
    ''' inside its own transaction. An error rolls back and is rethrown, so True is returned only
    ''' after a commit.
    ''' </summary>
    Public Function DeleteHbUriDenEx(ByVal tCode As String, ByVal stDate As DateTime, ByVal dno As Integer) As Boolean
        Dim uDenpyo As HBDENLib.Denpyo = HbObj.Uriden
        Dim uUjmei As HBUJMEILib.UjmeiS = uDenpyo.Mei
        Dim stw As Integer = Environment.TickCount
        System.Console.WriteLine("売上伝票削除開始")
        Try
            With uDenpyo
                Call BeginTrans()
                .ClearBuffer()
                .SetJokenKbn(3)
                .SetJokenNo(dno)
                .SetJokenTokShi(tCode)
                .SetJokenDenDate(stDate, stDate)
                .GetFirst()
                .Delete()

                Call CommitTrans()
                Return True
            End With
        Catch ex As Exception
            Call RollbackTrans()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Filters slips by date range and, when tCode is non-empty, by customer code, then walks the
    ''' cursor while advancing the progress bar. Returns buf.Length on normal exit and 0 on any
    ''' exception, including a cancel.
    ''' </summary>
    Public Function GetHbUriageDenByDate(ByVal stDate As DateTime, ByVal edDate As DateTime, ByRef buf As System.Array, Optional ByVal tCode As String = "") As Integer
        Dim uDenpyo As HBDENLib.Denpyo = HbObj.Uriden

        Try
            With uDenpyo
                .ClearBuffer()
                .SetJokenDenDate(stDate, edDate)
                If tCode.Length > 0 Then
                    .SetJokenTokShi(tCode)
                End If

                .SetSort1(3, 1)

                buf = .Read(1)

                Using pForm As New frmProgress(_ProgressBaseForm)
                    If _ShowProgressBar Then pForm.ShowCancelButton = True
                    If _ShowProgressBar Then pForm.StatusText = stDate.ToString("yyyy/MM/dd") & "から" & edDate.ToString("yyyy/MM/dd") & "の売上伝票を検索中です...."
                    If _ShowProgressBar Then pForm.Show()
                    If _ShowProgressBar Then pForm.Maximum = buf.Length
                    Dim num As Integer = 1

                    .GetFirst()
                    System.Windows.Forms.Application.DoEvents()
                    ' Iteration stops when GetNext or Read throws; that exception is swallowed and
                    ' the method goes on to return buf.Length.
                    Do
                        Try
                            .GetNext()
                            buf = .Read(1)
                            pForm.Value = num : num += 1
                            System.Windows.Forms.Application.DoEvents()
                        Catch
                            Exit Do
                        End Try
                        If pForm.Canceled Then Throw New Common.CancelException("キャンセルされました。")
                    Loop
                End Using
            End With
        Catch ex As Exception
            Return 0
        End Try
        Return buf.Length
    End Function

    ''' <summary>
    ''' Loads one slip, matched by number, by customer code when non-empty, and by date, into the
    ''' caller's ConsignUriage. The list members of buf must already exist, since lines are appended
    ''' with Add. Any exception returns False and leaves in buf whatever was filled before it.
    ''' </summary>
    Public Function GetHbUriageDen(ByVal dno As Integer, ByVal tCode As String, ByVal stDate As DateTime, ByRef buf As ConsignUriage) As Boolean
        Dim uDenpyo As HBDENLib.Denpyo = HbObj.Uriden
        Dim mectr As Integer

        Try
            With uDenpyo
                .ClearBuffer()
                .ClearJoken()
                .SetJokenNoFlg(0)
                .SetJokenNo(dno)

                If tCode.Length > 0 Then .SetJokenTokShi(tCode)

                .SetJokenDenDate(stDate, stDate)

                .GetFirst()

                buf.DenNo = .lNo
                buf.DenDate = .dateDenDate
                buf.DenCategory = .lDshu
                buf.TokuiCode = .strTokShi
                buf.TokuiName = Trim(.strNm1)
                ' Zero staff and warehouse codes become empty strings; a non-zero value becomes
                ' its decimal text.
                buf.ManagerCode = CStr(IIf(.lTan = 0, "", .lTan))
                buf.SoukoCode = CStr(IIf(.lSouko = 0, "", .lSouko))
                buf.Note1 = Trim(.strTek)
                buf.Note2 = Trim(.strDumBuf)

                mectr = .GetMaxLine
                For i = 1 To mectr
                    Dim mei As HBUJMEILib.UjmeiS = .Mei
                    Dim udMei As HBUJMEILib.Ujmei = mei.Item(i)
                    If udMei.lMshu <> 0 Then
                        buf.SlipDetailNo.Add(i)
                        buf.LineNo.Add(i)
                        buf.DetailCategory.Add(udMei.lMshu)
                        buf.ItemCode.Add(Trim(udMei.strSho))
                        buf.ItemName.Add(Trim(udMei.strName))
                        buf.Unit.Add(Trim(udMei.strTani))
                        buf.UnitId.Add(udMei.lTani)
                        buf.Kingaku.Add(udMei.cyKg)
                        ' CInt rounds the quantity to the nearest integer with ties to even, so
                        ' 2.5 becomes 2 and 3.5 becomes 4.
                        buf.Quantity.Add(CInt(udMei.dSuu))
                        buf.Tanka.Add(udMei.cyTank)
                        buf.DetailNote.Add(Trim(udMei.strBikou))
                    End If
                Next
            End With
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

End Class
