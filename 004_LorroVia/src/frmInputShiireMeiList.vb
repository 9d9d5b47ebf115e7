Imports Common

''' <summary>仕入伝票明細一覧（frmInputList の一種）</summary>
Public Class frmInputShiireMeiList
    Inherits frmInputList

    ''' <summary>フォームのインスタンス</summary>
    Private Shared instance As frmInputShiireMeiList = Nothing

    ''' <summary>
    ''' フォームのインスタンスを取得します
    ''' </summary>
    Public Shared Function GetInstance() As frmInputShiireMeiList
        ' Returns the live form; a Nothing or disposed reference gets a new one instead.
        If instance Is Nothing OrElse instance.IsDisposed Then
            instance = New frmInputShiireMeiList()
        End If
        Return instance
    End Function

    Private Sub Form_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' Dropping the reference on disposal makes the next GetInstance create a new form.
        instance = Nothing
    End Sub

    Public Sub New()
        ' Same Shiire type as frmInputShiireList, but True.
        MyBase.New(CommonUtil.DenType.Shiire, True)
    End Sub

End Class
