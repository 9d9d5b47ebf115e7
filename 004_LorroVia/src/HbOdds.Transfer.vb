Imports Common

''' <summary>
''' 販売大臣への伝票書込（売上・受注の直接登録、発注・仕入のローカル伝票転送、レジ売上・入金の転送）
''' </summary>
Partial Public Class HbOdds
    Implements IDisposable

#Region "売上・受注伝票（直接登録）"

    ''' <summary>
    ''' 売上伝票を販売大臣に登録する。GetHbUriageDen の逆で、同じ項目を書き込む。
    ''' isNew が True なら新規伝票として追加し（番号は販売大臣が採番して buf.DenNo に戻す）、
    ''' False なら buf.DenNo の伝票を読み込んで書き換える。失敗はロールバックして例外を返す。
    ''' </summary>
    Public Function HjjUriageToHbDirect(ByVal buf As ConsignUriage, ByVal isNew As Boolean) As Boolean
        ' HbObj.Uriden is the same slip object RegiUriToHb writes through, so each use here starts
        ' with ClearBuffer inside the transaction.
        Dim uDenpyo As HBDENLib.Denpyo = HbObj.Uriden
        System.Console.WriteLine("売上伝票登録開始")
        Try
            With uDenpyo
                ' BeginTrans runs inside the Try, so any exception from here up to CommitTrans
                ' calls RollbackTrans and is then rethrown unchanged. The True return is therefore
                ' the only non-exception outcome.
                Call BeginTrans()
                .ClearBuffer()
                If Not isNew Then
                    ' 修正は伝票番号だけで元の伝票を探す（日付・得意先は変更されている場合がある）
                    .ClearJoken()
                    .SetJokenNoFlg(0)
                    .SetJokenNo(buf.DenNo)
                    ' GetFirst applies the number condition set just above, and the header and
                    ' line assignments that follow are written over what it reads.
                    .GetFirst()
                End If

                ' For a new slip the number written here is not kept: after AddNew, lNo is read
                ' back into buf.DenNo.
                .lNo = buf.DenNo
                ' DenDate must hold a value. An empty one throws InvalidOperationException here,
                ' and the transaction is rolled back.
                .dateDenDate = buf.DenDate.Value
                .lDshu = buf.DenCategory
                .strTokShi = buf.TokuiCode
                .strNm1 = buf.TokuiName
                ' The code string passes through CommonUtil.NumConv before Convert.ToInt32. A
                ' result outside the Int32 range throws OverflowException, which also rolls back.
                .lTan = Convert.ToInt32(CommonUtil.NumConv(buf.ManagerCode))
                .lSouko = Convert.ToInt32(CommonUtil.NumConv(buf.SoukoCode))
                .strTek = buf.Note1
                .strDumBuf = buf.Note2

                Dim mei As HBUJMEILib.UjmeiS = .Mei
                ' LineNo.Count decides how many lines are written, so every other list in buf must
                ' have at least that many entries. The detail collection is 1-based: buf index 0
                ' to 2 fills Item(1) to Item(3).
                For i As Integer = 0 To buf.LineNo.Count - 1
                    Dim udMei As HBUJMEILib.Ujmei = mei.Item(i + 1)
                    udMei.lMshu = Convert.ToInt32(buf.DetailCategory(i))
                    udMei.strSho = buf.ItemCode(i)
                    udMei.strName = buf.ItemName(i)
                    udMei.strTani = buf.Unit(i)
                    udMei.lTani = buf.UnitId(i)
                    udMei.dSuu = buf.Quantity(i)
                    udMei.cyTank = buf.Tanka(i)
                    udMei.cyKg = buf.Kingaku(i)
                    udMei.strBikou = buf.DetailNote(i)
                Next
                ' 修正で減った行は明細区分0にする（読込側は明細区分0の行を飛ばす）
                For i As Integer = buf.LineNo.Count + 1 To .GetMaxLine
                    Dim udMei As HBUJMEILib.Ujmei = mei.Item(i)
                    udMei.lMshu = 0
                Next

                If isNew Then
                    .AddNew()
                    ' buf.DenNo changes only after AddNew has returned without an exception.
                    buf.DenNo = .lNo
                Else
                    .Update()
                End If

                Call CommitTrans()
                Return True
            End With
        Catch ex As Exception
            Call RollbackTrans()
            Throw
        End Try
    End Function

    ''' <summary>
    ''' 受注伝票を販売大臣に登録する。GetHbJyucyuuDen の逆で、納期は dateSei に入る。
    ''' isNew の意味は HjjUriageToHbDirect と同じ。
    ''' </summary>
    Public Function HjjJyucyuuToHbDirect(ByVal buf As ConsignJyucyuu, ByVal isNew As Boolean) As Boolean
        ' Follows the same steps as the sales slip, except that no slip category (lDshu) is
        ' written.
        Dim objApl As HBDENLib.Denpyo = HbObj.Jyuden
        System.Console.WriteLine("受注伝票登録開始")
        Try
            With objApl
                Call BeginTrans()
                .ClearBuffer()
                If Not isNew Then
                    .ClearJoken()
                    .SetJokenNoFlg(0)
                    .SetJokenNo(buf.DenNo)
                    .GetFirst()
                End If

                .lNo = buf.DenNo
                .dateDenDate = buf.DenDate.Value
                ' With no Nouki, dateSei keeps whatever ClearBuffer or GetFirst left in the
                ' buffer.
                If buf.Nouki.HasValue Then .dateSei = buf.Nouki.Value
                .strTokShi = buf.TokuiCode
                .strNm1 = buf.TokuiName
                .lTan = Convert.ToInt32(CommonUtil.NumConv(buf.ManagerCode))
                .lSouko = Convert.ToInt32(CommonUtil.NumConv(buf.SoukoCode))
                .strTek = buf.Note1
                .strDumBuf = buf.Note2

                Dim denmei As HBUJMEILib.IUjmeiS = .Mei
                For i As Integer = 0 To buf.LineNo.Count - 1
                    Dim obj As HBUJMEILib.IUjmei = denmei.Item(i + 1)
                    obj.lMshu = Convert.ToInt32(buf.DetailCategory(i))
                    obj.strSho = buf.ItemCode(i)
                    obj.strName = buf.ItemName(i)
                    obj.strTani = buf.Unit(i)
                    obj.lTani = buf.UnitId(i)
                    obj.dSuu = buf.Quantity(i)
                    obj.cyTank = buf.Tanka(i)
                    obj.cyKg = buf.Kingaku(i)
                    obj.strBikou = buf.DetailNote(i)
                Next
                ' Same clearing of unused lines as for sales: each line after the last buf entry
                ' gets category 0.
                For i As Integer = buf.LineNo.Count + 1 To .GetMaxLine
                    Dim obj As HBUJMEILib.IUjmei = denmei.Item(i)
                    obj.lMshu = 0
                Next

                If isNew Then
                    .AddNew()
                    buf.DenNo = .lNo
                Else
                    .Update()
                End If

                Call CommitTrans()
                Return True
            End With
        Catch ex As Exception
            Call RollbackTrans()
            Throw
        End Try
    End Function

