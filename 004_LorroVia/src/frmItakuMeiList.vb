Imports Common

''' <summary>委託伝票明細一覧（frmInputList の一種）</summary>
Public Class frmItakuMeiList
    Inherits frmInputList

    ''' <summary>フォームのインスタンス</summary>
    Private Shared instance As frmItakuMeiList = Nothing

    ''' <summary>
    ''' フォームのインスタンスを取得します
    ''' </summary>
    Public Shared Function GetInstance() As frmItakuMeiList
        ' A single form is shared: it is rebuilt only when absent or disposed.
        If instance Is Nothing OrElse instance.IsDisposed Then
            instance = New frmItakuMeiList()
        End If
        Return instance
    End Function

    Private Sub Form_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' Forgetting the disposed form makes the next GetInstance call build a new one.
        instance = Nothing
    End Sub

    Public Sub New()
        ' Itaku slip type with True, as the other 明細 lists pass.
        MyBase.New(CommonUtil.DenType.Itaku, True)
    End Sub

End Class
