Imports Common

''' <summary>発注伝票明細一覧（frmInputList の一種）</summary>
Public Class frmInputHatcyuuMeiList
    Inherits frmInputList

    ''' <summary>フォームのインスタンス</summary>
    Private Shared instance As frmInputHatcyuuMeiList = Nothing

    ''' <summary>
    ''' フォームのインスタンスを取得します
    ''' </summary>
    Public Shared Function GetInstance() As frmInputHatcyuuMeiList
        ' A disposed instance is replaced, so reopening the menu after closing gives a fresh list.
        If instance Is Nothing OrElse instance.IsDisposed Then
            instance = New frmInputHatcyuuMeiList()
        End If
        Return instance
    End Function

    Private Sub Form_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        instance = Nothing
    End Sub

    Public Sub New()
        ' Hatcyuu with True lists one row per 発注 slip line. The condition applies directly to the
        ' lines, and the rows are ordered by slip number and then line.
        MyBase.New(CommonUtil.DenType.Hatcyuu, True)
    End Sub

End Class