#End Region

#Region "発注・仕入伝票（ローカル伝票の転送）"

    ''' <summary>
    ''' t_HatcyuuDen / t_HatcyuuDenMei の発注伝票を販売大臣の発注伝票として追加する。
    ''' 伝票が無ければ NothingDataException、キャンセルは CancelException（どちらも全件ロールバック）。
    ''' </summary>
    Public Function HtHatcyuuToHb(ByVal ds As DataSet) As Boolean
        ' True selects the order-slip branch in ShiireDenToHb, which writes 納期 rather than 伝票区分.
        Return ShiireDenToHb(HbObj.Hatden, ds.Tables("t_HatcyuuDen"), ds.Tables("t_HatcyuuDenMei"), "発注伝票", True)
    End Function

    ''' <summary>
    ''' t_ShiireDen / t_ShiireDenMei の仕入伝票を販売大臣の仕入伝票として追加する。
    ''' </summary>
    Public Function HjjShiireToHb(ByVal ds As DataSet) As Boolean
        Return ShiireDenToHb(HbObj.Shiden, ds.Tables("t_ShiireDen"), ds.Tables("t_ShiireDenMei"), "仕入伝票", False)
    End Function

    ''' <summary>
    ''' 発注・仕入共通。ヘッダー1行ごとに、伝票登録番号が一致する明細を付けて1伝票を追加する。
    ''' 発注は納期を dateSei に、仕入は伝票区分を lDshu に入れる。
    ''' </summary>
    Private Function ShiireDenToHb(ByVal objApl As HBDENLib.Denpyo, ByVal dtDen As DataTable, ByVal dtMei As DataTable, ByVal title As String, ByVal isHatcyuu As Boolean) As Boolean
        Dim stw As Integer = Environment.TickCount
        System.Console.WriteLine(title & "転送開始")

        ' This check runs before the Try and before BeginTrans. An empty table therefore throws
        ' without a rollback, and without the timing line from Finally.
        If dtDen Is Nothing OrElse dtDen.Rows.Count = 0 Then
            Throw New NothingDataException("データが1件もありませんでした。")
        End If

        Try
            ' The connection is used only for GetHbCode lookups against the local masters. The
            ' slip writes go through objApl.
            Using cn As New JetDbAccess(SettingsMain.Setting().strConnectLink)
                Using f As New frmProgress(_ProgressBaseForm)
                    If _ShowProgressBar Then
                        f.ShowCancelButton = True
                        f.StatusText = title & "を販売大臣に転送中です...."
                        f.Show()
                        f.Maximum = dtDen.Rows.Count
                    End If

                    ' One transaction covers all header rows. A failure or cancel on slip 5 of 10
                    ' also rolls back slips 1 to 4.
                    Call BeginTrans()
                    With objApl
                        For i As Integer = 0 To dtDen.Rows.Count - 1
                            Dim row As DataRow = dtDen.Rows(i)
                            .ClearBuffer()
                            ' Each slip is added with lNo 0, and the number left after AddNew is
                            ' not read back.
                            .lNo = 0
                            .dateDenDate = Convert.ToDateTime(row("伝票日付"))
                            If isHatcyuu Then
                                If Not IsDBNull(row("納期")) Then .dateSei = Convert.ToDateTime(row("納期"))
                            Else
                                .lDshu = Convert.ToInt32(Nz(row("伝票区分"), 0))
                            End If
                            ' A supplier code with no MST_SHIIRE row is sent unchanged, because
                            ' GetHbCode falls back to the code it was given.
                            .strTokShi = GetHbCode(cn, "MST_SHIIRE", "仕入先コード", Convert.ToString(row("仕入先コード")))
                            .strNm1 = Convert.ToString(row("仕入先名"))
                            .lTan = Convert.ToInt32(CommonUtil.NumConv(Convert.ToString(row("担当者コード"))))
                            .lSouko = Convert.ToInt32(CommonUtil.NumConv(Convert.ToString(row("倉庫"))))
                            .strTek = Convert.ToString(row("備考1"))
                            .strDumBuf = Convert.ToString(row("備考2"))

                            Dim denmei As HBSHMEILib.IShmeiS = .Mei
                            Dim line As Integer = 1
                            For Each meiRow As DataRow In dtMei.Select("伝票登録番号=" & Convert.ToInt32(row("登録番号")), "行")
                                Dim obj As HBSHMEILib.IShmei = denmei.Item(line)
                                obj.lMshu = Convert.ToInt32(Nz(meiRow("明細区分"), 0))
                                obj.strSho = GetHbCode(cn, "MST_SYOHIN", "商品コード", Convert.ToString(meiRow("商品コード")))
                                obj.strName = Convert.ToString(meiRow("商品名"))
                                obj.dSuu = Convert.ToDouble(Nz(meiRow("数量"), 0))
                                obj.strTani = Convert.ToString(meiRow("単位名"))
                                obj.cyTank = Convert.ToDecimal(Nz(meiRow("単価"), 0))
                                obj.cyKg = Convert.ToDecimal(Nz(meiRow("金額"), 0))
                                obj.strBikou = Convert.ToString(meiRow("備考"))
                                line += 1
                            Next
                            ' Each header row becomes its own AddNew inside the shared
                            ' transaction.
                            .AddNew()

                            f.Value = i + 1
                            ' DoEvents lets the progress form process a cancel click. The check
                            ' comes after AddNew, so the slip just added is rolled back together
                            ' with the rest.
                            System.Windows.Forms.Application.DoEvents()
                            If f.Canceled Then Throw New CancelException("キャンセルされました。")
                        Next
                    End With
                    Call CommitTrans()
                End Using
            End Using
            Return True
        Catch ex As Exception
            Call RollbackTrans()
            Throw
        Finally
            System.Console.WriteLine("処理時間：" & (Environment.TickCount - stw).ToString & "ミリ秒" & vbCrLf & title & "転送終了")
        End Try
    End Function

    ''' <summary>
    ''' ローカルマスタの使用コード(コード)を販売大臣のコードに戻す。マスタに無いコードはそのまま返す。
    ''' </summary>
    Private Function GetHbCode(ByVal cn As JetDbAccess, ByVal table As String, ByVal hbColumn As String, ByVal code As String) As String
        ' The same connection serves many lookups, so parameters left from the previous call are
        ' removed first.
        cn.Parameters.Clear()
        cn.Parameters.Add("@コード", System.Data.OleDb.OleDbType.VarChar).Value = code
        ' OleDb binds the ? placeholder by position, and the parameter name is not matched.
        ' Convert.ToString turns Nothing or DBNull into an empty string, which selects the
        ' fallback below.
        Dim hbCode As String = Convert.ToString(cn.ExecuteScalar("SELECT " & hbColumn & " FROM " & table & " WHERE コード=?;"))
        cn.Parameters.Clear()
        ' Example: code A01 with no master row, or an empty 商品コード column, returns A01 as it was
        ' given.
        If String.IsNullOrEmpty(hbCode) Then Return code
        Return hbCode
    End Function

