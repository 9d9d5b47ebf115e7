Imports System.Globalization
Imports System.Reflection
Imports System.Threading
Imports Common
Imports DatabaseAccess
Imports LorroVia

''' <summary>
''' The local purchase-order, purchase and consignment slips, their barcode labels and label sheets,
''' and the shelf numbers, over the empty databases of 004_LorroVia/src/EmptyData.
''' </summary>
Public Class LocalSlipTests
    Implements IDisposable

    ''' <summary>
    ''' Per-test database folder from JetTests.MakeDatabases. The settings point at it, and Dispose
    ''' deletes it, so each test instance works on its own empty databases.
    ''' </summary>
    Private ReadOnly folder As String
    ''' <summary>
    ''' Read by the field initializer before the constructor body switches the thread to ja-JP, so
    ''' it holds the runner's culture for Dispose to restore.
    ''' </summary>
    Private ReadOnly savedCulture As CultureInfo = Thread.CurrentThread.CurrentCulture

    Public Sub New()
        ' A fixed Japanese culture makes culture-dependent output independent of the machine.
        ' Examples are the {0:C} price the label sheet test looks for and the yyyy/MM/dd
        ' separators in the consignment date literal.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("ja-JP")
        folder = JetTests.MakeDatabases()
        ' DBFolder is assigned before SetConnectionString is called, and Exec and Table then open
        ' connections with the resulting strConnectLink.
        SettingsMain.Setting().DBFolder = folder
        CommonUtil.SetConnectionString()
        ' Products 2001 and 2002 are shared by several tests. Their 名称2 and 13-digit 名称3 values
        ' reappear as the 型番 and JAN columns of the label test, and 標準単価 1000 is the price printed
        ' on the 2001 label.
        Exec("INSERT INTO MST_SYOHIN(コード, 商品コード, 名称1, 名称2, 名称3, 標準単価, 売価1) VALUES('2001', '2001', '白い茶碗', 'KT-10', '4900000000011', 1000, 1500)")
        Exec("INSERT INTO MST_SYOHIN(コード, 商品コード, 名称1, 名称2, 名称3, 標準単価, 売価1) VALUES('2002', '2002', '黒い湯呑', 'KT-20', '4900000000028', 800, 1200)")
    End Sub

    ''' <summary>
    ''' Puts the culture back first, so it is restored even if deleting the folder fails.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Thread.CurrentThread.CurrentCulture = savedCulture
        ' Errors from the recursive delete are swallowed, so cleanup cannot turn a finished test
        ' into a failure.
        Try
            Directory.Delete(folder, True)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Runs one statement on its own connection. Execute returning a negative count fails the test
    ''' with the connection's MyError text as the message.
    ''' </summary>
    Private Shared Sub Exec(ByVal sql As String)
        Using db As New MsMdb(SettingsMain.Setting().strConnectLink)
            Assert.True(db.Execute(sql) >= 0, db.MyError)
        End Using
    End Sub

    ''' <summary>
    ''' Reads a query into a DataTable over a new connection. The connection is disposed on return,
    ''' but the returned table stays usable.
    ''' </summary>
    Private Shared Function Table(ByVal sql As String) As DataTable
        Using db As New MsMdb(SettingsMain.Setting().strConnectLink)
            Return db.GetDataTable(sql, "")
        End Using
    End Function

    ''' <summary>Sets the slip classes' header values (Protected Friend) by name.</summary>
    Private Shared Sub SetValues(ByVal target As Object, ByVal ParamArray pairs() As Object)
        ' pairs alternates name and value, so it must have an even length: with an odd count,
        ' pairs(i + 1) runs past the end on the last step. A name with no matching property makes
        ' GetProperty return Nothing and the SetValue call throw.
        For i As Integer = 0 To pairs.Length - 1 Step 2
            ' Reflection does not convert the value, so each value must already be assignable to
            ' the property's type. That is why callers pass CType(..., DateTime?), 600D and
            ' CType(1, Integer?) rather than bare literals.
            target.GetType().GetProperty(CStr(pairs(i)), BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).SetValue(target, pairs(i + 1))
        Next
    End Sub

    ''' <summary>Adds one value to each of the slip classes' line lists, named in pairs.</summary>
    Private Shared Sub AddLine(ByVal target As Object, ByVal ParamArray pairs() As Object)
        ' Each named property must hold an IList, and each gets one value appended. A call that
        ' names every line list therefore adds exactly one slip line and keeps the lists the same
        ' length.
        For i As Integer = 0 To pairs.Length - 1 Step 2
            ' GetValue returns the list object itself, so the Add below changes the slip's own
            ' list.
            Dim list As IList = DirectCast(target.GetType().GetProperty(CStr(pairs(i)), BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(target), IList)
            list.Add(pairs(i + 1))
        Next
    End Sub

    ''' <summary>
    ''' Tries a property first and falls back to a field, so it reaches both slip values and form
    ''' controls. If neither exists, GetField returns Nothing and the call throws.
    ''' </summary>
    Private Shared Function Member(ByVal target As Object, ByVal name As String) As Object
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
        Dim p As PropertyInfo = target.GetType().GetProperty(name, flags)
        If p IsNot Nothing Then Return p.GetValue(target)
        Return target.GetType().GetField(name, flags).GetValue(target)
    End Function

    ''' <summary>
    ''' GetMethod by name alone throws AmbiguousMatchException for an overloaded name, so this only
    ''' suits methods with a single overload. Arguments are matched by position, and a Sub returns
    ''' Nothing.
    ''' </summary>
    Private Shared Function Invoke(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(target, args)
    End Function

    ''' <summary>
    ''' Saves one purchase-order slip, number 7, with one line of item 2001: quantity 3 at 600, with
    ''' Kingaku given as 1800 rather than computed. It returns the slip's AppNo, which later queries
    ''' use as 伝票登録番号 to find its lines.
    ''' </summary>
    Private Shared Function AddPurchaseOrder() As Integer
        Using slip As New ConsignHatcyuu
            SetValues(slip, "DenNo", 7, "DenDate", CType(#12/14/2026#, DateTime?), "ManagerCode", "1", "ShiireCode", "1001",
                      "ShiireName", "青山陶器", "SoukoCode", "1", "Nouki", CType(#12/20/2026#, DateTime?), "Note1", "至急", "Note2", "")
            AddLine(slip, "LineNo", 1, "DetailCategory", CType(1, Integer?), "ItemCode", "2001", "ItemName", "白い茶碗", "Quantity", 3,
                    "Tanka", 600D, "Unit", "", "UnitId", 0, "Kingaku", 1800D, "DetailNote", "")
            ' AppNo is read only after Add has returned True, so the number the tests query by
            ' belongs to the saved slip.
            Assert.True(slip.Add())
            Return CInt(Member(slip, "AppNo"))
        End Using
    End Function

    ''' <summary>
    ''' Saves purchase slip 4, category 11, with three lines. Only the two lines that carry a
    ''' product are expected to be stored.
    ''' </summary>
    Private Shared Sub AddPurchase()
        Using slip As New ConsignShiire
            ' Note1 contains an apostrophe. PurchaseSlipIsStoredWithItsLines reads it back
            ' unchanged, so a quote in text must survive the save.
            SetValues(slip, "DenNo", 4, "DenCategory", 11, "DenDate", CType(#12/14/2026#, DateTime?), "ManagerCode", "1",
                      "ShiireCode", "1002", "ShiireName", "緑川窯", "SoukoCode", "1", "Note1", "O'Brien", "Note2", "")
            ' Each array is {line number, item code, quantity, unit price}. The middle line has an
            ' empty code and zero quantity, which leaves 2001 (4 x 600) and 2002 (1 x 400) as the
            ' expected stored lines.
            For Each line As Object() In {New Object() {1, "2001", 4, 600D}, New Object() {2, "", 0, 0D}, New Object() {3, "2002", 1, 400D}}
                AddLine(slip, "LineNo", line(0), "DetailCategory", CType(1, Integer?), "ItemCode", line(1), "ItemName", "", "Quantity", line(2),
                        "Tanka", line(3), "Unit", "", "UnitId", 0, "Kingaku", CInt(line(2)) * CDec(line(3)), "DetailNote", "")
            Next
            Assert.True(slip.Add())
        End Using
    End Sub

    ''' <summary>
    ''' Saves consignment slip 1 with ConsignCode "2", Note2 "A1" and one line of item 2001
    ''' (quantity 1 at 1000). ConsignmentSlipIsStoredAndReadBack checks these values when reading it
    ''' back.
    ''' </summary>
    Private Shared Sub AddConsignment()
        Using slip As New ConsignSlip
            SetValues(slip, "SlipNo", 1, "SlipDate", CType(#12/14/2026#, Date?), "ManagerCode", "1", "OrderCode", "1", "ConsignCode", "2",
                      "Note1", "CONSIGN-7", "Note2", "A1")
            AddLine(slip, "LineNo", 1, "DetailCategory", CType(1, Integer?), "ItemCode", "2001", "ItemName", "白い茶碗", "KoubouName", "KT-10",
                    "Length", "", "Breadth", "", "Quantity", 1, "Tanka", 1000D, "DetailNote", "")
            Assert.True(slip.Add())
        End Using
    End Sub

    ''' <summary>
    ''' Runs a slip screen's F2 一括転送 against a new host install, answering its questions with
    ''' Yes/OK, and returns the host's slip lines (code x quantity) read back through SQL.
    ''' </summary>
    Private Shared Function TransferAll(ByVal screen As Form) As List(Of String)
        ' Each call installs a new host store under a fresh GUID folder, so transfers from
        ' different tests never share data. The returned path also names the SQL database that is
        ' queried at the end.
        Dim dataPath As String = HbHost.HostSetup.Install(Path.Combine(Path.GetTempPath(), "LorroViaTests", Guid.NewGuid().ToString()), "admin", "secret")
        ' The transfer is given the host path and the same user name and password the install was
        ' made with.
        SettingsHb.Setting().DataPath = dataPath
        CommonValue.HbLoginUserNameTmp = "admin"
        CommonValue.HbLoginUserPasswordTmp = "secret"
        ' The timer ticks on the UI thread even while HtDataAllTransfer shows modal message boxes.
        ' Each tick clicks the first Yes or OK button found among each open form's top-level
        ' controls, so every question is answered without a person.
        Using t As New Windows.Forms.Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   ' ToList copies Application.OpenForms, because a click can
                                   ' close a form and change the collection while it is being
                                   ' walked.
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       For Each b As Button In f.Controls.OfType(Of Button)()
                                           If b.Text = "Yes" OrElse b.Text = "OK" Then b.PerformClick() : Exit For
                                       Next
                                   Next
                               End Sub
            t.Start()
            ' The screen is shown before the transfer method is called directly, so its controls
            ' have been created.
            screen.Show()
            Invoke(screen, "HtDataAllTransfer")
            t.Stop()
        End Using
        ' The caller passes a new screen, and it is disposed here rather than in a Using block, so
        ' calls can construct it inline.
        screen.Dispose()
        ' The server and catalog are derived from dataPath. A path ending in \Data\K1.D2 gives
        ' Data Source \Data and catalog HBK1_D2: "HB" plus the file name, an underscore, and the
        ' extension without its dot.
        Using db As New MsSql("Data Source=" & Path.GetDirectoryName(dataPath) & ";Initial Catalog=HB" & Path.GetFileNameWithoutExtension(dataPath) & "_" &
                              Path.GetExtension(dataPath).Replace(".", "") & ";User Id=admin;password=secret;")
            ' Dividing SUU by 10000 gives back the entered quantity, and "0.####" drops trailing
            ' zeros, so 3.0000 becomes "2001x3". Ordering by DEN then GYO yields slips in order,
            ' each with its lines in order.
            Return db.GetDataTable("SELECT RTRIM(SHO) AS SHO, SUU/10000 AS SUU FROM DENMEI ORDER BY DEN, GYO", "").Rows.Cast(Of DataRow)().
                Select(Function(r) CStr(r(0)) & "x" & Convert.ToDecimal(r(1)).ToString("0.####")).ToList()
        End Using
    End Function

    <Fact>
    Public Sub PurchaseOrderIsStoredAndDeletedIntoTheDelTables()
        Dim appNo As Integer = AddPurchaseOrder()
        ' The lines are looked up by the registration number AddPurchaseOrder returned, not by the
        ' slip number 7.
        Dim mei As DataTable = Table("SELECT 商品コード, 数量, 金額 FROM t_HatcyuuDenMei WHERE 伝票登録番号=" & appNo)
        Assert.Equal("2001", mei.Rows.Cast(Of DataRow).Single()("商品コード"))
        Assert.Equal(1800D, Convert.ToDecimal(mei.Rows(0)("金額")))
        ' The date set as Nouki is expected back in the header's 納期 column.
        Assert.Equal(#12/20/2026#, CDate(Table("SELECT 納期 FROM t_HatcyuuDen").Rows(0)(0)))

        ' InputManagerCode is set before Delete, so the deleting manager can be checked; 3 is
        ' expected back as the text "3".
        SettingsMain.Setting().InputManagerCode = 3
        Using slip As New ConsignHatcyuu
            Assert.True(slip.Delete(appNo))
        End Using
        ' Both the header and its lines must leave the live tables.
        Assert.Equal(0, Table("SELECT * FROM t_HatcyuuDen").Rows.Count)
        Assert.Equal(0, Table("SELECT * FROM t_HatcyuuDenMei").Rows.Count)
        ' Exactly one header row is expected in the Del table, with the original slip number, the
        ' deleter and a deletion date; its single line is expected in the line Del table.
        Dim del As DataRow = Table("SELECT 伝票番号, 削除日, 削除担当者コード FROM t_HatcyuuDenDel").Rows.Cast(Of DataRow).Single()
        Assert.Equal(7, Convert.ToInt32(del("伝票番号")))
        Assert.Equal("3", Convert.ToString(del("削除担当者コード")))
        Assert.False(IsDBNull(del("削除日")))
        Assert.Equal("2001", Table("SELECT 商品コード FROM t_HatcyuuDenMeiDel").Rows.Cast(Of DataRow).Single()(0))
    End Sub

    <Fact>
    Public Sub FunctionKeyInAnEditedGridCellReachesTheScreen()
        AddPurchaseOrder()
        Using screen As New frmInputHatcyuu("", 0)
            screen.Show()
            Dim grid As DataGridViewEx = DirectCast(Member(screen, "gridMeisai"), DataGridViewEx)
            ' Enabled by hand before the edit starts, since the cell must be in edit mode for the
            ' key to go to the editing control.
            grid.Enabled = True
            grid.CurrentCell = grid(grid.Columns("clmCode").Index, 0)
            grid.BeginEdit(True)
            Assert.True(grid.IsCurrentCellInEditMode)
            ' F5 (first slip) as the editing text box gets it from the message loop.
            Invoke(grid.EditingControl, "ProcessKeyMessage", Message.Create(grid.EditingControl.Handle, &H100, New IntPtr(Keys.F5), IntPtr.Zero))
            ' The only saved slip is number 7, shown zero-padded to ten digits.
            Assert.Equal("0000000007", DirectCast(Member(screen, "txtDenNum"), Control).Text)
        End Using
    End Sub

    ''' <summary>
    ''' A purchase-order slip reloaded with F3 while line 1's 種 cell is being edited shows its kind, and
    ''' its line ticked in BC発行 goes to the label dialog (F1).
    ''' </summary>
    <Fact>
    Public Sub ReloadedPurchaseOrderShowsItsKindAndGivesItsTickedLineToTheLabels()
        AddPurchaseOrder()
        ' Stays Nothing if the label dialog never opens, in which case the Single call below
        ' throws and fails the test.
        Dim labels As DataTable = Nothing
        Using t As New Windows.Forms.Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f As frmbarcodeprt In Application.OpenForms.OfType(Of frmbarcodeprt)().ToList()
                                       ' Copy is taken before Close, so the captured rows outlive
                                       ' the dialog.
                                       labels = f.prtdata.Copy()
                                       f.Close()
                                   Next
                               End Sub
            t.Start()
            Using screen As New frmInputHatcyuu("", 0)
                screen.Show()
                Dim grid As DataGridViewEx = DirectCast(Member(screen, "gridMeisai"), DataGridViewEx)
                ' The screen opens with a grid cell already in edit mode; F3 must cope with that
                ' state.
                Assert.True(grid.IsCurrentCellInEditMode)
                DirectCast(Member(screen, "ButtonF3"), Button).PerformClick()
                DirectCast(Member(screen, "txtDenNum"), Control).Text = "7"
                ' Moving focus to the grid takes it off txtDenNum before the line is checked.
                grid.Focus()
                ' EditedFormattedValue gives what the cell displays even while it is being edited.
                ' "1" is the DetailCategory saved by AddPurchaseOrder.
                Assert.Equal("1", grid(grid.Columns("clmMeiKbn").Index, 0).EditedFormattedValue)
                ' a click on line 1's BC発行 box, then on the F1 button
                Dim box As Drawing.Rectangle = grid.GetCellDisplayRectangle(grid.Columns("clmBcPrt").Index, 0, False)
                For Each name As String In {"OnMouseDown", "OnMouseUp", "OnMouseClick"}
                    ' Down, up and click are raised at the cell's centre, in the order a real
                    ' click produces. The \ operator keeps the coordinates whole numbers.
                    Invoke(grid, name, New MouseEventArgs(MouseButtons.Left, 1, box.X + box.Width \ 2, box.Y + box.Height \ 2, 0))
                Next
                Dim f1 As Button = DirectCast(Member(screen, "ButtonF1"), Button)
                ' Focus moves off the grid before the click, as it would when a user clicks the
                ' button.
                f1.Focus()
                f1.PerformClick()
            End Using
            t.Stop()
        End Using
        Dim label As DataRow = labels.Rows.Cast(Of DataRow).Single()
        Assert.Equal("2001", label("商品コード"))
        ' The label count equals the line's ordered quantity of 3.
        Assert.Equal(3, label("枚数"))
    End Sub

    <Fact>
    Public Sub SalesListIsNarrowedByTheConditionOfItsSearchDialog()
        ' Code 0000000002002 is given in the padded form that the sales lines and the search
        ' condition use.
        Exec("INSERT INTO MST_SYOHIN(コード, 商品コード, 名称1) VALUES('0000000002002', '0000000002002', '黒い湯呑')")
        ' Three slips with ascending update times. The F4 condition keeps only slips with product
        ' 0000000002002 updated up to the dialog's date: slip 11 has no such line and slip 13 is
        ' updated later, leaving 12.
        Exec("INSERT INTO t_UriageDen(伝票番号, 得意先コード, 得意先名, 更新日) VALUES(11, '000101', '山田商店', #2026/12/01 10:00:00#)")
        Exec("INSERT INTO t_UriageDen(伝票番号, 得意先コード, 得意先名, 更新日) VALUES(12, '000102', '川口商会', #2026/12/10 10:00:00#)")
        Exec("INSERT INTO t_UriageDen(伝票番号, 得意先コード, 得意先名, 更新日) VALUES(13, '000101', '山田商店', #2026/12/14 10:00:00#)")
        Exec("INSERT INTO t_UriageDenMei(伝票登録番号, 行, 商品コード) SELECT 登録番号, 1, '0000000002002' FROM t_UriageDen WHERE 伝票番号 >= 12")
        ' Every slip gets a second line, so the product condition must look for a matching line
        ' rather than reject slips that have other lines.
        Exec("INSERT INTO t_UriageDenMei(伝票登録番号, 行, 商品コード) SELECT 登録番号, 2, '0000000002001' FROM t_UriageDen")
        Using list As frmInputUriageList = frmInputUriageList.GetInstance()
            list.Show()
            Dim grid As DataGridView = DirectCast(list.Controls.Find("gridList", True)(0), DataGridView)
            Assert.Equal(3, grid.Rows.Count)
            ' F4: product 2002, updated up to 2026/12/12
            Using t As New Windows.Forms.Timer With {.Interval = 100}
                AddHandler t.Tick, Sub()
                                       Dim dlg As frmSearchUriageMei = Application.OpenForms.OfType(Of frmSearchUriageMei)().FirstOrDefault(Function(f) f.Visible)
                                       ' Returns until the dialog is visible; the timer is then
                                       ' stopped so the dialog is answered only once.
                                       If dlg Is Nothing Then Return
                                       t.Stop()
                                       dlg.Controls.Find("txtSyohin1", True)(0).Text = "0000000002002"
                                       dlg.Controls.Find("mTxtEditDate2", True)(0).Text = "20261212"
                                       DirectCast(dlg.Controls.Find("btnOK", True)(0), Button).PerformClick()
                                   End Sub
                t.Start()
                ' FunctionKey 4 opens the search dialog modally, so this call returns only after
                ' the timer has pressed OK.
                Invoke(list, "FunctionKey", 4)
            End Using
            Assert.Equal({12}, grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) Convert.ToInt32(r.Cells("伝票番号").Value)).ToArray())
            ' F11 clears the condition
            Invoke(list, "FunctionKey", 11)
            Assert.Equal(3, grid.Rows.Count)
        End Using
    End Sub

    ''' <summary>A sales slip read and then edited is the one updated, not slip 1.</summary>
    <Fact>
    Public Sub SalesSlipReadAndEditedIsTheOneUpdated()
        For Each no As Integer In {1, 2}
            Using slip As New ConsignUriage
                SetValues(slip, "DenNo", no, "DenDate", CType(#12/14/2026#, Date?), "DenCategory", 51, "TokuiCode", "000101", "Note1", "元")
                Assert.True(slip.Add())
            End Using
        Next
        Using slip As New ConsignUriage
            ' The slip read is the second one added; the assertion below checks that only its row
            ' changed.
            Assert.True(slip.Read(2))
            SetValues(slip, "Note1", "訂正")
            Assert.True(slip.Edit())
        End Using
        ' Ordered by slip number, slip 1 must keep its original note while slip 2 carries the new
        ' one.
        Assert.Equal({"元", "訂正"}, Table("SELECT 備考1 FROM t_UriageDen ORDER BY 伝票番号").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray())
    End Sub

    <Fact>
    Public Sub SalesNoteConditionMatchesAnUnderscoreAndOutlivesClearAndCancel()
        Exec("INSERT INTO t_UriageDen(伝票番号, 得意先コード, 得意先名) VALUES(21, '000101', '山田商店')")
        Exec("INSERT INTO t_UriageDen(伝票番号, 得意先コード, 得意先名) VALUES(22, '000101', '山田商店')")
        ' In a SQL LIKE pattern, _ matches any one character, so a note search for "A_" must treat
        ' it literally: 'A_1' matches, but 'AB1' must not.
        Exec("INSERT INTO t_UriageDenMei(伝票登録番号, 行, 備考) SELECT 登録番号, 1, 'A_1' FROM t_UriageDen WHERE 伝票番号 = 21")
        Exec("INSERT INTO t_UriageDenMei(伝票登録番号, 行, 備考) SELECT 登録番号, 1, 'AB1' FROM t_UriageDen WHERE 伝票番号 = 22")
        Using list As frmInputUriageList = frmInputUriageList.GetInstance()
            list.Show()
            Dim grid As DataGridView = DirectCast(list.Controls.Find("gridList", True)(0), DataGridView)
            ' Reads the slip numbers the grid shows at the moment of the call.
            Dim listed = Function() grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) Convert.ToInt32(r.Cells("伝票番号").Value)).ToArray()
            ' F4, with the dialog's buttons clicked in turn
            Dim answer = Sub(bikou As String, buttons() As String)
                             Using t As New Windows.Forms.Timer With {.Interval = 100}
                                 AddHandler t.Tick, Sub()
                                                        Dim dlg As frmSearchUriageMei = Application.OpenForms.OfType(Of frmSearchUriageMei)().FirstOrDefault(Function(f) f.Visible)
                                                        If dlg Is Nothing Then Return
                                                        t.Stop()
                                                        ' A Nothing note means only the buttons are pressed,
                                                        ' leaving the dialog's fields as they were.
                                                        If bikou IsNot Nothing Then
                                                            dlg.Controls.Find("txtBikou", True)(0).Text = bikou
                                                            ' Sets the condition combo to its second entry
                                                            ' together with the note text.
                                                            DirectCast(dlg.Controls.Find("cmbJoken", True)(0), ComboBox).SelectedIndex = 1
                                                        End If
                                                        For Each b As String In buttons
                                                            DirectCast(dlg.Controls.Find(b, True)(0), Button).PerformClick()
                                                        Next
                                                    End Sub
                                 t.Start()
                                 Invoke(list, "FunctionKey", 4)
                             End Using
                         End Sub
            ' a note containing "A_"
            answer("A_", {"btnOK"})
            Assert.Equal({21}, listed())
            ' Clear followed by Cancel is expected to leave the applied condition in force, so the
            ' list still shows slip 21.
            answer(Nothing, {"btnClear", "btnCancel"})
            Assert.Equal({21}, listed())
        End Using
    End Sub

    <Fact>
    Public Sub DetailConditionsTakeATenDigitSlipNumberAndOutliveClearAndCancel()
        ' The same checks run on all three detail search dialogs, which share the control names
        ' used below.
        For Each dlg As Form In New Form() {New frmSearchJyucyuuMei, New frmSearchShiireMei, New frmSearchItakuMei}
            ' Each dialog is disposed after its checks, before the next one is created.
            Using dlg
                ' ShowDialog as SetCondition does, with the dialog's buttons clicked in turn
                Dim answer = Sub(slipNo As String, buttons() As String)
                                 Using t As New Windows.Forms.Timer With {.Interval = 100}
                                     AddHandler t.Tick, Sub()
                                                            ' Waits until ShowDialog has made the dialog visible
                                                            ' before filling it in.
                                                            If Not dlg.Visible Then Return
                                                            t.Stop()
                                                            If slipNo IsNot Nothing Then
                                                                dlg.Controls.Find("txtSlipNo2", True)(0).Text = slipNo
                                                                dlg.Controls.Find("txtBikou", True)(0).Text = "A"
                                                                DirectCast(dlg.Controls.Find("cmbJoken", True)(0), ComboBox).SelectedIndex = 1
                                                            End If
                                                            For Each b As String In buttons
                                                                DirectCast(dlg.Controls.Find(b, True)(0), Button).PerformClick()
                                                            Next
                                                        End Sub
                                     t.Start()
                                     ' Blocks until a clicked button closes the dialog.
                                     dlg.ShowDialog()
                                 End Using
                             End Sub
                ' a slip number above the Int32 maximum
                answer("9999999999", {"btnOK"})
                ' ExtractSQL is the condition text the dialog keeps after OK; it must contain both
                ' the slip number and a Like for the note.
                Dim sql As String = CStr(Member(dlg, "ExtractSQL"))
                Assert.NotNull(sql)
                Assert.Contains("9999999999", sql)
                Assert.Contains("Like", sql)
                answer(Nothing, {"btnClear", "btnCancel"})
                ' Clear and then Cancel must not change the stored condition text.
                Assert.Equal(sql, CStr(Member(dlg, "ExtractSQL")))
            End Using
        Next
    End Sub

    <Fact>
    Public Sub ProductSearchMatchesAnUnderscoreAndKeepsItsFilterWhenSortedByProductCode()
        ' Two names contain a literal underscore and one has another character in that place.
        ' Searching "box_" must keep 3001 and 3002 and drop 3003.
        Exec("INSERT INTO MST_SYOHIN(コード, 商品コード, 名称1) VALUES('3001', '3001', 'box_a')")
        Exec("INSERT INTO MST_SYOHIN(コード, 商品コード, 名称1) VALUES('3002', '3002', 'box_b')")
        Exec("INSERT INTO MST_SYOHIN(コード, 商品コード, 名称1) VALUES('3003', '3003', 'boxxc')")
        Using f As New frmSelect("SELECT MST_SYOHIN.コード AS 使用コード, MST_SYOHIN.商品コード, MST_SYOHIN.名称1 FROM MST_SYOHIN ORDER BY MST_SYOHIN.コード;")
            f.SelectMst = frmSelect.SelectMaster.Syohin
            f.Show()
            f.Controls.Find("txtSearchNm", True)(0).Text = "box_"
            ' Applies the typed search text to the list.
            Invoke(f, "SetCondition")
            ' the first click on 商品コード sorts descending
            Invoke(f, "listItem_ColumnClick", Member(f, "listItem"), New ColumnClickEventArgs(1))
            Dim rows As DataTable = DirectCast(Member(f, "Listdt"), DataTable)
            Assert.Equal({"3002", "3001"}, rows.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("使用コード"))).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub ConsignmentSearchListIsClearedAfterASearch()
        ' the search lists this month's slips
        Exec("INSERT INTO t_ItakuDen(伝票番号, 伝票日付) VALUES(1, #" & Now.ToString("yyyy/MM/dd") & "#)")
        ' The inserted slip is dated today, written with yyyy/MM/dd; under ja-JP the / separator
        ' stays a slash in the Access date literal. This keeps it inside the month the search
        ' covers.
        Using f As New frmSelectSlip("SELECT 伝票番号 FROM t_ItakuDen ORDER BY 伝票番号")
            f.Show()
            Invoke(f, "SetConsignDate")
            ' lblKensu shows the number of listed slips.
            Assert.Equal("1", DirectCast(Member(f, "lblKensu"), Label).Text)
            ' F11 is raised through the shared function-button handler with ButtonF11 as the
            ' sender.
            Invoke(f, "FuncButton_Click", Member(f, "ButtonF11"), EventArgs.Empty)
            ' The list is expected to lose its columns, not just its rows.
            Assert.Equal(0, DirectCast(Member(f, "listItem"), ListView).Columns.Count)
        End Using
    End Sub

    <Fact>
    Public Sub PurchaseSlipIsStoredWithItsLines()
        AddPurchase()
        ' Single: the purchase is stored as one header row.
        Dim den As DataRow = Table("SELECT 伝票区分, 仕入先コード, 備考1, 転送フラグ FROM t_ShiireDen").Rows.Cast(Of DataRow).Single()
        Assert.Equal(11, Convert.ToInt32(den("伝票区分")))
        ' The apostrophe in the note comes back unchanged.
        Assert.Equal("O'Brien", den("備考1"))
        ' a line with no product is left out
        Dim mei As DataTable = Table("SELECT 商品コード, 金額 FROM t_ShiireDenMei ORDER BY 行")
        ' Only the two lines with a product are stored, in line order.
        Assert.Equal({"2001", "2002"}, mei.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray())
        ' 2400 is 4 x 600 from the first line.
        Assert.Equal(2400D, Convert.ToDecimal(mei.Rows(0)(1)))
    End Sub

    <Fact>
    Public Sub ConsignmentSlipIsStoredAndReadBack()
        AddConsignment()
        Using slip As New ConsignSlip
            ' Reads consignment slip 1 back into a fresh object, so the values checked come from
            ' the database rather than from the object that saved them.
            Assert.True(slip.Read(1))
            Assert.Equal("2", CStr(Member(slip, "ConsignCode")))
            Assert.Equal("A1", CStr(Member(slip, "Note2")))
            Assert.Equal("2001", DirectCast(Member(slip, "ItemCode"), List(Of String)).Single())
        End Using
    End Sub

    <Fact>
    Public Sub PurchaseOrdersSentFromTheScreenAreInTheHostAndMarkedSent()
        AddPurchaseOrder()
        ' One line of 3 pieces of 2001 is expected in the host.
        Assert.Equal({"2001x3"}, TransferAll(New frmInputHatcyuu("", 0)))
        ' After the transfer, the local header's 転送フラグ is expected to be 1.
        Assert.Equal(1, Convert.ToInt32(Table("SELECT 転送フラグ FROM t_HatcyuuDen").Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub PurchasesSentFromTheScreenAreInTheHostAndMarkedSent()
        AddPurchase()
        ' The purchase's empty middle line is not stored, so only two lines reach the host.
        Assert.Equal({"2001x4", "2002x1"}, TransferAll(New frmInputShiire("", 0)))
        Assert.Equal(1, Convert.ToInt32(Table("SELECT 転送フラグ FROM t_ShiireDen").Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub ConsignmentsSentFromTheScreenAreInTheHostAndMarkedSent()
        AddConsignment()
        Assert.Equal({"2001x1"}, TransferAll(New frmInputItaku(0)))
        Assert.Equal(1, Convert.ToInt32(Table("SELECT 転送フラグ FROM t_ItakuDen").Rows(0)(0)))
    End Sub

    ''' <summary>
    ''' The host purchase browser lists a purchase slip sent to the host and opens its lines in
    ''' the purchase detail view.
    ''' </summary>
    <Fact>
    Public Sub HostPurchaseOpensInThePurchaseDetailView()
        AddPurchase()
        ' The purchase is transferred first, so the host browser has a slip to list.
        TransferAll(New frmInputShiire("", 0))
        Dim opened As Form = Nothing
        Dim lines As New List(Of String)
        Using t As New Windows.Forms.Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       ' Only the first visible modal form is captured, because
                                       ' later ticks skip once opened is set. Its Dt rows are read
                                       ' before it is closed.
                                       If f.Modal AndAlso f.Visible AndAlso opened Is Nothing Then
                                           opened = f
                                           For Each r As DataRow In DirectCast(Member(f, "Dt"), DataTable).Rows
                                               ' The host detail view is expected to show the
                                               ' entered quantities 4 and 1, not the scaled host
                                               ' values.
                                               lines.Add(CStr(r("商品コード")) & "x" & CStr(r("数量")))
                                           Next
                                           f.Close()
                                       End If
                                   Next
                               End Sub
            t.Start()
            Using browser As New frmSelectDaijinShiire
                browser.Show()
                ' ListDenpyo fills the browser's list. SelectList on the first item opens the
                ' detail view modally, so it returns only after the timer closes it.
                Invoke(browser, "ListDenpyo")
                Invoke(browser, "SelectList", DirectCast(Member(browser, "listItem"), ListView).Items(0))
            End Using
            t.Stop()
        End Using
        Assert.IsType(Of FrmDaijinShiireMei)(opened)
        Assert.Equal({"2001x4", "2002x1"}, lines)
    End Sub

    ''' <summary>
    ''' frmbarcodeprt writes one TMP_BARCODE row per label wanted and runs the label program, which
    ''' prints them (the stand-in writes them to Output\BarcodePrt.txt).
    ''' </summary>
    <Fact>
    Public Sub LabelsAreWrittenOnePerCopyAndPrintedByTheLabelProgram()
        ' Placed under the test's database folder, so Dispose removes it too.
        Dim home As String = Path.Combine(folder, "home")
        ' HOME, the current directory and the settings folder are saved so Finally can restore
        ' them for later tests.
        Dim savedHome As String = Environment.GetEnvironmentVariable("HOME")
        Dim savedDir As String = Environment.CurrentDirectory
        Dim savedSettings As String = SettingsMain.Setting().SettingsFolder
        Try
            ' the label program reads the program's settings from its own HOME
            Environment.SetEnvironmentVariable("HOME", home)
            SettingsMain.Setting().SettingsFolder = Path.Combine(home, ".config", "IMP", "LorroVia", "Settings")
            Directory.CreateDirectory(SettingsMain.Setting().SettingsFolder)
            ' Built by plain concatenation onto folder; BarcodePrt.txt is read from this folder
            ' after printing.
            SettingsMain.Setting().OutPutFolder = folder & "Output" & Path.DirectorySeparatorChar
            ' Saved to disk, since the label program reads the settings rather than this process's
            ' memory.
            SettingsMain.Save()
            ' Set to the folder of the assembly that holds frmbarcodeprt.
            Environment.CurrentDirectory = Path.GetDirectoryName(GetType(frmbarcodeprt).Assembly.Location)

            Dim labels As New DataTable()
            For Each c As String In {"商品コード", "商品名", "標準単価", "売価", "型番", "JAN"}
                ' Columns whose names contain 価 are Decimal and the rest String; 枚数 is added as
                ' Integer after the loop.
                labels.Columns.Add(c, If(c.Contains("価"), GetType(Decimal), GetType(String)))
            Next
            labels.Columns.Add("枚数", GetType(Integer))
            labels.Rows.Add("2001", "白い茶碗", 1000D, 1500D, "KT-10", "4900000000011", 3)
            ' Zero copies are wanted for 2002, so it must produce no TMP_BARCODE row and no
            ' printed line.
            labels.Rows.Add("2002", "黒い湯呑", 800D, 1200D, "KT-20", "4900000000028", 0)
            ' A leftover row that must not survive printing, as only the three 2001 rows are
            ' expected afterwards.
            Exec("INSERT INTO TMP_BARCODE(コード) VALUES('9999')")

            Using frm As New frmbarcodeprt With {.prtdata = labels}
                frm.Show()
                ' Lets the form finish the messages queued by Show before the print button is
                ' clicked.
                Application.DoEvents()
                DirectCast(Member(frm, "BtnPrt2"), Button).PerformClick()
            End Using

            Assert.Equal({"2001", "2001", "2001"}, Table("SELECT コード FROM TMP_BARCODE").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray())
            Dim printed() As String = File.ReadAllLines(SettingsMain.Setting().OutPutFolder & "BarcodePrt.txt")
            ' The first printed line holds two tab-separated header values.
            Assert.Equal("SATO Lesprit408v" & vbTab & "定価・JAN", printed(0))
            ' Each printed label line is code, name, 型番, 標準単価 and JAN, separated by tabs. The
            ' price 1000D is written as "1000" and appears three times, once per copy.
            Assert.Equal(3, printed.Count(Function(l) l = "2001" & vbTab & "白い茶碗" & vbTab & "KT-10" & vbTab & "1000" & vbTab & "4900000000011"))
        Finally
            Environment.SetEnvironmentVariable("HOME", savedHome)
            Environment.CurrentDirectory = savedDir
            SettingsMain.Setting().SettingsFolder = savedSettings
        End Try
    End Sub

    ''' <summary>The texts of each page of the preview that run opens; the preview is closed once it shows.</summary>
    Friend Shared Function PreviewPages(ByVal run As Action) As List(Of List(Of String))
        ' Stays Nothing if no preview opens; callers then fail at Assert.Single.
        Dim pages As List(Of List(Of String)) = Nothing
        Using t As New Windows.Forms.Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       ' Takes the text of every page from the preview's viewer,
                                       ' then closes the preview, which lets run return. If more
                                       ' than one preview opens, the last one read wins.
                                       If TypeOf f Is Report.frmRptPreview Then
                                           pages = DirectCast(Member(f, "Viewer1"), DataDynamics.ActiveReports.Viewer.Viewer).Document.Pages.Select(Function(p) p.Texts).ToList()
                                           f.Close()
                                       End If
                                   Next
                               End Sub
            t.Start()
            ' Runs synchronously; the modal preview keeps it waiting until a tick closes it.
            run()
            t.Stop()
        End Using
        Return pages
    End Function

    ''' <summary>
    ''' The 3x10 label sheet prints TMP_BARCODE's labels after blank labels up to the chosen start,
    ''' and takes the blanks out again.
    ''' </summary>
    <Fact>
    Public Sub LabelSheetPrintsFromTheChosenPositionAndDropsItsBlanks()
        ' The company name is printed on each filled label, which the count below relies on.
        HbInfo.CompanyName = "見本商事"
        Exec("INSERT INTO TMP_BARCODE(コード, 商品名, 売価) VALUES('2001', '白い茶碗', '1500')")
        Exec("INSERT INTO TMP_BARCODE(コード, 商品名, 売価) VALUES('2002', '黒い湯呑', '1200')")
        Dim pages As List(Of List(Of String)) = PreviewPages(Sub()
                                                                 Using sheet As New F_BarCodePrt3
                                                                     sheet.Show()
                                                                     ' lblindex is set directly, as the chosen start
                                                                     ' position, before printing.
                                                                     sheet.GetType().GetField("lblindex", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(sheet, 4)
                                                                     Invoke(sheet, "Print", True)
                                                                 End Using
                                                             End Sub)

        Dim texts As List(Of String) = Assert.Single(pages)
        Assert.Contains("白い茶碗", texts)
        Assert.Contains("黒い湯呑", texts)
        ' Formatted with the ja-JP currency format set in the constructor.
        Assert.Contains(String.Format("{0:C}", 1500D), texts)
        Assert.DoesNotContain("-99999", texts)
        ' two labels, no blank one, carry the company name
        Assert.Equal(2, texts.Where(Function(s) s = "見本商事").Count())
        ' TMP_BARCODE is back to its two rows, so any blank labels added for the start position
        ' have been removed.
        Assert.Equal(2, Table("SELECT * FROM TMP_BARCODE").Rows.Count)
    End Sub

    ''' <summary>
    ''' frmHandyData's F4 previews the shown tab's rows, as the filters leave them, with that tab's
    ''' report.
    ''' </summary>
    <Fact>
    Public Sub HandyDataPreviewShowsTheShownTabsRows()
        For Each key As String In {"商品名１", "商品名２", "商品名３", "商品名４", "商品名５"}
            ' Replace only changes the first key, where the full-width one is dropped: 商品名１
            ' becomes 商品名, and the other keys map to themselves.
            SettingsHb.Setting().HbSyoLimitKomoku(key) = key.Replace("１", "")
        Next
        Exec("INSERT INTO MST_SHIIRE(コード, 仕入先コード, 名称1) VALUES('1002', '1002', '緑川窯')")
        ' Two purchase rows from supplier 1002 on consecutive days. The date filter on the second
        ' tab is expected to keep only the later row, for 2002.
        Exec("INSERT INTO t_HtShi(日付, 担当CD, 仕入先CD, 商品CD, 数量, 単価) VALUES('2026-12-10', '1', '1002', '2001', 6, 600)")
        Exec("INSERT INTO t_HtShi(日付, 担当CD, 仕入先CD, 商品CD, 数量, 単価) VALUES('2026-12-11', '1', '1002', '2002', 2, 400)")
        Dim pages As List(Of List(Of String)) = PreviewPages(Sub()
                                                                 Using frm As New frmHandyData
                                                                     frm.Show()
                                                                     ' The second tab is selected, so the preview must
                                                                     ' use that tab's rows and report.
                                                                     DirectCast(frm.Controls.Find("tabControl1", True).Single(), TabControl).SelectedIndex = 1
                                                                     DirectCast(frm.Controls.Find("mtxtDate", True).Single(), Control).Text = "20261211"
                                                                     ' F8 applies the date typed above before F4 opens
                                                                     ' the preview.
                                                                     DirectCast(frm.Controls.Find("ButtonF8", True).Single(), Button).PerformClick()
                                                                     DirectCast(frm.Controls.Find("ButtonF4", True).Single(), Button).PerformClick()
                                                                 End Using
                                                             End Sub)
        Dim texts As List(Of String) = Assert.Single(pages)
        Assert.Contains("緑川窯", texts)
        Assert.Contains("黒い湯呑", texts)
        Assert.DoesNotContain("白い茶碗", texts)
    End Sub

    ''' <summary>
    ''' 棚番号 edited in frmSyohinInfo's grid is saved to MST_SYOINFO: added for a product without
    ''' one, changed for a product that has one.
    ''' </summary>
    <Fact>
    Public Sub ShelfNumbersAreAddedAndChanged()
        ' Product 2002 already has an info row with 予備コード Y9, so it tests the change path; 2001
        ' has none and tests the add path.
        Exec("INSERT INTO MST_SYOINFO(商品コード, 予備コード, 棚番号) VALUES('2002', 'Y9', 'OLD')")
        Using frm As New frmSyohinInfo
            ' GridTable rows are edited directly instead of through the grid, and DataEdit then
            ' saves them.
            Dim rows As DataTable = DirectCast(Member(frm, "GridTable"), DataTable)
            rows.Select("商品コード='2001'")(0)("棚番号") = "A-01-3"
            rows.Select("商品コード='2002'")(0)("棚番号") = "B-02-1"
            Invoke(frm, "DataEdit", False)
        End Using
        Dim info As DataTable = Table("SELECT 商品コード, 予備コード, 棚番号 FROM MST_SYOINFO ORDER BY 商品コード")
        ' One row per product: 2001 was added and 2002 changed rather than duplicated.
        Assert.Equal({"2001", "2002"}, info.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray())
        Assert.Equal("A-01-3", info.Rows(0)("棚番号"))
        Assert.Equal("B-02-1", info.Rows(1)("棚番号"))
        ' Only the shelf number changes; the existing 予備コード is kept.
        Assert.Equal("Y9", info.Rows(1)("予備コード"))
    End Sub

End Class
