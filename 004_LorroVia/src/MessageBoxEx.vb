''' <summary>
''' Shows a standard message box centered over its owner form rather than at the system's default
''' position. Each public shared Show overload first restores a minimized owner to Normal, then
''' creates a private instance that holds the owner and calls its instance Show. That method
''' installs a CBT hook on the current thread before calling MessageBox.Show. When the hook sees the
''' box being activated, HookProc moves it to the center of the owner's rectangle, passes the event
''' on and removes itself. The hook handle is shared between the two methods through m_hHook.
''' </summary>
Public Class MessageBoxEx
    ' ---------------------------------------------------------
    ' フォーム上にメッセージボックスを表示させるクラス
    '  メッセージボックス表示で最小化されているフォームを
    '  標準に復元します
    ' ---------------------------------------------------------

    Private m_ownerWindow As IWin32Window = Nothing
    ''' <summary>
    ''' Holds the handle returned by SetWindowsHookEx until HookProc passes it to CallNextHookEx,
    ''' unhooks it and resets it to Zero.
    ''' </summary>
    Private m_hHook As IntPtr = Nothing

    ''' <summary>フォーム上にメッセージボックスを表示する Show メソッド</summary>
    Shared Public Function Show(ByVal owner As IWin32Window, ByVal messageBoxText As String, ByVal caption As String, ByVal button As MessageBoxButtons, ByVal icon As MessageBoxIcon, _
                                Optional ByVal DefaultButton As System.Windows.Forms.MessageBoxDefaultButton = System.Windows.Forms.MessageBoxDefaultButton.Button1) As DialogResult
        Dim o As New MessageBoxEx(owner)
        ' The owner must be a Form: any other IWin32Window makes this cast throw, and a Nothing
        ' owner fails when WindowState is read.
        Dim f As Form = CType(owner, Form)
        If f.WindowState = FormWindowState.Minimized Then
            f.WindowState = FormWindowState.Normal
        End If
        Return o.Show(messageBoxText, caption, button, icon, DefaultButton)
    End Function

    ''' <summary>フォーム上にメッセージボックスを表示する Show メソッド（簡易版）</summary>
    Public Shared Function Show(ByVal owner As IWin32Window, ByVal messageBoxText As String) As DialogResult
        Dim o As New MessageBoxEx(owner)
        Dim f As Form = CType(owner, Form)
        If f.WindowState = FormWindowState.Minimized Then
            f.WindowState = FormWindowState.Normal
        End If
        ' This overload uses an empty caption, an OK button, the Information icon and the first
        ' button as default.
        Return o.Show(messageBoxText, "", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
    End Function

    ''' <summary>フォーム上にメッセージボックスを表示する Show メソッド（簡易版）</summary>
    Public Shared Function Show(ByVal owner As IWin32Window, ByVal messageBoxText As String, _
                                ByVal caption As String) As DialogResult

        Dim o As New MessageBoxEx(owner)
        Dim f As Form = CType(owner, Form)

        If f.WindowState = FormWindowState.Minimized Then
            f.WindowState = FormWindowState.Normal
        End If

        Return o.Show(messageBoxText, caption, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

    End Function

    ''' <summary>フォーム上にメッセージボックスを表示する Show メソッド（簡易版）</summary>
    Public Shared Function Show(ByVal owner As IWin32Window, ByVal messageBoxText As String, _
                                ByVal caption As String, ByVal button As MessageBoxButtons) As DialogResult
        Dim o As New MessageBoxEx(owner)
        Dim f As Form = CType(owner, Form)
        If f.WindowState = FormWindowState.Minimized Then
            f.WindowState = FormWindowState.Normal
        End If
        ' When only the buttons are chosen, the icon stays Information and the first button is the
        ' default.
        Return o.Show(messageBoxText, caption, button, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
    End Function

    ''' <summary>フォーム上にメッセージボックスを表示する Show メソッド（簡易版）</summary>
    Public Shared Function Show(ByVal owner As IWin32Window, ByVal messageBoxText As String, _
                                ByVal caption As String, ByVal icon As MessageBoxIcon) As DialogResult
        Dim o As New MessageBoxEx(owner)
        Dim f As Form = CType(owner, Form)
        If f.WindowState = FormWindowState.Minimized Then
            f.WindowState = FormWindowState.Normal
        End If
        Return o.Show(messageBoxText, caption, MessageBoxButtons.OK, icon, MessageBoxDefaultButton.Button1)
    End Function

    ''' <summary>
    ''' The constructor is private, so instances exist only inside the shared Show overloads, each
    ''' used for a single box.
    ''' </summary>
    Private Sub New(ByVal window As IWin32Window)
        ' 外部からnew()できないように制限
        m_ownerWindow = window
    End Sub

    ''' <summary>表示位置を調整し、メッセージボックスを表示する（インスタンスメソッド）</summary>
    Private Function Show(ByVal messageBoxText As String, ByVal caption As String, ByVal button As MessageBoxButtons, ByVal icon As MessageBoxIcon, _
                                Optional ByVal DefaultButton As System.Windows.Forms.MessageBoxDefaultButton = System.Windows.Forms.MessageBoxDefaultButton.Button1) As DialogResult
        ' Any runtime error in the steps below is skipped and execution continues with the next
        ' statement, so the box is still shown even if hook setup fails.
        On Error Resume Next
        Dim hWnd As IntPtr = WinAPI.GetWindowLong(m_ownerWindow.Handle, WinAPI.GWL_HWNDPARENT)
        Dim threadId As IntPtr = WinAPI.GetCurrentThreadId()
        Dim proc As New WinAPI.HOOKPROC(AddressOf HookProc)
        ' Passing IntPtr.Zero for the module together with the current thread id installs a hook
        ' local to this thread, which is the thread MessageBox.Show creates its window on.
        m_hHook = WinAPI.SetWindowsHookEx(WinAPI.WH_CBT, proc, IntPtr.Zero, threadId)

        Dim showResult As DialogResult = MessageBox.Show(m_ownerWindow, messageBoxText, caption, button, icon, DefaultButton)
        ' KeepAlive keeps the hook delegate reachable until MessageBox.Show returns, so native
        ' code never calls into a collected delegate while the box is open.
        GC.KeepAlive(proc)
        Return showResult
    End Function

    ''' <summary>コールバック関数</summary>
    Private Function HookProc(ByVal nCode As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
        On Error Resume Next
        Dim result As IntPtr

        ' HCBT_ACTIVATE arrives just before a window is activated, with that window's handle in
        ' wParam; the first activation seen after installation is treated as the message box.
        If nCode = WinAPI.HCBT_ACTIVATE Then
            Dim rectParent As New WinAPI.RECT(0, 0, 0, 0)
            Dim rectMsgBox As New WinAPI.RECT(0, 0, 0, 0)
            WinAPI.GetWindowRect(m_ownerWindow.Handle, rectParent)
            WinAPI.GetWindowRect(wParam, rectMsgBox)
            Dim width As Integer = (rectMsgBox.Right - rectMsgBox.Left)
            Dim height As Integer = (rectMsgBox.Bottom - rectMsgBox.Top)
            ' Centering example: owner Left 100 and Right 900 with a box width of 300 gives 100 +
            ' 800/2 - 300/2 = 350; the division produces a Double that is rounded back to an
            ' Integer, so odd sizes land to within a pixel of center.
            Dim xLoc As Integer = CType(((rectParent.Left) + ((rectParent.Right - rectParent.Left)) / 2 - (width / 2)), Integer)
            Dim yLoc As Integer = CInt((rectParent.Top) + ((rectParent.Bottom - rectParent.Top)) / 2 - (height / 2))

            ' SWP_NOSIZE makes SetWindowPos ignore the zero width and height, and SWP_NOZORDER
            ' makes it ignore the zero insert-after handle, so only the position changes.
            WinAPI.SetWindowPos(wParam, 0, xLoc, yLoc, 0, 0, WinAPI.SWP_NOSIZE Or WinAPI.SWP_NOACTIVATE Or WinAPI.SWP_NOZORDER)

            result = WinAPI.CallNextHookEx(m_hHook, nCode, wParam, lParam)
            ' Unhooking after the first activation leaves later activations on this thread
            ' unaffected; zeroing the field marks that no hook remains.
            WinAPI.UnhookWindowsHookEx(m_hHook)
            m_hHook = IntPtr.Zero
            Return result
        Else
            ' Every other CBT event is passed to the next hook unchanged.
            result = WinAPI.CallNextHookEx(m_hHook, nCode, wParam, lParam)
            Return result
        End If
    End Function

End Class
