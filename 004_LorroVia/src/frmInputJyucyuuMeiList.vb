Imports Common

''' <summary>受注伝票明細一覧（frmInputList の一種）</summary>
Public Class frmInputJyucyuuMeiList
    Inherits frmInputList

    ''' <summary>フォームのインスタンス</summary>
    Private Shared instance As frmInputJyucyuuMeiList = Nothing

    ''' <summary>
    ''' フォームのインスタンスを取得します
    ''' </summary>
    Public Shared Function GetInstance() As frmInputJyucyuuMeiList
        ' A disposed instance is replaced, so reopening the menu after closing gives a fresh list.
        If instance Is Nothing OrElse instance.IsDisposed Then
            instance = New frmInputJyucyuuMeiList()
        End If
        Return instance
    End Function

    Private Sub Form_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        instance = Nothing
    End Sub

    Public Sub New()
        ' Jyucyuu with True lists one row per 受注 slip line, joined from t_JyucyuuDen and
        ' t_JyucyuuDenMei. The condition applies to each line directly.
        MyBase.New(CommonUtil.DenType.Jyucyuu, True)
    End Sub

End Class
