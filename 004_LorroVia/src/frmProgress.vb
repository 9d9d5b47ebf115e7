''' <summary>
''' 処理中の進捗表示。A long loop creates it with the form it belongs to, shows it modelessly,
''' moves Value towards Maximum and polls Canceled between rows (with Application.DoEvents, so the
''' cancel button is heard); disposing it closes it.
''' </summary>
Public Class frmProgress

    Private _BaseForm As Form
    Private _Canceled As Boolean = False

    Public Sub New(ByVal owner As Form)

        ' この呼び出しはデザイナで必要です。
        InitializeComponent()

        _BaseForm = owner
        ' An MDI child cannot own a top-level window; its MDI parent does.
        If owner IsNot Nothing AndAlso owner.IsMdiChild Then owner = owner.MdiParent
        If owner IsNot Nothing AndAlso Not owner.IsDisposed Then Me.Owner = owner
    End Sub

    ''' <summary>進捗の値（0からMaximumまで）</summary>
    Public Property Value() As Integer
        Get
            Return Me.ProgressBar1.Value
        End Get
        Set(ByVal value As Integer)
            ' A caller counting past its Maximum stays at the end of the bar instead of failing.
            Me.ProgressBar1.Value = Math.Max(Me.ProgressBar1.Minimum, Math.Min(value, Me.ProgressBar1.Maximum))
            Me.ProgressBar1.Update()
        End Set
    End Property

    ''' <summary>進捗の最大値</summary>
    Public Property Maximum() As Integer
        Get
            Return Me.ProgressBar1.Maximum
        End Get
        Set(ByVal value As Integer)
            If value < 0 Then value = 0
            If Me.ProgressBar1.Value > value Then Me.ProgressBar1.Value = value
            Me.ProgressBar1.Maximum = value
        End Set
    End Property

    ''' <summary>処理内容の表示</summary>
    Public Property StatusText() As String
        Get
            Return Me.lblStatus.Text
        End Get
        Set(ByVal value As String)
            Me.lblStatus.Text = value
            Me.lblStatus.Update()
        End Set
    End Property

    ''' <summary>キャンセルボタンの表示</summary>
    Public Property ShowCancelButton() As Boolean
        Get
            Return Me.btnCancel.Visible
        End Get
        Set(ByVal value As Boolean)
            Me.btnCancel.Visible = value
        End Set
    End Property

    ''' <summary>キャンセルボタンが押されたか</summary>
    Public ReadOnly Property Canceled() As Boolean
        Get
            Return _Canceled
        End Get
    End Property

    Private Sub frmProgress_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Centred on the form the work belongs to, or on the screen when there is none.
        Dim area As Rectangle = Screen.PrimaryScreen.WorkingArea
        If _BaseForm IsNot Nothing AndAlso Not _BaseForm.IsDisposed AndAlso _BaseForm.Visible Then
            area = _BaseForm.RectangleToScreen(_BaseForm.ClientRectangle)
        End If
        Me.Location = New Point(area.X + (area.Width - Me.Width) \ 2, area.Y + (area.Height - Me.Height) \ 2)
    End Sub

    Private Sub frmProgress_HandleDestroyed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.HandleDestroyed
        ' Once closed it gives the focus back to the form the work belongs to, as Windows does (Mono leaves it nowhere).
        If _BaseForm IsNot Nothing AndAlso Not _BaseForm.IsDisposed Then _BaseForm.Activate()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        _Canceled = True
        Me.btnCancel.Enabled = False
        Me.StatusText = "キャンセルしています...."
    End Sub

End Class
