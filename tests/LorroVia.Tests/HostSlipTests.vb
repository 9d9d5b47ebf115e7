Imports System.Reflection
Imports Common
Imports DatabaseAccess
Imports HbHost
Imports LorroVia

''' <summary>
''' The slip screens' and ledgers' work with the host: the slip history, the date search
''' and deletion of slips, a new product registered from the slip screen, the receivable detail and
''' the payables ledger, with the host's stand-in installed in a new folder and empty local databases.
''' </summary>
Public Class HostSlipTests
    Implements IDisposable

    ' HbOdds takes the first open form as the owner of its progress windows.
    Private ReadOnly _form As New Form
    Private ReadOnly _hb As HbOdds

    Public Sub New()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "LorroViaTests", Guid.NewGuid().ToString())
        Dim dataPath As String = HostSetup.Install(Path.Combine(folder, "host"), "admin", "secret")
        SettingsMain.Setting().SettingsFolder = folder & Path.DirectorySeparatorChar
        SettingsHb.Load()
        HbMstLastDate.Save()
        SettingsMain.Setting().DBFolder = JetTests.MakeDatabases()
        CommonUtil.SetConnectionString()
        SettingsMain.Setting().GetDenRirekiGetCnt = 100
        SettingsHb.Setting().DataPath = dataPath
        SettingsHb.Setting().HbSyohinDigit = 6
        SettingsHbUser.Setting().HbLoginUser = "admin"
        SettingsHbUser.Setting().HbLoginDecryptPassword = "secret"
        CommonValue.HbLoginUserNameTmp = "admin"
        CommonValue.HbLoginUserPasswordTmp = "secret"
        _form.Show()
        _hb = New HbOdds()
        _hb.Connect(False)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _hb.Dispose()
        _form.Dispose()
    End Sub

    ''' <summary>A sales slip of one line as the sales slip screen sends it.</summary>
    Private Class UriageSlip
        Inherits ConsignUriage

        Public Sub New(ByVal d As Date, ByVal tokui As String, ByVal amount As Decimal, Optional ByVal lines As Integer = 1)
            DenNo = 0 : DenDate = d : DenCategory = 51 : TokuiCode = tokui
            For i As Integer = 1 To lines
                SlipDetailNo.Add(i) : LineNo.Add(i) : DetailCategory.Add(1) : ItemCode.Add("000501") : ItemName.Add("みかん")
                Unit.Add("個") : UnitId.Add(1) : Quantity.Add(1) : Tanka.Add(amount) : Kingaku.Add(amount) : DetailNote.Add("")
            Next
        End Sub

        Public ReadOnly Property No As Integer
            Get
                Return DenNo
            End Get
        End Property

        Public ReadOnly Property Names As String()
            Get
                Return ItemName.ToArray()
            End Get
        End Property
    End Class

    ''' <summary>An order slip of one line as the order slip screen sends it.</summary>
    Private Class JyucyuuSlip
        Inherits ConsignJyucyuu

        Public Sub New(ByVal d As Date, ByVal tokui As String)
            DenNo = 0 : DenDate = d : Nouki = d.AddDays(7) : TokuiCode = tokui
            SlipDetailNo.Add(1) : LineNo.Add(1) : DetailCategory.Add(1) : ItemCode.Add("000502") : ItemName.Add("ぶどう")
            Unit.Add("個") : UnitId.Add(1) : Quantity.Add(2) : Tanka.Add(450D) : Kingaku.Add(900D) : DetailNote.Add("")
        End Sub

        Public ReadOnly Property No As Integer
            Get
                Return DenNo
            End Get
        End Property
    End Class

    Private Function AddUriage(ByVal d As Date, ByVal tokui As String, Optional ByVal amount As Decimal = 100D) As Integer
        Dim slip As New UriageSlip(d, tokui, amount)
        _hb.HjjUriageToHbDirect(slip, True)
        Return slip.No
    End Function

    Private Shared Function History() As DataTable
        ' The columns that the slip screens give the history.
        Dim buf As New DataTable
        buf.Columns.Add("index", GetType(Integer))
        buf.Columns.Add("伝票番号", GetType(Integer))
        buf.Columns.Add("伝票日付", GetType(Date))
        buf.Columns.Add("得意先コード", GetType(String))
        Return buf
    End Function

    ''' <summary>The history steps from the customer's oldest slip to the newest.</summary>
    <Fact>
    Public Sub SalesHistoryListsTheCustomersSlipsOldestFirst()
        Dim first As Integer = AddUriage(#12/1/2026#, "000901")
        AddUriage(#12/2/2026#, "000902")
        Dim last As Integer = AddUriage(#12/3/2026#, "000901")

        Dim buf As DataTable = History()
        Assert.Equal(2, _hb.GetHbUriageDennoALL("000901", buf))

        Assert.Equal({first, last}, buf.Rows.Cast(Of DataRow)().Select(Function(r) CInt(r("伝票番号"))).ToArray())
        Assert.Equal(#12/3/2026#, buf.Rows(1)("伝票日付"))
    End Sub

    ''' <summary>The history keeps as many of the newest slips as the setting allows.</summary>
    <Fact>
    Public Sub SalesHistoryKeepsTheNewestSlipsUpToTheSetting()
        Dim numbers As Integer() = Enumerable.Range(1, 4).Select(Function(i) AddUriage(#12/1/2026#.AddDays(i), "000901")).ToArray()
        SettingsMain.Setting().GetDenRirekiGetCnt = 2

        Dim buf As DataTable = History()
        _hb.GetHbUriageDennoALL("000901", buf)

        Assert.Equal({numbers(2), numbers(3)}, buf.Rows.Cast(Of DataRow)().Select(Function(r) CInt(r("伝票番号"))).ToArray())
    End Sub

    ''' <summary>Deleting removes the slip of that customer, date and number only.</summary>
    <Fact>
    Public Sub DeletedSalesSlipIsGoneAndTheOthersStay()
        Dim gone As Integer = AddUriage(#12/14/2026#, "000901")
        Dim kept As Integer = AddUriage(#12/14/2026#, "000901")

        Assert.True(_hb.DeleteHbUriDenEx("000901", #12/14/2026#, gone))

        Assert.False(_hb.GetHbUriageDen(gone, "000901", #12/14/2026#, New ConsignUriage()))
        Assert.True(_hb.GetHbUriageDen(kept, "000901", #12/14/2026#, New ConsignUriage()))
    End Sub

    ''' <summary>The date search finds the order slip, and once deleted it does not.</summary>
    <Fact>
    Public Sub OrderSlipIsFoundByDateUntilDeleted()
        Dim slip As New JyucyuuSlip(#12/14/2026#, "000902")
        _hb.HjjJyucyuuToHbDirect(slip, True)
        _hb.HjjJyucyuuToHbDirect(New JyucyuuSlip(#11/30/2026#, "000902"), True)

        Dim list As Array = Nothing
        Assert.Equal(1, _hb.GetHbJyucyuuDenByDate(#12/1/2026#, #12/31/2026#, list))
        Assert.Equal(slip.No, DirectCast(list.GetValue(1), HBDENLib.arrayReadData).plNo)

        Assert.True(_hb.DeleteHbJyuDenEx("000902", #12/14/2026#, slip.No))
        Assert.Equal(0, _hb.GetHbJyucyuuDenByDate(#12/1/2026#, #12/31/2026#, list))
    End Sub

    Private Shared Function Member(Of T)(ByVal form As Form, ByVal name As String) As T
        Return DirectCast(form.GetType().GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(form, Nothing), T)
    End Function

    Private Shared Function Run(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, args)
    End Function

    ''' <summary>The sales slip screen's detail table.</summary>
    Private Shared Function Detail(ByVal screen As frmInputUriage) As DataTable
        Return DirectCast(GetType(frmInputUriage).GetField("dt", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(screen), DataTable)
    End Function

    Private Shared Function Lines(ByVal screen As frmInputUriage) As DataRow()
        Return Detail(screen).Rows.Cast(Of DataRow)().Where(Function(r) Not IsDBNull(r("明細区分"))).ToArray()
    End Function

    ''' <summary>A slip picked with F4 shows its own line only, none left from the longer slip shown before.</summary>
    <Fact>
    Public Sub SalesSlipPickedInTheSearchShowsOnlyItsOwnLines()
        Dim long_ As New UriageSlip(#12/14/2026#, "000901", 100D, 3)
        _hb.HjjUriageToHbDirect(long_, True)
        Dim short_ As Integer = AddUriage(#12/14/2026#, "000901")
        Using screen As New frmInputUriage(False, "000901", 0), t As New Windows.Forms.Timer With {.Interval = 100}
            screen.Show()
            Run(screen, "ReadAppDjn", New frmInputUriage.DEN_INFO With {.denNo = long_.No, .denDate = #12/14/2026#, .tCode = "000901"})
            Assert.Equal(3, Lines(screen).Length)
            AddHandler t.Tick, Sub()
                                   Dim dlg As frmSelectDaijinUriage = Application.OpenForms.OfType(Of frmSelectDaijinUriage)().FirstOrDefault(Function(f) f.Visible)
                                   If dlg Is Nothing Then Return
                                   t.Stop()
                                   dlg.p_SelectDate = #12/14/2026# : dlg.p_SelectCode = short_ : dlg.p_SelectTokui = "000901"
                                   GetType(frmSelectDaijinUriage).GetField("_IsSelect", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(dlg, True)
                                   dlg.Close()
                               End Sub
            t.Start()
            Run(screen, "FindDenDjn")
            Assert.Equal(1, Lines(screen).Length)
        End Using
    End Sub

    ''' <summary>A memo line (kind 9, no product, so no unit id) is sent with the slip.</summary>
    <Fact>
    Public Sub SalesSlipWithAMemoLineIsSent()
        Using screen As New frmInputUriage(False, "000901", 0)
            screen.Show()
            Member(Of Control)(screen, "mtxtDenDate").Text = "20261214"
            Member(Of Control)(screen, "TxtTokuiCode").Text = "000901"
            Dim dt As DataTable = Detail(screen)
            For Each pair As Object() In {New Object() {"明細区分", 1, 9}, New Object() {"商品コード", "000501", ""}, New Object() {"商品名", "みかん", "12月分"},
                                           New Object() {"数量", 1, DBNull.Value}, New Object() {"単価", 100D, DBNull.Value}, New Object() {"金額", 100D, DBNull.Value}, New Object() {"単位ID", 1, DBNull.Value}}
                dt.Rows(0)(CStr(pair(0))) = pair(1)
                dt.Rows(1)(CStr(pair(0))) = pair(2)
            Next
            Assert.True(CBool(Run(screen, "PutAppDjn", 0)))
        End Using
        Dim buf As DataTable = History()
        _hb.GetHbUriageDennoALL("000901", buf)
        Dim back As New UriageSlip(#12/14/2026#, "000901", 0D, 0)
        Assert.True(_hb.GetHbUriageDen(CInt(buf.Rows(0)("伝票番号")), "000901", #12/14/2026#, back))
        Assert.Equal({"みかん", "12月分"}, back.Names)
    End Sub

    Private Function HostProduct(ByVal code As String) As HBSHOLib.Shohin
        Dim sho As HBSHOLib.Shohin = _hb.HbObj.Sho
        sho.ClearJoken()
        sho.GetByCode(code)
        Return sho
    End Function

    ''' <summary>
    ''' The product screen proposes the next free code at the host's width and registers
    ''' the product in the host (tax class as chosen) and in the local product master.
    ''' </summary>
    <Fact>
    Public Sub NewProductIsRegisteredInTheHostAndLocally()
        Using frm As New FrmAddShohin
            frm.Show()
            Assert.Equal("000001", Member(Of TextBox)(frm, "TxtCode").Text)
            Member(Of TextBox)(frm, "TxtName").Text = "レモン"
            Member(Of TextBox)(frm, "TxtTeika").Text = "300"
            Member(Of ComboBox)(frm, "CmbZei").SelectedIndex = 2

            Member(Of Button)(frm, "BtnAdd").PerformClick()

            Assert.Equal("000002", Member(Of TextBox)(frm, "TxtCode").Text)
        End Using
        Dim sho As HBSHOLib.Shohin = HostProduct("000001")
        Assert.Equal("レモン", sho.strNm1)
        Assert.Equal(300D, sho.cyBaraTank)
        Assert.Equal(2, sho.lZeiKbn)
        Using db As New MsMdb(SettingsMain.Setting().strConnectLink)
            Assert.Equal("レモン", db.ExecuteScalar("SELECT 名称1 FROM MST_SYOHIN WHERE 商品コード='000001'"))
        End Using
    End Sub

    ''' <summary>A code that is not a number is refused, and nothing is registered.</summary>
    <Fact>
    Public Sub ProductWithoutANumericCodeIsRefused()
        Using frm As New FrmAddShohin
            frm.Show()
            Member(Of TextBox)(frm, "TxtCode").Text = "A01"
            Member(Of TextBox)(frm, "TxtName").Text = "レモン"

            Member(Of Button)(frm, "BtnAdd").PerformClick()

            Assert.Equal("商品コードが正しく入力されていません", Member(Of ToolStripStatusLabel)(frm, "StatusLabel").Text)
        End Using
        Assert.False(_hb.ExistShohinData("A01"))
    End Sub

    Private Shared Function ProductRow(ByVal code As String, ByVal name As String) As DataTable
        Dim dt As New DataTable
        For Each column As String In {"商品コード", "商品名", "型番", "フリガナ", "部門コード", "標準単価", "売価1", "原価", "税区分"}
            dt.Columns.Add(column)
        Next
        dt.Rows.Add(code, name, "", "", 0, 100D, 120D, 80D, 0)
        Return dt
    End Function

    ''' <summary>
    ''' A code the host holds is rewritten; a new code is added, even when it matches another
    ''' product's internal number.
    ''' </summary>
    <Fact>
    Public Sub RegisteringAProductRewritesItsCodeOnlyAndAddsANewOne()
        Assert.True(_hb.RegistMasterSyohin(ProductRow("000501", "みかん")))
        Assert.True(_hb.RegistMasterSyohin(ProductRow("000502", "ぶどう")))

        Assert.True(_hb.RegistMasterSyohin(ProductRow("000501", "早生みかん")))
        Assert.True(_hb.RegistMasterSyohin(ProductRow("2", "レモン")))

        Assert.Equal("早生みかん", HostProduct("000501").strNm1)
        Assert.Equal("ぶどう", HostProduct("000502").strNm1)
        Assert.Equal("レモン", HostProduct("2").strNm1)
    End Sub

    ''' <summary>The receivable detail lists each payment with the sum of its kinds.</summary>
    <Fact>
    Public Sub ReceivableDetailListsThePaymentsOfTheMonth()
        Dim payment As HBNHDENLib.Nhden = _hb.HbObj.Nyuden
        payment.ClearBuffer()
        payment.dateDenDate = #12/5/2026#
        payment.strTokShi = "000901"
        payment.cyGenkinKg = 3000D
        payment.cyFurikomiKg = 2000D
        payment.strTek = "12月分"
        payment.AddNew()

        Dim buf As New DataTable
        For i As Integer = 1 To 11
            buf.Columns.Add()
        Next
        Assert.Equal(1, _hb.GetHbNyukinDenMeiEx("000901", #12/1/2026#, #12/31/2026#, buf))

        Assert.Equal({"入", "5000", "12月分"}, {buf.Rows(0)(2), buf.Rows(0)(8), buf.Rows(0)(10)})
    End Sub

    ''' <summary>The payable of a supplier for the month, from its purchase slips.</summary>
    <Fact>
    Public Sub PayableIsWorkedOutFromThePurchaseSlips()
        Dim slip As HBDENLib.Denpyo = _hb.HbObj.Shiden
        For Each pair As KeyValuePair(Of Date, Decimal) In {New KeyValuePair(Of Date, Decimal)(#11/20/2026#, 700D), New KeyValuePair(Of Date, Decimal)(#12/10/2026#, 400D)}
            slip.ClearBuffer()
            slip.dateDenDate = pair.Key
            slip.lDshu = 11
            slip.strTokShi = "000801"
            Dim line As HBSHMEILib.IShmei = DirectCast(slip.Mei, HBSHMEILib.IShmeiS).Item(1)
            line.lMshu = 1
            line.cyKg = pair.Value
            slip.AddNew()
        Next

        Dim totals As HBSHIHARLib.arrayReadData
        Assert.True(_hb.GetHbKaikake("000801", #12/1/2026#, #12/31/2026#, totals))

        Assert.Equal({700D, 400D, 1100D}, {totals.cyZenzan, totals.cyUriage, totals.cyKonkaiZan})
    End Sub

    ''' <summary>The receivables ledger totals the customers up to the upper code when the lower is empty.</summary>
    <Fact>
    Public Sub ReceivablesLedgerTotalsUpToTheUpperCodeAlone()
        Using db As New MsMdb(SettingsMain.Setting().strConnectLink)
            Assert.True(db.Execute("INSERT INTO MST_TOKUI(コード,得意先コード,名称1) VALUES('000901','000901','山田商店')") >= 0, db.MyError)
        End Using
        AddUriage(Today, "000901")
        ' A failed run ends in a message box: closed here, so the test fails rather than waits.
        Dim closer As New Timer With {.Interval = 200, .Enabled = True}
        AddHandler closer.Tick, Sub() Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList().ForEach(Sub(f) f.Close())
        Using ledger As FormUriMotocyou = FormUriMotocyou.GetInstance(False, "")
            ledger.Show()
            ledger.Controls.Find("TxtCode1", True)(0).Text = ""
            ledger.Controls.Find("TxtCode2", True)(0).Text = "000901"

            DirectCast(ledger.Controls.Find("ButtonF10", True)(0), Button).PerformClick()

            closer.Dispose()
            Dim grid As DataGridView = DirectCast(ledger.Controls.Find("GridMoto", True)(0), DataGridView)
            Assert.Equal({"000901"}, grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) Convert.ToString(r.Cells(0).Value)))
        End Using
    End Sub

End Class
