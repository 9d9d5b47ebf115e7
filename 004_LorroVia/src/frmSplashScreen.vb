Imports Common

''' <summary>
''' 起動時のスプラッシュ画面。StartProgram shows it while it checks the settings, the databases
''' and the connection, writing each step into lblStatus, and fades it out before the main window.
''' </summary>
Public Class frmSplashScreen

    Private Sub frmSplashScreen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.lblAppName.Text = SettingsMain.Setting.AppName
    End Sub

End Class
