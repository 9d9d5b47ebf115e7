' Non-selectable button that rescales its font on every resize to 70% of its smaller side,
' converted from pixels to points with the screen DPI. The font it creates is kept in resizedFont,
' and the previous one is disposed when it is replaced.
Option Strict On
''' <summary>
''' サイズによってフォントサイズを変更する事の出来るButtonの拡張クラス
''' </summary>
Public Class ResizeFontButton
    Inherits System.Windows.Forms.Button

#Region "コンストラクタ"

    Public Sub New()
        MyBase.New()
        ' フォーカスされない様にする
        MyBase.SetStyle(ControlStyles.Selectable, False)
    End Sub

#End Region

#Region "OnResize"

    ' OnResize で作成したフォント
    Private resizedFont As Font

    'サイズ変更時にフォントサイズも変更する
    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)

        Dim pt As Single
        ' A 120x30 button at 96 DPI uses its height: 30*72/96 = 22.5 pt, times 0.7 gives 15.75 pt.
        If Me.Height < Me.Width Then
            pt = PixelsToPoints(Me.Height, True)
        Else
            pt = PixelsToPoints(Me.Width, False)
        End If

        ' A zero size gives 0 pt, which the Font constructor would reject.
        If pt > 0 Then
            Dim newFont As New Font(Me.Font.FontFamily, pt * 0.7F, Me.Font.Style)
            Me.Font = newFont
            ' An equal font is not taken, and the one in use stays.
            If Me.Font Is newFont Then
                If resizedFont IsNot Nothing Then resizedFont.Dispose()
                resizedFont = newFont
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