#End Region

#Region "レジ売上・入金"

    ''' <summary>
    ''' t_RegiUri / t_RegiUriMei のうちシステム日付が stDate～edDate で売上区分3未満のレシートを、
    ''' 1レシート1伝票の売上伝票として追加する。得意先・商品は RegiToHbMasterCheck と同じ変換をし、
    ''' 販売大臣に無いものは諸口（得意先はレジ用得意先、商品はコード無しで名称のみ）で作成する。
    ''' 入金伝票を作成する設定なら掛売、そうでなければ現金売とする。
    ''' 対象が無ければ NothingDataException。
    ''' </summary>
    Public Function RegiUriToHb(ByVal ds As DataSet, ByVal stDate As Date, ByVal edDate As Date) As Boolean
        Dim stw As Integer = Environment.TickCount
        System.Console.WriteLine("レジ売上転送開始")

        ' Rows are chosen before the Try, so an empty range throws before any transaction is
        ' opened.
        Dim rows As List(Of DataRow) = GetRegiUriRows(ds, stDate, edDate)
        If rows.Count = 0 Then
            Throw New NothingDataException("売上データが1件もありませんでした。")
        End If

        Dim uDenpyo As HBDENLib.Denpyo = HbObj.Uriden
        Dim dtMei As DataTable = ds.Tables("t_RegiUriMei")
        Try
            Using cn As New JetDbAccess(SettingsMain.Setting().strConnectLink)
                Using pForm As New frmProgress(_ProgressBaseForm)
                    If _ShowProgressBar Then pForm.ShowCancelButton = True
                    ' The status text shows stDate only, even when edDate is a later day.
                    If _ShowProgressBar Then pForm.StatusText = stDate.ToString("yyyy/MM/dd") & "のレジ売上を販売大臣に転送中です...."
                    If _ShowProgressBar Then pForm.Show()
                    If _ShowProgressBar Then pForm.Maximum = rows.Count

                    Call BeginTrans()
                    With uDenpyo
                        For i As Integer = 0 To rows.Count - 1
                            Dim row As DataRow = rows(i)
                            .ClearBuffer()
                            .lNo = 0
                            ' The time part of the register timestamp is dropped, so the slip date
                            ' is the day only.
                            .dateDenDate = Convert.ToDateTime(row("システム日付")).Date
                            ' Setting value 1 gives category 51, and any other value gives 52.
                            .lDshu = If(SettingsMain.Setting().CreateNyukinData = 1, 51, 52)
                            .strTokShi = GetRegiTokui(cn, row("得意先コード"))
                            .lTan = GetRegiTanto(row("担当者コード"))
                            ' Example: register 2, receipt 15 gives the text "レジ2 No.15".
                            ' RegiNyukinToHb writes the same text, so a sale and its payment slip
                            ' carry matching notes.
                            .strTek = "レジ" & Convert.ToString(row("レジ番号")) & " No." & Convert.ToString(row("伝票番号"))

                            Dim mei As HBUJMEILib.UjmeiS = .Mei
                            Dim line As Integer = 1
                            For Each meiRow As DataRow In dtMei.Select("売上伝票登録番号=" & Convert.ToInt32(row("登録番号")), "行")
                                Dim udMei As HBUJMEILib.Ujmei = mei.Item(line)
                                Dim regiCode As String = Convert.ToString(meiRow("商品コード"))
                                ' GetHbCode returns the register code itself when MST_SYOHIN has
                                ' no mapping. So sCode is empty only when the register code was
                                ' empty.
                                Dim sCode As String = GetHbCode(cn, "MST_SYOHIN", "商品コード", regiCode)
                                ' Every register line is written with detail category 1, whatever
                                ' the register row holds.
                                udMei.lMshu = 1
                                If String.IsNullOrEmpty(sCode) OrElse Not ExistShohinData(sCode) Then
                                    ' 諸口：コード無しで名称だけ送る
                                    sCode = ""
                                End If
                                udMei.strSho = sCode
                                ' An empty product name is replaced with レジ売上, so a miscellaneous
                                ' line with no code still carries a name.
                                udMei.strName = If(String.IsNullOrEmpty(Convert.ToString(meiRow("商品名"))), "レジ売上", Convert.ToString(meiRow("商品名")))
                                udMei.strTani = Convert.ToString(meiRow("単位"))
                                udMei.dSuu = Convert.ToDouble(Nz(meiRow("数量"), 0))
                                udMei.cyTank = Convert.ToDecimal(Nz(meiRow("単価"), 0))
                                udMei.cyKg = Convert.ToDecimal(Nz(meiRow("金額"), 0))
                                line += 1
                            Next
                            .AddNew()

                            pForm.Value = i + 1
                            System.Windows.Forms.Application.DoEvents()
                            If pForm.Canceled Then Throw New CancelException("キャンセルされました。")
                        Next
                    End With
                    Call CommitTrans()
                End Using
            End Using
            Return True
        Catch ex As Exception
            Call RollbackTrans()
            Throw
        Finally
            System.Console.WriteLine("処理時間：" & (Environment.TickCount - stw).ToString & "ミリ秒" & vbCrLf & "レジ売上転送終了")
        End Try
    End Function

    ''' <summary>
    ''' RegiUriToHb と同じレシートから、1レシート1伝票の入金伝票を追加する。
    ''' 振込は振込、クレジット・金券・クーポン券・Edyはその他、残り（総額から引いた分）は現金とする。
    ''' 入金額が0のレシートは作らない。作成した伝票が無ければ False。
    ''' </summary>
    Public Function RegiNyukinToHb(ByVal ds As DataSet, ByVal stDate As Date, ByVal edDate As Date) As Boolean
        Dim stw As Integer = Environment.TickCount
        System.Console.WriteLine("レジ入金転送開始")

        ' Unlike RegiUriToHb, an empty range does not throw. The loop adds nothing, and the method
        ' returns False after committing an empty transaction.
        Dim rows As List(Of DataRow) = GetRegiUriRows(ds, stDate, edDate)
        Dim myNhden As HBNHDENLib.Nhden = HbObj.Nyuden
        Dim count As Integer = 0
        Try
            Using cn As New JetDbAccess(SettingsMain.Setting().strConnectLink)
                Call BeginTrans()
                With myNhden
                    For Each row As DataRow In rows
                        Dim furikomi As Decimal = Convert.ToDecimal(Nz(row("振込"), 0))
                        ' Credit, gift voucher, coupon and Edy amounts are summed into the single
                        ' other-payment amount.
                        Dim sonota As Decimal = Convert.ToDecimal(Nz(row("クレジット"), 0)) + Convert.ToDecimal(Nz(row("金券"), 0)) +
                                                Convert.ToDecimal(Nz(row("クーポン券"), 0)) + Convert.ToDecimal(Nz(row("Edy"), 0))
                        ' Example: 総額 10000, 振込 2000, クレジット 3000 gives furikomi 2000, sonota 3000
                        ' and genkin 5000. Cash is whatever the other two do not cover.
                        Dim genkin As Decimal = Convert.ToDecimal(Nz(row("総額"), 0)) - furikomi - sonota
                        ' Only a receipt with all three amounts at zero is skipped. A receipt paid
                        ' entirely by transfer still gets a slip.
                        If furikomi = 0 AndAlso sonota = 0 AndAlso genkin = 0 Then Continue For

                        .ClearBuffer()
                        .lNo = 0
                        .dateDenDate = Convert.ToDateTime(row("システム日付")).Date
                        .strTokShi = GetRegiTokui(cn, row("得意先コード"))
                        .lTan = GetRegiTanto(row("担当者コード"))
                        .cyGenkinKg = genkin
                        .cyFurikomiKg = furikomi
                        .cySonotaKg = sonota
                        .strTek = "レジ" & Convert.ToString(row("レジ番号")) & " No." & Convert.ToString(row("伝票番号"))
                        .AddNew()
                        count += 1
                        ' There is no progress form here, so DoEvents only keeps the window
                        ' responsive, and the run cannot be cancelled.
                        System.Windows.Forms.Application.DoEvents()
                    Next
                End With
                Call CommitTrans()
            End Using
            Return count > 0
        Catch ex As Exception
            Call RollbackTrans()
            Throw
        Finally
            System.Console.WriteLine("処理時間：" & (Environment.TickCount - stw).ToString & "ミリ秒" & vbCrLf & "レジ入金転送終了")
        End Try
    End Function

    ''' <summary>
    ''' システム日付が stDate～edDate で、売上区分が3未満（RegiToHbMasterCheck で確認する範囲）のレシート
    ''' </summary>
    Private Function GetRegiUriRows(ByVal ds As DataSet, ByVal stDate As Date, ByVal edDate As Date) As List(Of DataRow)
        Dim rows As New List(Of DataRow)
        Dim dt As DataTable = ds.Tables("t_RegiUri")
        ' A missing t_RegiUri table gives an empty list, which the callers treat as no receipts.
        If dt Is Nothing Then Return rows
        For Each row As DataRow In dt.Rows
            Dim sysDate As Date = Convert.ToDateTime(row("システム日付"))
            ' Both ends are inclusive and include the time part. If edDate is midnight, a receipt
            ' at 10:30 that day falls outside. A null 売上区分 counts as 0 and is included.
            If sysDate >= stDate AndAlso sysDate <= edDate AndAlso Convert.ToInt32(Nz(row("売上区分"), 0)) < 3 Then
                rows.Add(row)
            End If
        Next
        Return rows
    End Function

    ''' <summary>
    ''' レジの得意先コードを販売大臣の得意先コードにする（RegiToHbMasterCheck と同じ変換）。
    ''' 0 または販売大臣に無いコードはレジ用得意先(SendRegiTokui)にする。
    ''' </summary>
    Private Function GetRegiTokui(ByVal cn As JetDbAccess, ByVal value As Object) As String
        ' Left-pads with zeros to the configured customer-code width. With width 5, 12 becomes
        ' 00012, and a null value becomes 00000.
        Dim searchValue As String = Convert.ToString(Nz(value, 0)).PadLeft(SettingsMain.Setting().Digit.Tokui, "0"c)
        ' A code whose numeric value is 0 goes to the register customer without any master lookup.
        If CommonUtil.NumConv(searchValue) = 0 Then Return SettingsMain.Setting().SendRegiTokui
        Dim tcode As String = GetHbCode(cn, "MST_TOKUI", "得意先コード", searchValue)
        ' An unchanged result means MST_TOKUI had no mapping. When the ledger's codes are numeric,
        ' the padding is then removed again, so 00012 is looked up as 12.
        If tcode = searchValue AndAlso HbInfo.TokuiCodeType = HbInfo.CodeType.NUMERIC Then
            tcode = CommonUtil.NumConv(searchValue).ToString
        End If
        ' Any code the ledger lacks, mapped or not, falls back to the register customer.
        If Not ExistTokuiData(tcode) Then Return SettingsMain.Setting().SendRegiTokui
        Return tcode
    End Function

    ''' <summary>
    ''' 販売大臣に無い担当者は 0（担当者なし）にする
    ''' </summary>
    Private Function GetRegiTanto(ByVal value As Object) As Integer
        Dim tanto As Integer = Convert.ToInt32(Nz(value, 0))
        ' Only positive codes are checked against the ledger. Zero and negative values are
        ' returned unchanged.
        If tanto > 0 AndAlso Not ExistTantoData(tanto) Then Return 0
        Return tanto
    End Function

#End Region

End Class
