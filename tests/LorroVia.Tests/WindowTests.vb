Imports Common

''' <summary>
''' Windows shown and hidden through Common's user32 calls.
''' </summary>
Public Class WindowTests

    ''' <summary>
    ''' StartProgram fades the splash out with AnimateWindow before the main window opens; it must
    ''' not stay on the screen.
    ''' </summary>
    <Fact>
    Public Sub SplashIsHiddenByAnimateWindow()
        Using splash As New Form
            splash.Show()
            Application.DoEvents()

            Assert.True(CommonUtil.AnimateWindow(splash.Handle, 100, CommonUtil.AnimateWindowFlags.AW_HIDE Or CommonUtil.AnimateWindowFlags.AW_BLEND))

            Assert.False(splash.Visible)
        End Using
    End Sub

End Class
