Imports Common

''' <summary>売上伝票明細一覧（frmInputList の一種）</summary>
Public Class frmInputUriageMeiList
    Inherits frmInputList

    ''' <summary>フォームのインスタンス</summary>
    Private Shared instance As frmInputUriageMeiList = Nothing

    ''' <summary>
    ''' フォームのインスタンスを取得します
    ''' </summary>
    Public Shared Function GetInstance() As frmInputUriageMeiList
        ' Creates the form only when none is held or the held one is disposed; otherwise the same
        ' form comes back.
        If instance Is Nothing OrElse instance.IsDisposed Then
            instance = New frmInputUriageMeiList()
        End If
        Return instance
    End Function

    Private Sub Form_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' Reset on disposal so the shared field holds no dead form.
        instance = Nothing
    End Sub

    Public Sub New()
        ' Uriage with True; frmInputUriageList passes False.
        MyBase.New(CommonUtil.DenType.Uriage, True)
    End Sub

End Class
