''' <summary>
''' Prompts for one line of text in a dialog centred on its owner and returns it through StrText,
''' either once or repeatedly. In continuous mode each non-empty entry, confirmed by the button or
''' by Enter, is pushed into the owner's active MDI child when that child is named F_Barcode, and
''' the box is cleared for the next entry. The button caption also serves as state: TextChanged
''' shows "閉じる" while the box is empty and "O K" otherwise, and the click handler closes the dialog
''' whenever the caption reads "閉じる".
''' </summary>
Public Class F_InputText

    Private _StrText As String
    Private _ContinuousInput As Boolean
    Private _ButtonName As String
    Public Sub New(ByVal frmTitle As String _
                     , ByVal defaultText As String _
                     , ByVal isContinuous As Boolean _
                     , ByVal buttonNm As String)

        ' この呼び出しはデザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

        Me.Text = frmTitle
        Me.StrText = defaultText
        txtItem.Text = defaultText
        Me.ContinuousInput = isContinuous
        Me.ButtonName = buttonNm
        ' Set after txtItem.Text, whose TextChanged has already replaced the caption, so the
        ' caller's button name is shown until the user edits the box.
        btnOK.Text = buttonNm
    End Sub
    Public Sub New()

        ' この呼び出しはデザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
    End Sub

    Public Property ContinuousInput() As Boolean
        Get
            Return _ContinuousInput
        End Get
        Set(ByVal value As Boolean)
            _ContinuousInput = value
        End Set
    End Property
    Public Property ButtonName() As String
        Get
            Return _ButtonName
        End Get
        Set(ByVal value As String)
            _ButtonName = value
        End Set
    End Property
    Public Property StrText() As String
        Get
            Return _StrText
        End Get
        Set(ByVal value As String)
            _StrText = value
        End Set
    End Property

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        StrText = txtItem.Text
        If Me.btnOK.Text = "閉じる" Then
            Me.Close()
        Else
            If Me.ContinuousInput Then
                If String.IsNullOrEmpty(StrText) Then
                    Me.Close()
                Else
                    If Me.Owner.ActiveMdiChild.Name = "F_Barcode" Then
                        CType(Me.Owner.ActiveMdiChild, F_Barcode).ScanCode = StrText
                    End If
                End If
                ' Clearing the box fires TextChanged, which turns the button back into "閉じる", so a
                ' second click on the empty box closes the dialog.
                txtItem.Text = ""
            Else
                Me.Close()
            End If
        End If
    End Sub

    Private Sub F_InputText_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            StrText = txtItem.Text
            If Me.ContinuousInput Then
                If Me.Owner.ActiveMdiChild.Name = "F_Barcode" Then
                    CType(Me.Owner.ActiveMdiChild, F_Barcode).ScanCode = StrText
                End If
                txtItem.Text = ""
            Else
                Me.Close()
            End If
        ElseIf e.KeyChar = ChrW(Keys.Escape) Then
            Me.Close()
        End If
    End Sub

    Private Sub F_InputText_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Integer division centres the dialog on the owner, which must be set: an owner at X=100
        ' that is 800 wide and a dialog 300 wide give X = 100 + 500\2 = 350.
        Me.Location = New Point(Me.Owner.Location.X + (Me.Owner.Width - Me.Width) \ 2, Me.Owner.Location.Y + (Me.Owner.Height - Me.Height) \ 2)
    End Sub


    Private Sub txtItem_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtItem.TextChanged
        If Me.txtItem.Text.Length > 0 Then
            btnOK.Text = "O K"
        Else
            btnOK.Text = "閉じる"
        End If
    End Sub
End Class
