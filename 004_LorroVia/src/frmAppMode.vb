' Lets the user choose demo or normal settings: each button asks for OK/Cancel confirmation and,
' on OK, stores the choice in CommonValue.ApplicationSettingType and closes the form.
Imports Common
Public Class frmAppMode

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub
    Private Sub btnDemo_Click(sender As Object, e As EventArgs) Handles btnDemo.Click
        Confirm(Common.CommonValue.SettingType.Demo)
    End Sub

    Private Sub btnNormal_Click(sender As Object, e As EventArgs) Handles btnNormal.Click
        Confirm(Common.CommonValue.SettingType.Normal)
    End Sub
    Private Sub Confirm(st As Common.CommonValue.SettingType)
        Dim msg As String
        If st = Common.CommonValue.SettingType.Demo Then
            msg = "デモ仕様版として設定を行います。"
        Else
            msg = "通常版として設定を行います。"
        End If
        msg &= vbCrLf & "よろしいですか？"

        ' Cancel leaves the setting untouched and keeps the form open for another choice.
        If MessageBox.Show(msg, "確認", MessageBoxButtons.OKCancel) = DialogResult.OK Then
            Common.CommonValue.ApplicationSettingType = st
            Me.Close()
        End If
    End Sub
End Class
