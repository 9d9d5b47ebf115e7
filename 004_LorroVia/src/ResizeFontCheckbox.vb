' Check box, excluded from focus, whose font is resized to 80% of its shorter side in points each
' time it is resized. OnResize picks the dimension and the matching DPI axis, PixelsToPoints reads
' the DPI from a temporary Graphics, and m_ResizedFont holds the one font this control created so
' it can be disposed when a newer one replaces it.
Option Strict On
Public Class ResizeFontCheckbox
    Inherits System.Windows.Forms.CheckBox

    ' OnResizeで作成したフォント
    Private m_ResizedFont As Font

#Region "コンストラクタ"

    Public Sub New()
        MyBase.New()
        ' フォーカスされない様にする
        MyBase.SetStyle(ControlStyles.Selectable, False)
    End Sub

#End Region

#Region "OnResizeオーバーライド"

    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)

        Dim pt As Single
        If Me.Height < Me.Width Then
            pt = PixelsToPoints(Me.Height, True)
        Else
            pt = PixelsToPoints(Me.Width, False)
        End If
        If pt > 0 Then
            Dim newFont As New Font(Me.Font.FontFamily, pt * 0.8F, Me.Font.Style)
            Me.Font = newFont
            ' An equal font is not taken, and the one in use stays.
            If Me.Font Is newFont Then
                ' The original font was not created here, so only a previously generated one is
                ' disposed.
                If m_ResizedFont IsNot Nothing Then m_ResizedFont.Dispose()
                m_ResizedFont = newFont
            Else
                newFont.Dispose()
            End If
        End If

        MyBase.OnResize(e)
    End Sub

#End Region

#Region "ピクセルをポイントに変換"

    Private Function PixelsToPoints(ByVal Pixels As Single, ByVal fVertical As Boolean) As Single
        Dim g As Graphics = Me.CreateGraphics()
        Dim ldpi As Single
        If fVertical = True Then
            ldpi = g.DpiY
        Else
            ldpi = g.DpiX
        End If

        g.Dispose()

        '・・・・・ポイントへの変換公式（pixels/ resolution * 72 pt/inch）
        Return Pixels * 72 / ldpi
    End Function

#End Region

End Class
