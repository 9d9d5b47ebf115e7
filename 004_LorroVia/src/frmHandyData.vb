' Declares the designer-managed part of a Windows Forms form: a disposal override, two sets of
' DataGridView text-box columns, and the private state that the rest of the class shares. The
' clmFuri and clmUri columns are declared WithEvents, so handlers elsewhere in the class can bind
' to them through Handles clauses. Of the private fields, only the DataSet is created at
' declaration. The others keep their defaults (Nothing, zero or False) until other code assigns
' them. On disposal, the designer container is released first, and the base form always finishes
' its own cleanup afterwards.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmHandyData
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block ensures the base form is disposed even if releasing the components
        ' throws.
        Try
            ' disposing is False when this is called from the finalizer, where other managed
            ' objects must not be touched. components stays Nothing when no component needing a
            ' container was added, which is why it is checked.
            If disposing AndAlso components IsNot Nothing Then
                ' Disposing the container also disposes each component registered in it.
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, renaming one breaks any handler whose Handles clause
    ''' names it.
    ''' </summary>
    Friend WithEvents clmFuriTantoNm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmFuriSyuSoukoCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmFuriSyuSoukoNm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmFuriNyuSoukoCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmFuriNyuSoukoNm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmFuriUseCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmFuriSyoCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmFuriSyoNm1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmFuriSu As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' This is a second, separate set of columns. Each is a text-box column, so its cells are
    ''' edited as text whatever type of value they hold.
    ''' </summary>
    Friend WithEvents clmUriId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmUriInputDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmUriTerminalId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmUriDenNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmUriDenDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmUriTantoCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmUriTantoNm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmUriSoukoCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmUriSoukoNm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmUriTokuiCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmUriTokuiNm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmUriUseCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmUriSyoCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmUriSyoNm1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmUriSyoNm2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmUriSyoNm3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmUriSyoNm4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmUriSyoNm5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmUriSu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmUriTank As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmUriKin As System.Windows.Forms.DataGridViewTextBoxColumn

#Region "フィールド"

    ''' <summary>の選択行バックカラー(DataGridViewEx時)</summary>
    Private GridSelectColor As Color
    ''' <summary>DataGridViewの編集ボックスコントロール</summary>
    Private TextEditCtrl As DataGridViewTextBoxEditingControl
    ''' <summary>現在編集セル列No</summary>
    Private colNo As Integer
    ''' <summary>現在編集セル行No</summary>
    Private rowNo As Integer
    ''' <summary>修正された値(前の値)</summary>
    Private PreviousValue As Decimal
    ''' <summary>帳票印刷用検索条件</summary>
    Private ReportCondition As String
    ''' <summary>ボタン群</summary>
    Private FuncButtons As Button()
    ''' <summary>処理完了フラグ(確定処理済</summary>
    Private FinishedFlg As Boolean
    ''' <summary>グリッド群</summary>
    Private dgv As DataGridView()
    ''' <summary>各タブのハンディデータ（タブ種別名のテーブル）</summary>
    Private ds As New DataSet

#End Region

End Class
