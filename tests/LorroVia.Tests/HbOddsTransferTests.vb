Imports Common
Imports DatabaseAccess
Imports HbHost
Imports LorroVia

''' <summary>
''' Slips written to the host through HbOdds (the slip screens' 登録 and 転送) and read back by the
''' program's own readers, with the host's stand-in installed in a new folder and the empty local
''' databases.
''' </summary>
Public Class HbOddsTransferTests
    Implements IDisposable

    ''' <summary>
    ''' These three fields are shared by all steps of one test. _hb is connected once in the
    ''' constructor and disposed, before the form, in Dispose.
    ''' </summary>
    Private ReadOnly _owner As New Form
    Private ReadOnly _folder As String
    Private ReadOnly _hb As HbOdds

    Public Sub New()
        ' Credentials go through CommonValue's temporary login values rather than SettingsHbUser,
        ' and must match those given to Install.
        Dim dataPath As String = HostSetup.Install(Path.Combine(Path.GetTempPath(), "LorroViaTests", Guid.NewGuid().ToString()), "admin", "secret")
        SettingsHb.Setting().DataPath = dataPath
        CommonValue.HbLoginUserNameTmp = "admin"
        CommonValue.HbLoginUserPasswordTmp = "secret"
        _folder = JetTests.MakeDatabases()
        SettingsMain.Setting().DBFolder = _folder
        CommonUtil.SetConnectionString()
        ' HbOdds takes the first open form as the owner of its progress window.
        _owner.Show()
        _hb = New HbOdds()
        ' The result of Connect is not checked here; a failed login surfaces in the tests' own
        ' calls.
        _hb.Connect(False)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _hb.Dispose()
        _owner.Dispose()
    End Sub

    ''' <summary>
    ''' A slip as the entry screens fill it; its members are open to the program and its subclasses.
    ''' </summary>
    Private Class UriageSlip
        Inherits ConsignUriage

        Public Sub SetHeader(ByVal no As Integer, ByVal d As Date, ByVal kind As Integer, ByVal tokui As String, ByVal name As String, ByVal note As String)
            DenNo = no : DenDate = d : DenCategory = kind : TokuiCode = tokui : TokuiName = name
            ManagerCode = "3" : SoukoCode = "1" : Note1 = note : Note2 = "予備"
        End Sub

        Public Sub AddLine(ByVal code As String, ByVal name As String, ByVal qty As Integer, ByVal price As Decimal)
            ' SlipDetailNo reads LineNo.Count before LineNo grows, so both get the same number: 1
            ' for the first line, 2 for the second. The amount is quantity times price, so 10 ×
            ' 45.5 gives 455.
            SlipDetailNo.Add(LineNo.Count + 1) : LineNo.Add(LineNo.Count + 1) : DetailCategory.Add(1)
            ItemCode.Add(code) : ItemName.Add(name) : Unit.Add("個") : UnitId.Add(2)
            Quantity.Add(qty) : Tanka.Add(price) : Kingaku.Add(qty * price) : DetailNote.Add("備考" & code)
        End Sub

        Public ReadOnly Property No As Integer
            Get
                Return DenNo
            End Get
        End Property

        Public ReadOnly Property Kind As Integer
            Get
                Return DenCategory
            End Get
        End Property

        ''' <summary>Code and name of each line.</summary>
        Public Function Items() As String()
            ' Pairs each code with the name at the same index, as in "4901:お茶"; a line without a
            ' code gives ":name".
            Return ItemCode.Select(Function(c, i) c & ":" & ItemName(i)).ToArray()
        End Function

        ''' <summary>Header and lines as one text, to compare two slips.</summary>
        Public Function Text() As String
            ' Dates are shown as yyyy/MM/dd and prices as "0.##", so 45.5 and 45.50 give the same
            ' text and a slip read back compares equal to the one sent. DenDate must be set, since
            ' Value is read.
            Dim s As String = String.Join("|", DenNo, DenDate.Value.ToString("yyyy/MM/dd"), DenCategory, TokuiCode, TokuiName, ManagerCode, SoukoCode, Note1, Note2)
            For i As Integer = 0 To LineNo.Count - 1
                s &= vbLf & String.Join("|", DetailCategory(i), ItemCode(i), ItemName(i), Unit(i), UnitId(i), Quantity(i), Tanka(i).ToString("0.##"), Kingaku(i).ToString("0.##"), DetailNote(i))
            Next
            Return s
        End Function
    End Class

    Private Class JyucyuuSlip
        Inherits ConsignJyucyuu

        Public Sub Fill(ByVal d As Date, ByVal due As Date)
            ' DenNo 0 leaves the numbering to the host. The amounts are 3 × 100 = 300 and 5 × 80 =
            ' 400.
            DenNo = 0 : DenDate = d : Nouki = due : TokuiCode = "000010" : TokuiName = "山田商店"
            ManagerCode = "3" : SoukoCode = "1" : Note1 = "至急" : Note2 = ""
            SlipDetailNo.AddRange({1, 2}) : LineNo.AddRange({1, 2}) : DetailCategory.AddRange({1, 1})
            ItemCode.AddRange({"A1", "B2"}) : ItemName.AddRange({"りんご", "みかん"}) : Unit.AddRange({"箱", "箱"}) : UnitId.AddRange({1, 1})
            Quantity.AddRange({3, 5}) : Tanka.AddRange({100D, 80D}) : Kingaku.AddRange({300D, 400D}) : DetailNote.AddRange({"", "箱詰め"})
        End Sub

        Public ReadOnly Property No As Integer
            Get
                Return DenNo
            End Get
        End Property

        Public Function Text() As String
            Dim s As String = String.Join("|", DenNo, DenDate.Value.ToString("yyyy/MM/dd"), Nouki.Value.ToString("yyyy/MM/dd"), TokuiCode, TokuiName, ManagerCode, SoukoCode, Note1, Note2)
            For i As Integer = 0 To LineNo.Count - 1
                s &= vbLf & String.Join("|", DetailCategory(i), ItemCode(i), ItemName(i), Unit(i), UnitId(i), Quantity(i), Tanka(i).ToString("0.##"), Kingaku(i).ToString("0.##"), DetailNote(i))
            Next
            Return s
        End Function
    End Class

    Private Function ReadUriage(ByVal no As Integer, ByVal tokui As String, ByVal d As Date) As UriageSlip
        ' The object is created as a UriageSlip, so the cast after GetHbUriageDen fills it
        ' succeeds; the helper returns Nothing when the slip is not found.
        Dim back As ConsignUriage = New UriageSlip()
        Return If(_hb.GetHbUriageDen(no, tokui, d, back), DirectCast(back, UriageSlip), Nothing)
    End Function

    <Fact>
    Public Sub SalesSlipIsReadBackWithTheSameValues()
        Dim slip As New UriageSlip()
        slip.SetHeader(0, #2024-05-10#, 52, "000010", "山田商店", "店頭")
        slip.AddLine("A1", "りんご", 3, 120D)
        slip.AddLine("B2", "みかん", 10, 45.5D)

        ' True posts a new slip; afterwards slip.No holds the number the host gave, which the
        ' read-back uses.
        Assert.True(_hb.HjjUriageToHbDirect(slip, True))

        Assert.NotEqual(0, slip.No)
        Assert.Equal(slip.Text(), ReadUriage(slip.No, "000010", #2024-05-10#).Text())
    End Sub

    <Fact>
    Public Sub OrderSlipIsReadBackWithTheSameValues()
        Dim slip As New JyucyuuSlip()
        slip.Fill(#2024-05-10#, #2024-05-20#)

        ' The result is not asserted; reading the slip back checks the posting instead.
        _hb.HjjJyucyuuToHbDirect(slip, True)

        Dim back As ConsignJyucyuu = New JyucyuuSlip()
        Assert.True(_hb.GetHbJyucyuuDen(slip.No, "000010", #2024-05-10#, back))
        Assert.Equal(slip.Text(), DirectCast(back, JyucyuuSlip).Text())
    End Sub

    <Fact>
    Public Sub EditedSalesSlipReplacesTheOldOne()
        Dim slip As New UriageSlip()
        slip.SetHeader(0, #2024-05-10#, 51, "000010", "山田商店", "初回")
        slip.AddLine("A1", "りんご", 3, 120D)
        slip.AddLine("B2", "みかん", 10, 45D)
        _hb.HjjUriageToHbDirect(slip, True)

        ' The screen sends the shown number with the edited header and the lines that are left.
        Dim edited As New UriageSlip()
        edited.SetHeader(slip.No, #2024-05-11#, 51, "000010", "山田商店", "訂正")
        edited.AddLine("B2", "みかん", 8, 45D)
        ' False sends an edit of the slip with this number. The read of the old date must then
        ' find nothing, and the new date must give the edited header and the single remaining
        ' line.
        _hb.HjjUriageToHbDirect(edited, False)

        Assert.Null(ReadUriage(slip.No, "000010", #2024-05-10#))
        Assert.Equal(edited.Text(), ReadUriage(slip.No, "000010", #2024-05-11#).Text())
    End Sub

    <Fact>
    Public Sub EditOfASlipTheHostDoesNotHoldFailsAndWritesNothing()
        Dim slip As New UriageSlip()
        slip.SetHeader(77, #2024-05-10#, 51, "000010", "山田商店", "")
        slip.AddLine("A1", "りんご", 1, 100D)

        ' Slip 77 was never posted, so the edit throws.
        Assert.ThrowsAny(Of Exception)(Function() _hb.HjjUriageToHbDirect(slip, False))

        ' Reading 77 afterwards finds nothing, showing the failed edit left no slip.
        Assert.Null(ReadUriage(77, "", #2024-05-10#))
    End Sub

    ''' <summary>
    ''' A local slip table with one slip (登録番号 1) and its lines, as the transfer screens select them.
    ''' </summary>
    Private Shared Function LocalSlip(ByVal table As String, ByVal header As Dictionary(Of String, Object), ByVal lineColumns As String(), ByVal ParamArray lines As Object()()) As DataSet
        ' The header column types are taken from the given values. The one header row gets 登録番号 1,
        ' and each line is prefixed with 伝票登録番号 1 and its row number. The line columns are
        ' untyped, and with no lines the Mei table stays empty.
        Dim ds As New DataSet()
        Dim den As DataTable = ds.Tables.Add(table)
        den.Columns.Add("登録番号", GetType(Integer))
        For Each key As String In header.Keys
            den.Columns.Add(key, header(key).GetType())
        Next
        Dim row As DataRow = den.NewRow()
        row("登録番号") = 1
        For Each key As String In header.Keys
            row(key) = header(key)
        Next
        den.Rows.Add(row)
        Dim mei As DataTable = ds.Tables.Add(table & "Mei")
        mei.Columns.Add("伝票登録番号", GetType(Integer))
        mei.Columns.Add("行", GetType(Integer))
        For Each c As String In lineColumns
            mei.Columns.Add(c)
        Next
        For i As Integer = 0 To lines.Length - 1
            mei.Rows.Add(New Object() {1, i + 1}.Concat(lines(i)).ToArray())
        Next
        Return ds
    End Function

    Private Shared Function PurchaseLines() As DataTable
        ' Eleven Object columns in the order the purchase detail readers fill them.
        Dim dt As New DataTable()
        For Each c As String In {"index", "明細区分", "商品コード", "商品名", "名称2", "数量", "単位", "単価", "金額", "備考", "BC"}
            dt.Columns.Add(c, GetType(Object))
        Next
        Return dt
    End Function

    <Fact>
    Public Sub PurchaseOrderIsPostedWithTheHostProductCode()
        Using db As New MsMdb(SettingsMain.Setting().strConnectLink)
            ' This row maps the local code A-1 to the host product code 000001, which the posted
            ' line must carry.
            db.Execute("INSERT INTO MST_SYOHIN (コード, 商品コード) VALUES ('A-1', '000001')")
        End Using
        Dim ds As DataSet = LocalSlip("t_HatcyuuDen",
            New Dictionary(Of String, Object) From {{"伝票番号", 5}, {"伝票日付", #2024-06-01#}, {"納期", #2024-06-15#}, {"担当者コード", "0003"},
                                                     {"仕入先コード", "200"}, {"仕入先名", "北商事"}, {"倉庫", "01"}, {"備考1", "発注"}, {"備考2", ""}},
            {"明細区分", "商品コード", "商品名", "数量", "単位名", "単位ID", "単価", "金額", "備考"},
            {1, "A-1", "りんご", 12, "箱", 1, 300, 3600, "早め"})

        Assert.True(_hb.HtHatcyuuToHb(ds))

        Dim list As Array = Nothing
        Assert.Equal(1, _hb.GetHbHaccyuuDen(#2024-06-01#, #2024-06-01#, list))
        Dim den As HBDENLib.arrayReadData = DirectCast(list.GetValue(1), HBDENLib.arrayReadData)
        Assert.Equal("200", den.pbstrTokShi)
        ' The 納期 of the local slip comes back in pdateSeiDate.
        Assert.Equal(#2024-06-15#, den.pdateSeiDate)
        Dim lines As DataTable = PurchaseLines()
        Assert.Equal(1, _hb.GetHbHaccyuuDenMei(#2024-06-01#, den.plNo, lines))
        ' Decimal and Double values are shown with "0.##", so 300.00 prints as 300. The row reads:
        ' index, kind, mapped code, name, empty 名称2, quantity, unit, price, amount, note and BC
        ' False.
        Assert.Equal("1|1|000001|りんご||12|箱|300|3600|早め|False", String.Join("|", lines.Rows(0).ItemArray.Select(Function(v) If(TypeOf v Is Decimal OrElse TypeOf v Is Double, CDec(v).ToString("0.##"), v.ToString()))))
    End Sub

    <Fact>
    Public Sub PurchaseSlipIsPostedWithItsKind()
        Dim ds As DataSet = LocalSlip("t_ShiireDen",
            New Dictionary(Of String, Object) From {{"伝票番号", 9}, {"伝票区分", 12}, {"伝票日付", #2024-06-02#}, {"担当者コード", "3"},
                                                     {"仕入先コード", "200"}, {"仕入先名", "北商事"}, {"倉庫", "1"}, {"備考1", ""}, {"備考2", ""}},
            {"明細区分", "商品コード", "商品名", "数量", "単位名", "単位ID", "単価", "金額", "備考"},
            {1, "B2", "みかん", 4, "箱", 1, 50, 200, ""}, {9, "", "送料込み", 0, "", 0, 0, 0, ""})

        ' 伝票区分 12 must arrive as plDshu. The second line, of kind 9 with no code, must still be
        ' posted as a line, so two lines come back.
        Assert.True(_hb.HjjShiireToHb(ds))

        Dim list As Array = Nothing
        Assert.Equal(1, _hb.GetHbShiireDenByDate(#2024-06-02#, #2024-06-02#, list))
        Dim den As HBDENLib.arrayReadData = DirectCast(list.GetValue(1), HBDENLib.arrayReadData)
        Assert.Equal(12, den.plDshu)
        Dim lines As DataTable = PurchaseLines()
        Assert.Equal(2, _hb.GetHbShiireDenMei(#2024-06-02#, den.plNo, lines))
        Assert.Equal("送料込み", lines.Rows(1)("商品名"))
    End Sub

    <Fact>
    Public Sub TransferWithoutSlipsReportsNoData()
        Dim ds As DataSet = LocalSlip("t_HatcyuuDen", New Dictionary(Of String, Object) From {{"伝票番号", 5}}, {"明細区分"})
        ' The header table is emptied and only the empty Mei table is left, so the transfer has no
        ' slip to send.
        ds.Tables("t_HatcyuuDen").Rows.Clear()

        Assert.Throws(Of NothingDataException)(Function() _hb.HtHatcyuuToHb(ds))
    End Sub

    <Fact>
    Public Sub ConsignmentSlipBecomesAWarehouseTransfer()
        Dim ds As DataSet = LocalSlip("t_ItakuDen",
            New Dictionary(Of String, Object) From {{"伝票番号", 3}, {"伝票区分", 0}, {"伝票日付", #2024-06-03#}, {"担当者コード", "3"},
                                                     {"委託元コード", "001"}, {"委託先コード", "002"}, {"備考1", "委託"}, {"備考2", ""}},
            {"明細区分", "商品コード", "商品名", "数量", "単価", "備考"},
            {1, "C3", "花瓶", 2, 1500, ""})

        ' 委託元 001 and 委託先 002 become warehouses 1 and 2. The line has no 金額 column, and the amount
        ' read back is 2 × 1500 = 3000.
        Assert.True(_hb.HtItakuToHb(ds))

        Dim souden As HBDENLib.Denpyo = _hb.HbObj.Souden
        souden.ClearJoken()
        ' ClearJoken followed by GetFirst reads the first transfer slip, the only one posted.
        souden.GetFirst()
        Assert.Equal({1, 2, #2024-06-03#}, {souden.lSouko, souden.lNyuSouko, souden.dateDenDate})
        Dim line As HBUJMEILib.Ujmei = souden.Mei.Item(1)
        Assert.Equal({"C3", "2", "1500", "3000"}, {line.strSho, line.dSuu.ToString(), line.cyTank.ToString("0"), line.cyKg.ToString("0")})
    End Sub

    <Fact>
    Public Sub RegisterSalesOfTheDayArePostedAsSlipsAndPayments()
        ' 900 is the register customer for sales whose customer the host does not hold, and
        ' CreateNyukinData 1 makes payment slips as well. The Finally block restores both shared
        ' settings.
        SettingsMain.Setting().SendRegiTokui = "900"
        SettingsMain.Setting().CreateNyukinData = 1
        Try
            PostRegisterDay()
        Finally
            SettingsMain.Setting().SendRegiTokui = ""
            SettingsMain.Setting().CreateNyukinData = 0
        End Try
    End Sub

    Private Sub PostRegisterDay()
        Dim sho As HBSHOLib.Shohin = _hb.HbObj.Sho
        sho.ClearBuffer()
        sho.strCode = "4901"
        sho.strNm1 = "お茶"
        ' 4901 is the one product the host holds, so the second register line, X99, has no host
        ' product.
        sho.AddNew()
        Dim closing As Date = #2024-06-04 21:30:00#
        Dim ds As New DataSet()
        Dim uri As DataTable = ds.Tables.Add("t_RegiUri")
        For Each c As String In {"登録番号", "レジ番号", "売上区分", "伝票番号", "得意先コード", "担当者コード", "総額", "クレジット", "金券", "クーポン券", "振込", "Edy"}
            uri.Columns.Add(c, GetType(Decimal))
        Next
        uri.Columns.Add("システム日付", GetType(Date))
        ' Register sale 1 is dated on the closing day with a total of 1080, 500 of it by card.
        ' Sale 2 is a day later with 300, and sale 3 has customer 7 and a total of 0.
        uri.Rows.Add(1, 1, 0, 101, 0, 0, 1080, 500, 0, 0, 0, 0, closing)
        uri.Rows.Add(2, 1, 0, 102, 0, 0, 300, 0, 0, 0, 0, 0, closing.AddDays(1))
        uri.Rows.Add(3, 1, 0, 103, 7, 0, 0, 0, 0, 0, 0, 0, closing)
        Dim mei As DataTable = ds.Tables.Add("t_RegiUriMei")
        For Each c As String In {"売上伝票登録番号", "行", "数量", "単価", "金額"}
            mei.Columns.Add(c, GetType(Decimal))
        Next
        mei.Columns.Add("商品コード") : mei.Columns.Add("商品名") : mei.Columns.Add("単位")
        mei.Rows.Add(1, 1, 2, 150, 300, "4901", "お茶", "本")
        mei.Rows.Add(1, 2, 1, 780, 780, "X99", "", "")

        ' The closing time is passed as both bounds of the period.
        Assert.True(_hb.RegiUriToHb(ds, closing, closing))
        Assert.True(_hb.RegiNyukinToHb(ds, closing, closing))

        Dim slip As UriageSlip = ReadUriage(1, "900", closing.Date)
        ' With payment slips the sale is on credit (51), settled by the payment.
        Assert.Equal(51, slip.Kind)
        ' A product the host does not hold goes as a line without code (諸口), named レジ売上 when the
        ' register gives no name.
        Assert.Equal({"4901:お茶", ":レジ売上"}, slip.Items())
        ' A customer the host does not hold is sold to the register customer.
        Assert.NotNull(ReadUriage(2, "900", closing.Date))
        ' Slip 3 looked up with an empty customer on the following day must not exist.
        Assert.Null(ReadUriage(3, "", closing.Date.AddDays(1)))
        Dim payments As New DataTable()
        For i As Integer = 1 To 11
            payments.Columns.Add("c" & i, GetType(Object))
        Next
        ' One payment line is found for customer 900 on the closing day; column 8 holds 1080, the
        ' full total of sale 1 rather than its card part.
        Assert.Equal(1, _hb.GetHbNyukinDenMeiEx("900", closing.Date, closing.Date, payments))
        Assert.Equal(1080D, Convert.ToDecimal(payments.Rows(0)(8)))
    End Sub

End Class
