' Wraps an ActiveReports report so callers can bind a DataTable and then either send it to the
' printer or show it in a modal preview form. A caller builds an instance in one of three ways:
' with an existing report, with a PrintInfo value that picks a report class, or with nothing and
' then assigns PrintObj. It then sets DataTableSource, UserData and optionally Copies, and calls
' Print. Only reports created from a PrintInfo value are recorded as owned, so Dispose releases
' those and leaves caller-supplied reports alone.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports DataDynamics.ActiveReports.Viewer

''' <summary>
''' レポート印刷クラス
''' </summary>
''' <remarks></remarks>
Public Class RptPrint
    Implements IDisposable

    Private disposedValue As Boolean = False        ' 重複する呼び出しを検出するには
    ''' <summary>
    ''' Set only by the PrintInfo constructor. A report passed in from outside is never stored here,
    ''' so Dispose never tears down an object the caller still holds.
    ''' </summary>
    Private ownedReport As ActiveReport = Nothing

    Public Sub New(ByVal printObj As ActiveReport, Optional ByVal preview As Boolean = False)
        ' Every constructor starts Copies at 1, so Print sends a valid count even when the caller
        ' never sets it.
        Copies = 1
        Me.PrintObj = printObj
        Me.Preview = preview
    End Sub

    ''' <summary>
    ''' 印刷情報
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum PrintInfo
        HtUriage
        HtShiire
        HtFurikae
        HtTana
        HtItaku
        ItakuNouhin
        ItakuNouhinList
        ItakuMeiList
        TanaNoList
        Barcode1
        Barcode2
        BarcodeLabel3
        BarcodeLabel3QR
        BarcodeLabel5
        BarcodeList
        BarcodeLabel35x45
    End Enum

    ''' <summary>
    ''' Newで印刷情報を渡す場合
    ''' </summary>
    ''' <param name="info">印刷タイプ</param>
    ''' <param name="preview">プレビューするか否か</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal info As PrintInfo, Optional ByVal preview As Boolean = False)
        Copies = 1

        ' Every PrintInfo member has a Case. An integer cast to PrintInfo outside those values
        ' leaves PrintObj Nothing, and Print then fails once the table has rows.
        Select Case info
            Case RptPrint.PrintInfo.HtUriage
                PrintObj = New Rpt_Uriage
            Case RptPrint.PrintInfo.HtShiire
                PrintObj = New Rpt_Shiire
            Case RptPrint.PrintInfo.HtFurikae
                PrintObj = New Rpt_Furikae
            Case RptPrint.PrintInfo.HtTana
                PrintObj = New Rpt_Tana
            Case RptPrint.PrintInfo.HtItaku
                PrintObj = New Rpt_Itaku
            Case RptPrint.PrintInfo.TanaNoList
                PrintObj = New Rpt_TanaNoList
            Case RptPrint.PrintInfo.Barcode1
                PrintObj = New Rpt_Barcode
            Case RptPrint.PrintInfo.BarcodeLabel3
                PrintObj = New Rpt_LabelBarcode3
            Case RptPrint.PrintInfo.BarcodeLabel3QR
                PrintObj = New Rpt_LabelBarcode3QR
            Case RptPrint.PrintInfo.BarcodeLabel5
                PrintObj = New Rpt_LabelBarcode5
            Case RptPrint.PrintInfo.BarcodeList
                PrintObj = New Rpt_BarCodeA4
            Case RptPrint.PrintInfo.ItakuNouhin
                PrintObj = New Rpt_ItakuNouhin
            Case RptPrint.PrintInfo.Barcode2
                PrintObj = New Rpt_LabelBarcode
            Case RptPrint.PrintInfo.ItakuNouhinList
                PrintObj = New Rpt_ItakuNouhinList
            Case RptPrint.PrintInfo.ItakuMeiList
                PrintObj = New Rpt_ItakuMeiList
            Case RptPrint.PrintInfo.BarcodeLabel35x45
                PrintObj = New Rpt_LabelBarcode35x45
        End Select
        ' Recording the new report as owned lets Dispose release it and its document.
        ownedReport = PrintObj
        Me.Preview = preview
    End Sub

    ''' <summary>
    ''' 何もしないNewの場合
    ''' </summary>
    ''' <param name="preview">プレビューするか否か</param>
    ''' <remarks></remarks>
    Public Sub New(Optional ByVal preview As Boolean = False)
        ' PrintObj stays Nothing here, so it must be assigned before Print is called.
        Copies = 1

        Me.Preview = preview
    End Sub

    ''' <summary>
    ''' 自由識別データ（必要な場合利用する）
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property UserData() As Object

    ''' <summary>
    ''' 印刷部数（省略可）
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Copies() As Int16

    ''' <summary>
    ''' 送られるデータテーブル
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DataTableSource() As DataTable

    ''' <summary>
    ''' プレビューするか否か
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Preview() As Boolean

    ''' <summary>
    ''' 印刷に使用するオブジェクト
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property PrintObj() As ActiveReport

    ''' <summary>
    ''' 印刷オブジェクトへの送信
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Print() As Boolean
        ' DataTableSource must be set first, because a Nothing table throws on Rows. An empty
        ' table returns False without running the report, so nothing is printed or previewed.
        Try
            '印刷する
            'それぞれデータが1件以上かどうか
            If DataTableSource.Rows.Count > 0 Then
                'データの設定
                With PrintObj
                    .DataSource = CType(DataTableSource, DataTable)
                    .UserData = UserData
                    ' Copies is applied to the document's printer settings before the run. For
                    ' example, Copies = 3 asks the printer for three copies.
                    .Document.Printer.PrinterSettings.Copies = Copies
                    If Preview = False Then
                        .Run(False)
                    Else
                        .Run()
                    End If
                    ' A run that produced no page returns False instead of printing or showing an
                    ' empty document.
                    If .CurrentPage Is Nothing Then
                        Return False
                    End If
                    If Preview = False Then        '印刷
                        ' The first argument, read from the main settings, decides whether the
                        ' print dialog appears.
                        PrintObj.Document.Print(Common.SettingsMain.Setting().PrtDialog, True, False)      '画面を表示させない
                    Else                    'プレビュー
                        'プレビューの場合はフォームを
                        Dim p As New Report.frmRptPreview()
                        p.StartPosition = FormStartPosition.CenterParent
                        ' The viewer receives the already-run document, so the preview shows
                        ' exactly the pages just produced. ShowDialog blocks until the user closes
                        ' the form, which is then disposed.
                        p.Viewer1.Document = .Document  'Documentプロパティを代入する
                        p.ShowDialog()
                        p.Dispose()
                        p = Nothing
                    End If
                End With
                ' True means the report had pages and was either printed or previewed and closed.
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' リソースを解放する処理
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Only a report created by the PrintInfo constructor is released here.
        If Me.disposedValue = False Then
            ' The document is disposed before the report. When disposing is False nothing is
            ' released, yet disposedValue still becomes True, so any later call does nothing.
            If disposing Then
                If ownedReport IsNot Nothing Then
                    ownedReport.Document.Dispose()
                    ownedReport.Dispose()
                    ownedReport = Nothing
                End If
            End If
        End If
        Me.disposedValue = True
    End Sub

    ''' <summary>
    '''  このコードは、破棄可能なパターンを正しく実装できるように Visual Basic によって追加されました。
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' このコードを変更しないでください。クリーンアップ コードを上の Dispose( ByVal disposing As Boolean) に記述します。
        Dispose(True)
        ' Owned resources are already released by Dispose(True), so the runtime is told not to
        ' finalize this instance.
        GC.SuppressFinalize(Me)
    End Sub

End Class
