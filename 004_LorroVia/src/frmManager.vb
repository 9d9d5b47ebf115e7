' Runs a dialog for choosing the input person's code. On load it fills the code box and name label
' from the saved setting. Typed codes are checked against a Manager lookup, and OK saves a nonzero
' code to the settings file and shows the name on the owner's status bar. GetInstance hands out
' one shared form until its Disposed event clears the field. Enter moves focus between input
' controls, Escape closes the form, and dragging PanelEx1 moves the window.
Option Strict On

Imports Common
Imports Common.CommonUtil
Imports Common.Const.CommonConst
Imports CommLib.NET

''' <summary>
''' 担当者選択
''' </summary>
''' <remarks></remarks>
Public Class frmManager
    ''' <summary>
    ''' Cursor position inside PanelEx1 taken at mouse down; MouseMove shifts the form by how far
    ''' the cursor has moved from it.
    ''' </summary>
    Dim mousePoint As Point

#Region "staticなフォームでShowDialogする"
    Shared instance As frmManager = Nothing
    ''' <summary>
    ''' インスタンスの取得
    ''' </summary>
    Public Shared Function GetInstance() As frmManager
        ' The same form is returned on every call until Form_Disposed resets the field, after
        ' which a new one is built.
        If instance Is Nothing Then
            instance = New frmManager()
        End If
        Return instance
    End Function

    ''インスタンスを消す
    Private Sub Form_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        instance = Nothing
    End Sub
#End Region

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

#Region "KeyDownイベント"
    Private Sub frmManager_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    Dim moveNext As Boolean

                    ' Only these control types get Enter handling; with any other control focused,
                    ' Enter does nothing here.
                    If TypeOf Me.ActiveControl Is TextBoxEx OrElse TypeOf Me.ActiveControl Is ComboBox OrElse TypeOf Me.ActiveControl Is RadioButton OrElse TypeOf Me.ActiveControl Is CheckBox Then
                        '改行可能なテキストボックスで改行できる場合は自分に任せる
                        moveNext = False
                        If TypeOf Me.ActiveControl Is TextBox AndAlso CType(Me.ActiveControl, TextBox).Multiline Then
                            ' Within the Enter case KeyCode is never Down or Up, so this is true
                            ' only when Ctrl is held; moveNext then becomes True and the focus
                            ' move below is skipped, leaving Ctrl+Enter to the multiline box.
                            If (e.Modifiers And Keys.Control) = Keys.Control OrElse e.KeyCode = Keys.Down OrElse (e.KeyCode = Keys.Down OrElse e.KeyCode = Keys.Up) AndAlso CType(Me.ActiveControl, TextBox).GetLineFromCharIndex(CType(Me.ActiveControl, TextBox).SelectionStart) > 0 Then
                                moveNext = True
                            End If
                        End If

                        If moveNext = False Then
                            '自分で移動する
                            moveNext = If(e.Modifiers <> Keys.Shift AndAlso e.KeyCode <> Keys.Up, True, False)
                            ' The last argument wraps, so Enter on the last control goes back to
                            ' the first.
                            Me.SelectNextControl(Me.ActiveControl, moveNext, True, True, True)
                        End If
                    End If
                Case Keys.Escape
                    Me.Close()
            End Select

        Catch ex As Exception
            MessageBoxEx.Show(Me, "")
            Exit Sub
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' フォームの初期化
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmManager_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Initialize()
        ' Initialize clears both controls first, then they are refilled from the saved code and
        ' its looked-up name.
        txtTantoCode.Text = SettingsMain.Setting.InputManagerCode.ToString
        lblTantoNm.Text = GetTanto(SettingsMain.Setting.InputManagerCode.ToString)
    End Sub

    Private Sub frmManager_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        '担当者
        txtTantoCode.SelectAll()
        txtTantoCode.Focus()
    End Sub

    ''' <summary>
    ''' ボタン「OK」押下処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' A code that converts to 0 counts as no choice: a warning is shown, the setting is left
        ' alone and focus goes back to the code box.
        If Convert.ToInt32(Nz(NumConv(txtTantoCode.Text), 0)) <> 0 Then
            SettingsMain.Setting.InputManagerCode = Convert.ToInt32(Nz(NumConv(txtTantoCode.Text), 0))
            ' Writing to the XML file as well makes the next Load start from this code.
            SettingsMain.EditToXmlFile("InputManagerCode", SettingsMain.Setting.InputManagerCode.ToString)
            'メインのステータスバーに表示
            If TypeOf Me.Owner Is frmMain Then
                ' The status bar is updated only when the dialog was opened with a frmMain owner.
                CType(Me.Owner, frmMain).StatusManagerName = "担当者:" & GetTanto(SettingsMain.Setting.InputManagerCode.ToString)
            End If
            Me.Close()
        Else
            MessageBoxEx.Show(Me, "担当者を選択して下さい。")
            txtTantoCode.SelectAll()
            txtTantoCode.Focus()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' 担当者コードから担当者名を検索する処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtTantoCode_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTantoCode.Validating
        ' An empty box skips the lookup and does not cancel, so focus may leave it; OK then
        ' decides.
        If String.IsNullOrEmpty(txtTantoCode.Text) Then
        Else
            Dim obj As New Manager
            '担当者コード
            If obj.Read(txtTantoCode.Text) Then
                lblTantoNm.Text = obj.Name1
            Else
                ' For an unknown code, the saved code and its name are put back if that code is
                ' found, and e.Cancel keeps focus in the box.
                MessageBoxEx.Show(Me, "担当者登録が見つかりません。" & vbCrLf & "変更せずに終了する場合は×を押して下さい。", "未登録", MessageBoxButtons.OK)
                If obj.Read(Convert.ToString(SettingsMain.Setting.InputManagerCode)) Then
                    txtTantoCode.Text = SettingsMain.Setting.InputManagerCode.ToString
                    lblTantoNm.Text = obj.Name1
                End If
                e.Cancel = True
            End If
            ' The Manager object is disposed after both the found and the not-found branch.
            obj.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' ボタン「キャンセル」押下処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' 変数等の初期化処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Initialize()
        txtTantoCode.Clear()
        lblTantoNm.Text = ""
    End Sub

    Private Sub PanelEx1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelEx1.MouseDown
        mousePoint = New Point(e.X, e.Y)
    End Sub

    Private Sub PanelEx1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelEx1.MouseMove
        ' Press at (10,5), then move to (14,5) with the left button down: Left grows by 4, and the
        ' panel moves with the form, so the offset stays a delta.
        If (e.Button And Windows.Forms.MouseButtons.Left) = Windows.Forms.MouseButtons.Left Then
            Me.Left += e.X - mousePoint.X
            Me.Top += e.Y - mousePoint.Y
        End If
    End Sub
End Class
