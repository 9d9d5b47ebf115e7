Imports Common

''' <summary>仕入伝票一覧（frmInputList の一種）</summary>
Public Class frmInputShiireList
    Inherits frmInputList

    ''' <summary>フォームのインスタンス</summary>
    Private Shared instance As frmInputShiireList = Nothing

    ''' <summary>
    ''' フォームのインスタンスを取得します
    ''' </summary>
    Public Shared Function GetInstance() As frmInputShiireList
        ' A missing or disposed instance is replaced; otherwise the open form is returned, so
        ' there is one per class.
        If instance Is Nothing OrElse instance.IsDisposed Then
            instance = New frmInputShiireList()
        End If
        Return instance
    End Function

    Private Sub Form_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' Cleared on disposal so GetInstance builds afresh.
        instance = Nothing
    End Sub

    Public Sub New()
        ' Shiire with False; frmInputShiireMeiList differs only by passing True.
        MyBase.New(CommonUtil.DenType.Shiire, False)
    End Sub

End Class
