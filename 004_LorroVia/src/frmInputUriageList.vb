Imports Common

''' <summary>売上伝票一覧（frmInputList の一種）</summary>
Public Class frmInputUriageList
    Inherits frmInputList

    ''' <summary>フォームのインスタンス</summary>
    Private Shared instance As frmInputUriageList = Nothing

    ''' <summary>
    ''' フォームのインスタンスを取得します
    ''' </summary>
    Public Shared Function GetInstance() As frmInputUriageList
        ' IsDisposed is checked as well as Nothing, so a disposed form is not handed back; a new
        ' one is made instead.
        If instance Is Nothing OrElse instance.IsDisposed Then
            instance = New frmInputUriageList()
        End If
        Return instance
    End Function

    Private Sub Form_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' Lets GetInstance create a fresh form after this one is disposed.
        instance = Nothing
    End Sub

    Public Sub New()
        ' Uriage with False, unlike frmInputUriageMeiList.
        MyBase.New(CommonUtil.DenType.Uriage, False)
    End Sub

End Class
