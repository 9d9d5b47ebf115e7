Imports System.Runtime.InteropServices

''' <summary>
''' Win32 の宣言（MessageBoxEx がメッセージボックスをオーナーの中央に移すための CBT フック）
''' </summary>
Public Class WinAPI

    ''' <summary>
    ''' GetWindowLong reads a window's owner through this index.
    ''' </summary>
    Public Const GWL_HWNDPARENT As Integer = -8
    Public Const WH_CBT As Integer = 5
    ''' <summary>
    ''' A CBT hook receives this code just before a window, such as a new message box, is activated.
    ''' </summary>
    Public Const HCBT_ACTIVATE As Integer = 5
    ''' <summary>
    ''' These flags are combined with Or so that SetWindowPos moves a window without resizing it,
    ''' changing its Z order, or activating it.
    ''' </summary>
    Public Const SWP_NOSIZE As Integer = &H1
    Public Const SWP_NOZORDER As Integer = &H4
    Public Const SWP_NOACTIVATE As Integer = &H10

    ''' <summary>
    ''' The delegate instance passed to SetWindowsHookEx must stay referenced until
    ''' UnhookWindowsHookEx. Otherwise the garbage collector can free it while Windows still calls
    ''' it.
    ''' </summary>
    Public Delegate Function HOOKPROC(ByVal nCode As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr

    ''' <summary>
    ''' Sequential layout keeps the four fields in Win32 RECT order, so GetWindowRect can fill this
    ''' structure directly.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Public Structure RECT
        Public Left As Integer
        Public Top As Integer
        Public Right As Integer
        Public Bottom As Integer
        Public Sub New(ByVal left As Integer, ByVal top As Integer, ByVal right As Integer, ByVal bottom As Integer)
            Me.Left = left
            Me.Top = top
            Me.Right = right
            Me.Bottom = bottom
        End Sub
    End Structure

    ''' <summary>
    ''' Auto picks the ANSI or Unicode entry point by platform. The result is IntPtr, so window
    ''' handles are not truncated.
    ''' </summary>
    Declare Auto Function GetWindowLong Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal nIndex As Integer) As IntPtr
    Declare Function GetCurrentThreadId Lib "kernel32.dll" () As Integer
    Declare Auto Function SetWindowsHookEx Lib "user32.dll" (ByVal idHook As Integer, ByVal lpfn As HOOKPROC, ByVal hMod As IntPtr, ByVal dwThreadId As Integer) As IntPtr
    Declare Function GetWindowRect Lib "user32.dll" (ByVal hWnd As IntPtr, ByRef lpRect As RECT) As Boolean
    Declare Function SetWindowPos Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal hWndInsertAfter As IntPtr, ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal uFlags As Integer) As Boolean
    ''' <summary>
    ''' A hook procedure passes codes it does not handle on through CallNextHookEx, so other hooks
    ''' in the chain still run.
    ''' </summary>
    Declare Function CallNextHookEx Lib "user32.dll" (ByVal hhk As IntPtr, ByVal nCode As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
    Declare Function UnhookWindowsHookEx Lib "user32.dll" (ByVal hhk As IntPtr) As Boolean

End Class
