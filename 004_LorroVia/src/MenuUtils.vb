' Static helpers open the application's screens from a parent form. Most Run* entry points take a
' form object from the target class's GetInstance (or Instance) and pass it to RunMenu, which
' makes it an MDI child of the given parent, shows it maximized and attaches a closing handler
' that clears the status line. The settings, manager-change and version screens go through
' RunSingleWindow as modal dialogs instead, and are disposed once the dialog returns.
' StatusToolStrip and MenuStripEnabled act only when the form handed to them is a frmMain and do
' nothing otherwise. LoadProcessInControl starts an external program and reparents its main window
' into a control through the SetParent import.
Imports System.Runtime.InteropServices.Marshal
Public Class MenuUtils

    ' 他のプロセスをウィンドウ上に表示する
    <System.Runtime.InteropServices.DllImport("user32.dll", SetLastError:=True)> _
    Private Shared Function SetParent(ByVal hWndChild As IntPtr, ByVal hWndNewParent As IntPtr) As IntPtr
    End Function

    ''' <summary>ウインドウを開く(座標とサイズは呼び出されたウインドウで保持)</summary>
    ''' <param name="mdiChildForm">開始するMDI子フォーム</param>
    ''' <param name="mdiParentForm">親フォーム</param>
    ''' <param name="wndState">再表示時ウィンドウ状態</param>
    Private Shared Sub RunMenu(ByVal mdiChildForm As System.Windows.Forms.Form, ByVal mdiParentForm As System.Windows.Forms.Form, Optional ByVal wndState As System.Windows.Forms.FormWindowState = System.Windows.Forms.FormWindowState.Maximized)

        ' メニュー画面はMDI構造を自身で管理する
        frmMain.Visible = True
        ' The frmMain default instance is made visible and restored to Normal on every call,
        ' whichever form is passed as mdiParentForm, so a minimized or maximized main window is
        ' brought back before the child appears.
        frmMain.WindowState = FormWindowState.Normal

        'MDIによるウィンドウの表示
        mdiChildForm.MdiParent = mdiParentForm
        ' Every caller in this class passes Maximized explicitly, so the optional default is never
        ' relied on here.
        mdiChildForm.WindowState = wndState
        mdiChildForm.Show()
        ' Update forces an immediate repaint of the newly shown child before Activate brings it to
        ' the front.
        mdiChildForm.Update()
        mdiChildForm.Activate()

        ' Each call adds one subscription to the form object it was given, so a form object run
        ' through here twice receives the closing handler twice.
        AddHandler mdiChildForm.FormClosing, AddressOf ChildForm_FormClosing
    End Sub

    ''' <summary>子フォームを閉じる動作が生じた場合に必要な処理を定義する</summary>
    Private Shared Sub ChildForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        ' The sender is the closing MDI child, and its ParentForm is the MDI parent assigned in
        ' RunMenu.
        Dim form As Form = CType(sender, Form)
        ' Clears the message, hides the progress bar and turns off the delete flag, but only when
        ' the parent is a frmMain.
        StatusToolStrip("", False, form.ParentForm, False)
    End Sub

    ''' <summary>モーダルウィンドウを開く(座標とサイズは呼び出されたウインドウで保持)</summary>
    Private Shared Sub RunSingleWindow(ByVal showFrom As System.Windows.Forms.Form, ByVal ownerForm As System.Windows.Forms.Form)
        ' ShowDialog blocks until the dialog closes; passing ownerForm as owner is what lets a
        ' CenterParent start position center it over that form.
        showFrom.ShowDialog(ownerForm)
    End Sub

    ''' <summary>モーダルウィンドウで外部プログラムを開く</summary>
    Private Shared Sub RunSingleWindow(ByVal filePath As String, ByVal ownerForm As System.Windows.Forms.Form)
        ' When the path exists, the program is started and this method returns at once without
        ' waiting for it to exit.
        If Microsoft.VisualBasic.FileIO.FileSystem.FileExists(filePath) Then
            Dim hProcess As System.Diagnostics.Process = System.Diagnostics.Process.Start(filePath)
        Else
            ' A missing executable is reported on the owner's status line with the path in
            ' brackets; nothing is shown if the owner is not a frmMain.
            StatusToolStrip("実行ファイルが見つかりません。[" & filePath & "]", False, ownerForm, False)
        End If
    End Sub

    ''' <summary>ステータス行を設定する</summary>
    Public Shared Sub StatusToolStrip(ByVal message As String, ByVal prgVisibled As Boolean, ByVal form As System.Windows.Forms.Form, _
                                      Optional ByVal messageDelete As Boolean = False)
        Dim frm As frmMain
        ' TryCast yields Nothing for any form that is not a frmMain, and the TypeOf test below
        ' skips the assignments in that case, including when form is Nothing.
        frm = TryCast(form, frmMain)
        If TypeOf form Is frmMain Then
            frm.StatusMessage = message
            frm.StatusPrgBarIsVisibled = prgVisibled
            ' The messageDelete flag is passed through unchanged; it defaults to False when the
            ' caller omits it.
            frm.StatusMessageTimeDelete = messageDelete
        End If
    End Sub

    ''' <summary>メニューバーを使用不能にする</summary>
    Public Shared Sub MenuStripEnabled(ByVal form As System.Windows.Forms.Form, ByVal enable As Boolean)
        Dim frm As frmMain
        frm = TryCast(form, frmMain)
        ' Same guard as StatusToolStrip: a form other than frmMain leaves every menu bar
        ' untouched.
        If TypeOf form Is frmMain Then
            frm.MenuStripEnable = enable
        End If
    End Sub

    ''' <summary>メニュー画面を開く</summary>
    Public Shared Sub RunMainMenu(ByVal mdiParentForm As System.Windows.Forms.Form)

        ' The menu screen is opened like every other MDI screen, through RunMenu in the maximized
        ' state.
        Call RunMenu(frmMenu.GetInstance, mdiParentForm, System.Windows.Forms.FormWindowState.Maximized)
    End Sub

    ''' <summary>設定画面を開く</summary>
    Public Shared Sub RunSettings(ByVal mdiParentForm As System.Windows.Forms.Form)
        ' GetInstance is read three times here; the start position and the Dispose apply to the
        ' dialog that was shown only if it returns the same object each time.
        frmSettings.GetInstance.StartPosition = FormStartPosition.CenterParent
        Call RunSingleWindow(frmSettings.GetInstance, mdiParentForm)
        ' Disposing after ShowDialog returns releases the dialog's resources once the user has
        ' closed it.
        frmSettings.GetInstance.Dispose()
    End Sub

    ''' <summary>担当者変更を押したときの処理をする</summary>
    Public Shared Sub RunManagerChange(ByVal mdiParentForm As System.Windows.Forms.Form)
        Call RunSingleWindow(frmManager.GetInstance, mdiParentForm)
        frmManager.GetInstance.Dispose()
    End Sub

    ''' <summary>バージョン情報を開く</summary>
    Public Shared Sub RunVersion(ByVal mdiParentForm As System.Windows.Forms.Form)
        Call RunSingleWindow(frmVersion.GetInstance, mdiParentForm)
        frmVersion.GetInstance.Dispose()
    End Sub

    Public Shared Sub RunBarcodePrint(ByVal mdiParentForm As System.Windows.Forms.Form)
        Call RunMenu(F_Barcode.GetInstance, mdiParentForm, System.Windows.Forms.FormWindowState.Maximized)
    End Sub

    Public Shared Sub RunHbMstConvert(ByVal mdiParentForm As System.Windows.Forms.Form)
        Call RunMenu(frmHbMstSend.GetInstance, mdiParentForm, System.Windows.Forms.FormWindowState.Maximized)
    End Sub

    ''' <summary>面台処理</summary>
    Public Shared Sub RunGetPosData(ByVal mdiParentForm As System.Windows.Forms.Form)
        Call RunMenu(frmRegiImport.GetInstance, mdiParentForm, System.Windows.Forms.FormWindowState.Maximized)
    End Sub

    ''' <summary>ハンディデータ送受信を開く</summary>
    Public Shared Sub RunHandyRecvSend(ByVal mdiParentForm As System.Windows.Forms.Form)
        Call RunMenu(frmHandyRecvSend.GetInstance, mdiParentForm, System.Windows.Forms.FormWindowState.Maximized)
    End Sub

    ''' <summary>ハンディデータ編集を開く</summary>
    Public Shared Sub RunHandyDateEdit(ByVal mdiParentForm As System.Windows.Forms.Form)
        Call RunMenu(frmHandyData.GetInstance, mdiParentForm, System.Windows.Forms.FormWindowState.Maximized)
    End Sub

    ''' <summary>ハンディデータ転送を開く</summary>
    Public Shared Sub RunHandyDateTransfer(ByVal mdiParentForm As System.Windows.Forms.Form)
        Call RunMenu(frmHandyDataToHb.GetInstance, mdiParentForm, System.Windows.Forms.FormWindowState.Maximized)
    End Sub

    ''' <summary>委託伝票入力を開く</summary>
    Public Shared Sub RunInputConsignSlip(ByVal mdiParentForm As System.Windows.Forms.Form, Optional ByVal slipNo As Integer = 0)
        ' slipNo defaults to 0 when omitted and is forwarded to GetInstance unchanged.
        Call RunMenu(frmInputItaku.GetInstance(slipNo), mdiParentForm, System.Windows.Forms.FormWindowState.Maximized)
    End Sub

    ''' <summary>委託伝票入力を開く</summary>
    Public Shared Sub RunInputConsignSlipList(ByVal mdiParentForm As System.Windows.Forms.Form)
        Call RunMenu(frmInputItakuList.GetInstance, mdiParentForm, System.Windows.Forms.FormWindowState.Maximized)
    End Sub

    Public Shared Sub RunInputConsignSlipMeiList(ByVal mdiParentForm As System.Windows.Forms.Form)
        Call RunMenu(frmItakuMeiList.GetInstance, mdiParentForm, System.Windows.Forms.FormWindowState.Maximized)
    End Sub

    ''' <summary>発注書入力を開く</summary>
    Public Shared Sub RunInputConsignHatcyuu(ByVal mdiParentForm As System.Windows.Forms.Form, Optional ByVal shiireCode As String = "", Optional ByVal slipNo As Integer = 0)
        ' Omitted arguments reach GetInstance as an empty shiireCode and a slipNo of 0.
        Call RunMenu(frmInputHatcyuu.GetInstance(shiireCode, slipNo), mdiParentForm, System.Windows.Forms.FormWindowState.Maximized)
    End Sub

    ''' <summary>発注書入力を開く</summary>
    Public Shared Sub RunInputConsignHatcyuuList(ByVal mdiParentForm As System.Windows.Forms.Form)
        Call RunMenu(frmInputHatcyuuList.GetInstance, mdiParentForm, System.Windows.Forms.FormWindowState.Maximized)
    End Sub

    Public Shared Sub RunInputConsignHatcyuuMeiList(ByVal mdiParentForm As System.Windows.Forms.Form)
        Call RunMenu(frmInputHatcyuuMeiList.GetInstance, mdiParentForm, System.Windows.Forms.FormWindowState.Maximized)
    End Sub

    ''' <summary>受注書入力を開く</summary>
    Public Shared Sub RunInputConsignJyucyuu(ByVal mdiParentForm As System.Windows.Forms.Form, ByVal pCall As Boolean, Optional ByVal tokuiCode As String = "", Optional ByVal slipNo As Integer = 0)
        ' The pCall flag, customer code and slip number are all forwarded to GetInstance in that
        ' order.
        Call RunMenu(frmInputJyucyuu.GetInstance(pCall, tokuiCode, slipNo), mdiParentForm, System.Windows.Forms.FormWindowState.Maximized)
    End Sub

    ''' <summary>受注書入力を開く</summary>
    Public Shared Sub RunInputConsignJyucyuuList(ByVal mdiParentForm As System.Windows.Forms.Form)
        Call RunMenu(frmInputJyucyuuList.GetInstance, mdiParentForm, System.Windows.Forms.FormWindowState.Maximized)
    End Sub

    Public Shared Sub RunInputConsignJyucyuuMeiList(ByVal mdiParentForm As System.Windows.Forms.Form)
        Call RunMenu(frmInputJyucyuuMeiList.GetInstance, mdiParentForm, System.Windows.Forms.FormWindowState.Maximized)
    End Sub

    Public Shared Sub RunInputConsignUriage(ByVal mdiParentForm As System.Windows.Forms.Form, ByVal pCall As Boolean, Optional ByVal tokuiCode As String = "", Optional ByVal slipNo As Integer = 0)
        Call RunMenu(frmInputUriage.GetInstance(pCall, tokuiCode, slipNo), mdiParentForm, System.Windows.Forms.FormWindowState.Maximized)
    End Sub

    Public Shared Sub RunInputConsignUriageList(ByVal mdiParentForm As System.Windows.Forms.Form)
        Call RunMenu(frmInputUriageList.GetInstance, mdiParentForm, System.Windows.Forms.FormWindowState.Maximized)
    End Sub

    Public Shared Sub RunInputConsignUriageMeiList(ByVal mdiParentForm As System.Windows.Forms.Form)
        Call RunMenu(frmInputUriageMeiList.GetInstance, mdiParentForm, System.Windows.Forms.FormWindowState.Maximized)
    End Sub

    ''' <summary>仕入伝票入力を開く</summary>
    Public Shared Sub RunInputConsignShiire(ByVal mdiParentForm As System.Windows.Forms.Form, Optional ByVal shiireCode As String = "", Optional ByVal slipNo As Integer = 0)
        Call RunMenu(frmInputShiire.GetInstance(shiireCode, slipNo), mdiParentForm, System.Windows.Forms.FormWindowState.Maximized)
    End Sub

    Public Shared Sub RunInputConsignShiireList(ByVal mdiParentForm As System.Windows.Forms.Form)
        Call RunMenu(frmInputShiireList.GetInstance, mdiParentForm, System.Windows.Forms.FormWindowState.Maximized)
    End Sub

    Public Shared Sub RunInputConsignShiireMeiList(ByVal mdiParentForm As System.Windows.Forms.Form)
        Call RunMenu(frmInputShiireMeiList.GetInstance, mdiParentForm, System.Windows.Forms.FormWindowState.Maximized)
    End Sub

    Public Shared Sub RunInputConsignUriMotocyou(ByVal mdiParentForm As System.Windows.Forms.Form, ByVal pCall As Boolean, Optional ByVal tCode As String = "")
        ' Only the flag and the code are forwarded; this screen's GetInstance takes no slip
        ' number.
        Call RunMenu(FormUriMotocyou.GetInstance(pCall, tCode), mdiParentForm, System.Windows.Forms.FormWindowState.Maximized)
    End Sub

    Public Shared Sub RunInputConsignkaiMotocyou(ByVal mdiParentForm As System.Windows.Forms.Form, Optional ByVal tCode As String = "")
        Call RunMenu(FormKaiMotocyou.GetInstance(tCode), mdiParentForm, System.Windows.Forms.FormWindowState.Maximized)
    End Sub

    ''' <summary>商品情報入力を開く</summary>
    Public Shared Sub RunInputTanaNumber(ByVal mdiParentForm As System.Windows.Forms.Form)
        Call RunMenu(frmSyohinInfo.GetInstance, mdiParentForm, System.Windows.Forms.FormWindowState.Maximized)
    End Sub

    ''' <summary>代診発注入力を開く</summary>
    Public Shared Sub RunInputDaijinHatcyuu(ByVal mdiParentForm As System.Windows.Forms.Form, Optional ByVal slipNo As Integer = 0)
        Call RunMenu(frmSelectDaijinHatcyuu.GetInstance(), mdiParentForm, System.Windows.Forms.FormWindowState.Maximized)
    End Sub

    ''' <summary>代診仕入入力を開く</summary>
    Public Shared Sub RunInputDaijinShiire(ByVal mdiParentForm As System.Windows.Forms.Form, Optional ByVal slipNo As Integer = 0)
        Call RunMenu(frmSelectDaijinShiire.GetInstance(), mdiParentForm, System.Windows.Forms.FormWindowState.Maximized)
    End Sub

    Public Shared Sub RunInputRireki(ByVal mdiParentForm As System.Windows.Forms.Form)
        ' This screen is obtained through an Instance member rather than GetInstance.
        Call RunMenu(FormRireki.Instance, mdiParentForm, System.Windows.Forms.FormWindowState.Maximized)
    End Sub

    Public Shared Sub RunSeikyuKakunin(ByVal mdiParentForm As System.Windows.Forms.Form)
        Call RunMenu(FormUriMotocyouKakunin.GetInstance(), mdiParentForm, System.Windows.Forms.FormWindowState.Maximized)
    End Sub

    ''' <summary>
    ''' 他のプロセスのウィンドウを別のウィンドウの中に表示する
    ''' </summary>
    Public Shared Sub LoadProcessInControl(ByVal filename As String, _
                ByVal ctrl As Control)

        ' Process.Start returns Nothing when no new process resource is started, which ends the
        ' method below without reparenting anything.
        Dim hProcess As System.Diagnostics.Process = System.Diagnostics.Process.Start(filename)
        If hProcess Is Nothing Then Return

        Try
            ' Waiting until the new process is idle for input gives it time to create its main
            ' window before MainWindowHandle is read.
            hProcess.WaitForInputIdle()
        Catch ex As InvalidOperationException
            ' WaitForInputIdle raises InvalidOperationException when the process has no graphical
            ' interface or has already exited; in that case the window is left where it is.
            Return
        End Try

        ' SetParent makes the external main window a child of the control's window, so it is drawn
        ' and clipped inside ctrl; reading ctrl.Handle creates that handle if it does not exist
        ' yet.
        SetParent(hProcess.MainWindowHandle, ctrl.Handle)
        Return
    End Sub


    ''' <summary>
    ''' GetMdiClient. MDI Containerの内部のMdiClientを取得する
    ''' </summary>
    Public Shared Function GetMdiClient(ByVal form As Form) As MdiClient
        ' An MDI container hosts its child windows in an MdiClient control placed among its
        ' Controls; the first one found is returned.
        For Each ctl As Control In form.Controls
            If TypeOf ctl Is MdiClient Then
                Return CType(ctl, MdiClient)
            End If
        Next
        ' Nothing is returned for a form that has no MdiClient, such as one that is not an MDI
        ' container.
        Return Nothing
    End Function

End Class
