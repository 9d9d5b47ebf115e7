''' <summary>
''' 顧客情報のカラー・レベル設定。FormCustomerInfo sets kColor and kLevel from the card, shows this
''' dialog and reads both back: OK hands back the colour and level chosen here, Cancel the ones
''' it was given.
''' </summary>
Public Class FormColor

    ''' <summary>カラー</summary>
    Public Property kColor As Color = Color.White
    ''' <summary>レベル</summary>
    Public Property kLevel As Integer = 1

    ''' <summary>色見本（クリックで選択）</summary>
    Private ReadOnly PresetColors As Color() = {Color.White, Color.LightPink, Color.LightYellow, Color.PaleGreen, _
                                                  Color.LightSkyBlue, Color.Plum, Color.Orange, Color.Tomato}

    Public Sub New()

        ' この呼び出しはデザイナで必要です。
        InitializeComponent()

        ' Each preset becomes a flat button. The click handler takes the button's BackColor as the
        ' chosen colour.
        For Each c As Color In PresetColors
            Dim btn As New Button
            btn.BackColor = c
            btn.FlatStyle = FlatStyle.Flat
            btn.Size = New Size(40, 40)
            btn.Margin = New Padding(3)
            AddHandler btn.Click, AddressOf ColorButton_Click
            Me.flpColors.Controls.Add(btn)
        Next
    End Sub

    Private Sub FormColor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Clamps kLevel into the control's range, because setting Value outside Minimum and
        ' Maximum throws. For example, if Minimum is 1, a kLevel of 0 shows 1.
        Me.nudLevel.Value = Math.Max(Me.nudLevel.Minimum, Math.Min(Me.nudLevel.Maximum, kLevel))
        SetPreview(kColor)
    End Sub

    Private Sub SetPreview(ByVal c As Color)
        ' The preview label's BackColor holds the current choice, and btnOK_Click reads it back as
        ' kColor.
        Me.lblPreview.BackColor = c
        Me.lblPreview.Text = Me.nudLevel.Value.ToString
    End Sub

    Private Sub ColorButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SetPreview(DirectCast(sender, Button).BackColor)
    End Sub

    Private Sub btnOther_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOther.Click
        Using cd As New ColorDialog
            ' The dialog opens on the colour shown in the preview. Cancelling it leaves the
            ' preview unchanged.
            cd.Color = Me.lblPreview.BackColor
            cd.FullOpen = True
            If cd.ShowDialog(Me) = DialogResult.OK Then SetPreview(cd.Color)
        End Using
    End Sub

    Private Sub nudLevel_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudLevel.ValueChanged
        Me.lblPreview.Text = Me.nudLevel.Value.ToString
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        kColor = Me.lblPreview.BackColor
        kLevel = CInt(Me.nudLevel.Value)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' kColor and kLevel are not touched, so the caller reads back the values it passed in.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
