' Lays a PictureBox over a form as a busy indicator, optionally over a still snapshot of the form.
' Start calls CreateWaitForm, which captures the window with PrintWindow and crops its client area
' into screen. It then adds a new box, either covering the client area with that snapshot or
' centred at WaitBoxSize, and Start shows it and starts a 100 ms timer. Each tick invalidates the
' box, and when ShowMessageAndWaitObject is set its Paint handler draws a white wash, eight
' rotating balls and the WaitString label. Stop hides the box and restores the title-bar buttons.
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D

Public Class WaitDisplay
    Implements IDisposable

    Public Property ShowMessageAndWaitObject As Boolean
    Public Property FormEnabled As Boolean
    Public Property IsAllCovered As Boolean
    Public Property WaitString As String
    Public Property BallSize As Single
    Public Property CircleSize As Single
    Public Property WaitBoxSize As Size

    ''' <summary>
    ''' Advanced once per Paint and wrapped to 0..7. Each step turns every ball a further 45
    ''' degrees, so the pattern repeats every eight repaints.
    ''' </summary>
    Private animcount As Integer
    Private screen As Bitmap
    Private pctbox As PictureBox
    Private _form As Form
    Private timer As Timer

    ''' <summary>
    ''' form を覆う待機表示。既定はフォーム全体を覆い、回転する玉とメッセージを表示する。
    ''' </summary>
    Public Sub New(ByVal form As Form)
        _form = form
        timer = New Timer()
        ShowMessageAndWaitObject = True
        FormEnabled = False
        IsAllCovered = True
        WaitString = ""
        BallSize = 6
        CircleSize = 60
        WaitBoxSize = New Size(200, 150)
    End Sub

    ''' <summary>
    ''' This runs on every Start, so each call replaces the previous PictureBox on the form and its
    ''' Tick handler.
    ''' </summary>
    Private Sub CreateWaitForm()

        '現在のフォームのハンドルを取得し、hDCを取得する
        Dim bmpAll As New Bitmap(_form.Width, _form.Height)
        Dim g As Graphics = Graphics.FromImage(bmpAll)
        ' The Graphics cannot be used while its HDC is held, so ReleaseHdc comes before Dispose.
        ' PrintWindow with flags 0 draws the whole window, frame and caption included.
        Dim Hdc1 As IntPtr = g.GetHdc
        '取得したHDCをビットマップに転送し後片付け
        PrintWindow(_form.Handle, Hdc1, 0)
        g.ReleaseHdc(Hdc1)
        g.Dispose()

        'フォームのクライアント領域を中央にくるように画面から切り取る
        Dim mbounds As Rectangle = _form.Bounds
        mbounds.X = 0
        mbounds.Y = 0
        Dim cbounds As Rectangle = _form.ClientRectangle
        ' Assumes equal side and bottom borders: an 816x489 window with an 800x450 client area and
        ' a 23 px caption gives X = 8 and Y = (489-450-23)/2 + 23 = 31.
        Dim new_rect As New Rectangle( _
            CInt((mbounds.Width - cbounds.Width) / 2.0), _
            CInt((mbounds.Height - cbounds.Height - SystemInformation.CaptionHeight) / 2.0 + SystemInformation.CaptionHeight), _
            cbounds.Width, cbounds.Height)
        '画面イメージの作成
        If pctbox IsNot Nothing Then
            pctbox.Dispose()
            pctbox = Nothing
        End If
        ' The previous box, which may hold screen as its BackgroundImage, is disposed just above,
        ' so the old bitmap is out of use when freed.
        If screen IsNot Nothing Then screen.Dispose()
        screen = New Bitmap(_form.ClientSize.Width, _form.ClientSize.Height)
        g = Graphics.FromImage(screen)
        '作成したフォームから必要なクライアント部分のみを転送
        g.DrawImage(bmpAll, cbounds, new_rect, GraphicsUnit.Pixel)
        g.Dispose()
        '後片付け
        bmpAll.Dispose()

        '待機画面用のPictureBoxを作成
        pctbox = New PictureBox()
        '待機中メッセージが必要な場合ペイントイベントを追加しておく
        If Me.ShowMessageAndWaitObject Then
            AddHandler pctbox.Paint, AddressOf PictureBox_Paint
        End If

        If IsAllCovered Then
            pctbox.Bounds = _form.ClientRectangle
            '作成したフォームの画面イメージをバックグラウンドにセット
            pctbox.BackgroundImage = screen
        Else
            pctbox.Size = Me.WaitBoxSize
            ' Integer division centres it: an 800x450 client area and the default 200x150 box give
            ' X = 300, Y = 150. This box gets no snapshot background.
            pctbox.Bounds = New Rectangle(_form.ClientSize.Width \ 2 - pctbox.Width \ 2, _form.ClientSize.Height \ 2 - pctbox.Height \ 2, pctbox.Width, pctbox.Height)
        End If

        'フォームに追加する
        _form.Controls.Add(pctbox)
        'Z-Orderを一番上にする
        pctbox.BringToFront()

        ' Removing before adding keeps one Tick subscription however often Start runs, so each
        ' tick invalidates once.
        RemoveHandler timer.Tick, AddressOf Timer_Tick
        AddHandler timer.Tick, AddressOf Timer_Tick
        timer.Interval = 100
        timer.Stop()

        '非表示に
        pctbox.Visible = False

    End Sub

    Private Sub PictureBox_Paint(sender As Object, e As PaintEventArgs)

        '回転用カウントをアップ
        animcount += 1
        If (animcount = 8) Then animcount = 0


        '線をアンチエイリアスに(文字はClearTypeに)
        Dim g As Graphics = e.Graphics
        g.SmoothingMode = SmoothingMode.AntiAlias
        Dim bg As New SolidBrush(Color.FromArgb(128, Color.White))
        g.FillRectangle(bg, pctbox.ClientRectangle)
        bg.Dispose()

        Dim ballbrush As New SolidBrush(Color.Blue)
        '円の中心までの距離(円周上に配置しているわけではない)
        Dim x As Single = CSng((pctbox.Width - CircleSize) / 2.0)
        Dim y As Single = CSng((pctbox.Height - CircleSize) / 2.0)
        For i As Integer = 1 To 8
            '円の大きさを8段階にする
            Dim currentsize As Single = BallSize * (i * 0.114285715F + 0.2F)
            '回転・平行移動用Matrixオブジェクトの作成
            Dim mtrx As New Matrix()
            '移動・回転
            mtrx.Translate(CircleSize / 3, 0, MatrixOrder.Append)
            ' With Append the ball is moved CircleSize / 3 along x, then rotated about the origin,
            ' then shifted to the box centre. It therefore sits on a circle of radius 20 px by
            ' default.
            mtrx.Rotate(45 * (i + animcount), MatrixOrder.Append)
            '移動
            mtrx.Translate(CircleSize / 2 + x, CircleSize / 2 + y, MatrixOrder.Append)
            '座標変換Matrixの設定
            g.Transform = mtrx
            '回転
            g.FillEllipse(ballbrush, -currentsize, -currentsize, currentsize * 2, currentsize * 2)
            mtrx.Dispose()
        Next
        '座標変換を元に戻す
        g.ResetTransform()
        ballbrush.Dispose()

        ''背景を作成
        Dim sf As New StringFormat()
        sf.Alignment = StringAlignment.Center

        Dim MeasureFont = New Font("MS Pゴシック", 9, FontStyle.Bold)
        Dim size As SizeF = g.MeasureString(Me.WaitString, MeasureFont, 1000, sf)
        Dim w As Single = 30
        Dim h As Single = 10

        '縦マージン
        Dim margin_y As Single = 30

        ' The grey label is the text plus 30 px wide and 10 px high, centred horizontally with its
        ' top 30 px below the box centre. DrawString adds h / 2 to inset the text 5 px.
        g.FillRectangle(Brushes.Gray,
            pctbox.Width \ 2 - (size.Width + w) / 2, _
            pctbox.Height \ 2 + margin_y, _
            size.Width + w, _
            size.Height + h
            )

        g.DrawString(Me.WaitString, MeasureFont, Brushes.White, pctbox.Width \ 2, pctbox.Height \ 2 + margin_y + (h / 2), sf)
        MeasureFont.Dispose()
        sf.Dispose()

    End Sub

    Public Function Start() As Boolean

        Call CreateWaitForm()

        ' FormEnabled False, the default, hides these buttons during the wait. Stop sets both to
        ' True whatever they were before.
        _form.ControlBox = Me.FormEnabled
        _form.MinimizeBox = Me.FormEnabled


        pctbox.Visible = True
        timer.Start()

    End Function

    Public Function [Stop]() As Boolean
        _form.ControlBox = True
        _form.MinimizeBox = True

        If (pctbox IsNot Nothing) Then
            pctbox.Visible = False
        End If
        timer.Stop()
    End Function
#Region "Timer Tickイベント"
    Private Sub Timer_Tick(sender As Object, e As EventArgs)

        pctbox.Invalidate()

    End Sub
#End Region


#Region "Dispose"

    Private Declare Function PrintWindow Lib "user32" (ByVal hwnd As IntPtr, ByVal hdcBlt As IntPtr, ByVal nFlags As UInt32) As Boolean

    Private disposedValue As Boolean = False        ' 重複する呼び出しを検出するには

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Only managed objects are held, so nothing is freed when disposing is False.
        ' disposedValue makes repeat calls do nothing.
        If Not Me.disposedValue Then
            If disposing Then
                If pctbox IsNot Nothing Then
                    pctbox.Dispose()
                    pctbox = Nothing
                End If
                If timer IsNot Nothing Then
                    timer.Dispose()
                    timer = Nothing
                End If
                If screen IsNot Nothing Then
                    screen.Dispose()
                    screen = Nothing
                End If
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' このコードは、破棄可能なパターンを正しく実装できるように Visual Basic によって追加されました。
    Public Sub Dispose() Implements IDisposable.Dispose
        ' このコードを変更しないでください。クリーンアップ コードを上の Dispose(ByVal disposing As Boolean) に記述します。
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
