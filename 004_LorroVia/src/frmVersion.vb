' Hands out one shared version-info window through GetInstance, which creates it lazily and is
' reset by the Disposed handler. On load, it fills its labels with the application version, the
' app name, and HbInfo's user, company, database and server details.
Imports Common

''' <summary>
''' フォームの表示
''' </summary>
''' <remarks>
''' フォームは画面に１つだけ
''' </remarks>
Public Class frmVersion

    '' 現在のフォームインスタンス
    Private Shared instance As frmVersion = Nothing

    ''' <summary>
    ''' フォームインスタンス取得
    ''' </summary>
    ''' <returns>フォームインスタンス</returns>
    Public Shared Function GetInstance() As frmVersion

        ' Builds a fresh form when none exists yet or the previous one was disposed.
        If instance Is Nothing Then
            instance = New frmVersion()
        End If
        Return instance

    End Function

    Private Sub Form_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed

        ' Clearing the reference stops GetInstance from returning a disposed form that can no
        ' longer be shown.
        instance = Nothing

    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.Close()
    End Sub

    Private Sub frmVersion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The labels are filled on Load, so each new instance reads the current values when it is
        ' first shown.
        Me.lblVersion.Text = CommonValue.ApplicationVersion
        Me.lblAppName.Text = SettingsMain.Setting.AppName
        Me.lblUserName.Text = HbInfo.UserName
        Me.lblDataCode.Text = HbInfo.DataCode
        Me.lblCompanyName.Text = HbInfo.CompanyName
        Me.lblAddress1.Text = HbInfo.CompanyAddress1
        Me.lblAddress2.Text = HbInfo.CompanyAddress2
        Me.lblTelNo.Text = HbInfo.CompanyTel
        Me.lblDatabaseName.Text = HbInfo.HbDatabaseName
        Me.lblServerName.Text = HbInfo.ServerName


    End Sub

End Class
