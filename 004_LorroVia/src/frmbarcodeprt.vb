' Shows a table of items in a grid and turns it into barcode labels. The caller sets prtdata
' before the form loads, because Load binds the grid only to data that already exists. Load also
' disables one of the two printer button groups, based on the configured label printer name. Each
' of the four print buttons follows the same steps: it empties TMP_BARCODE, inserts each grid row
' as many times as its quantity column says, and then runs BarcodePrt.exe and waits for it. The
' handlers differ only in the two-digit argument string they pass to that program.
Option Explicit On

Imports Common
Imports DatabaseAccess
Imports System.Data.OleDb

Public Class frmbarcodeprt
    ''' <summary>
    ''' Read from the settings once, when the form instance is constructed. All four print handlers
    ''' open their database connection with this value.
    ''' </summary>
    Dim DBPath As String = Common.SettingsMain.Setting.strConnectLink
    ''' <summary>
    ''' Holds the one shared form. getinstance creates it on the first call and returns that same
    ''' object on every later call.
    ''' </summary>
    Private Shared instance As frmbarcodeprt = Nothing

    Public Shared Function getinstance() As frmbarcodeprt
        If (instance Is Nothing) Then
            instance = New frmbarcodeprt
        End If
        getinstance = instance
    End Function

    ''' <summary>
    ''' Must be assigned before the form first loads. Assigning it afterwards does not rebind the
    ''' grid, because DataSource is set only in the Load handler.
    ''' </summary>
    Public Property prtdata() As DataTable
        Get
            Return gPrtdata
        End Get
        Set(ByVal Value As DataTable)
            gPrtdata = Value
        End Set
    End Property

    ''' <summary>
    ''' VB names are case-insensitive, so gPrtdata in the property refers to this field.
    ''' </summary>
    Private gprtdata As DataTable

    Private Sub frmbarcodeprt_load(sender As Object, e As EventArgs) Handles Me.Load
        ' The striping and fonts are applied even when no data has been supplied.
        dg_stripeset(DGBc, 12)
        If Not IsNothing(gprtdata) Then
            With DGBc
                ' Columns are addressed by position, so the bound table needs at least seven
                ' columns. With fewer, the Columns(6) lookups throw. The print handlers read the
                ' same positions: 0 is the code, 1 the name, 2 and 3 the prices, 4 and 5 text, and
                ' 6 the copy count.
                .AutoGenerateColumns = True
                .DataSource = gprtdata
                .Columns(0).Width = 120
                .Columns(1).Width = 300
                .Columns(2).Width = 100
                .Columns(3).Width = 100
                .Columns(4).Width = 150
                .Columns(5).Width = 150
                .Columns(6).Width = 60

                ' Column 6 is the only one left editable. It is the per-row label count that the
                ' print handlers read.
                .Columns(0).ReadOnly = True
                .Columns(1).ReadOnly = True
                .Columns(2).ReadOnly = True
                .Columns(3).ReadOnly = True
                .Columns(4).ReadOnly = True
                .Columns(5).ReadOnly = True

                ' These column styles take precedence over the grid-wide centered alignment set in
                ' dg_stripeset.
                .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                ' Currency format follows the current culture. The print handlers read this
                ' formatted text back through CDec, not the underlying value.
                .Columns(2).DefaultCellStyle.Format = "c"
                .Columns(3).DefaultCellStyle.Format = "c"
            End With
            
            ' The match is by substring. If the name contains neither model string, both button
            ' groups stay enabled.
            Dim targetPrinterName = SettingsMain.Setting.LabelPrinterName
            'ラベルプリンターによる実行ファイル制限
            If targetPrinterName.IndexOf("SATO Lesprit408v") >= 0 Then
                GrpBrother.Enabled = False
            ElseIf targetPrinterName.IndexOf("Brother QL-720NW") >= 0 Then
                GrpSato.Enabled = False
            End If

        End If

    End Sub

    Private Sub btnclose_click(sender As Object, e As EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds TMP_BARCODE from the grid and then runs BarcodePrt.exe with "0 0". For example, a
    ''' row with 3 in column 6 becomes three identical rows. A row with 0 or a negative count
    ''' contributes none.
    ''' </summary>
    Private Sub btnprt1_click(sender As Object, e As EventArgs) Handles BtnPrt1.Click
        Dim Col1 As String = String.Empty
        Dim Col2 As String = String.Empty
        Dim Col3 As String = String.Empty
        Dim Col4 As String = String.Empty
        Dim Col5 As Integer = 0
        Dim Col6 As String = String.Empty
        Dim Col7 As String = String.Empty
        Dim ppth As Process
        Dim ErrMsg As Exception

        ' Clearing first ensures that only the rows from this click are in the table when the
        ' external program runs.
        Dim strSQL As String = "DELETE * FROM TMP_BARCODE"
        Using db As New JetDbAccess(DBPath)
            db.Execute(strSQL)

            For ix = 0 To DGBc.RowCount - 1
                ' The code is converted through a Long, so "00123" is stored as "123". A
                ' non-numeric code raises InvalidCastException. The Try below covers only the
                ' process launch.
                Col1 = CLng(DGBc.Item(0, ix).FormattedValue).ToString
                Col2 = DGBc.Item(1, ix).FormattedValue
                Col3 = CDec(DGBc.Item(2, ix).FormattedValue).ToString
                Col4 = CDec(DGBc.Item(3, ix).FormattedValue).ToString
                Col6 = DGBc.Item(4, ix).FormattedValue
                Col7 = DGBc.Item(5, ix).FormattedValue
                ' The formatted text is converted implicitly to Integer to give the copy count.
                Col5 = DGBc.Item(6, ix).FormattedValue

                ' Every value is written as a quoted string literal. Only the free-text columns
                ' have their single quotes doubled, while the code and prices are already numeric
                ' text.
                strSQL = "INSERT INTO TMP_BARCODE(コード,商品名,標準単価,売価,型番,JAN) VALUES("
                strSQL = strSQL & "'" & Col1 & "',"
                strSQL = strSQL & "'" & Replace(Col2, "'", "''") & "',"
                strSQL = strSQL & "'" & Col3 & "',"
                strSQL = strSQL & "'" & Col4 & "',"
                strSQL = strSQL & "'" & Replace(Col6, "'", "''") & "',"
                strSQL = strSQL & "'" & Replace(Col7, "'", "''") & "')"

                ' Runs the same INSERT once per requested copy.
                For iy = 0 To Col5 - 1
                    db.Execute(strSQL)
                Next

            Next
        End Using

        Try
            ' Blocks the UI thread until BarcodePrt.exe exits, so the next click cannot clear the
            ' table while the program is still running. If the program cannot be started, the
            ' exception text is shown in the message box.
            ppth = Process.Start("BarcodePrt.exe", "0 0")
            ppth.WaitForExit()
            ppth.Dispose()

        Catch ErrMsg
            MsgBox(ErrMsg.ToString, MsgBoxStyle.Exclamation, "バーコード印刷エラー")
        End Try

    End Sub
    ''' <summary>
    ''' Same steps as btnprt1_click, except that BarcodePrt.exe receives "0 1".
    ''' </summary>
    Private Sub btnprt2_click(sender As Object, e As EventArgs) Handles BtnPrt2.Click
        Dim Col1 As String = String.Empty
        Dim Col2 As String = String.Empty
        Dim Col3 As String = String.Empty
        Dim Col4 As String = String.Empty
        Dim Col6 As String = String.Empty
        Dim Col5 As Integer = 0
        Dim Col7 As String = String.Empty
        Dim ppth As Process
        Dim ErrMsg As Exception

        Dim strSQL As String = "DELETE * FROM TMP_BARCODE"
        Using db As New JetDbAccess(DBPath)
            db.Execute(strSQL)

            For ix = 0 To DGBc.RowCount - 1
                Col1 = CLng(DGBc.Item(0, ix).FormattedValue).ToString
                Col2 = DGBc.Item(1, ix).FormattedValue
                Col3 = CDec(DGBc.Item(2, ix).FormattedValue).ToString
                Col4 = CDec(DGBc.Item(3, ix).FormattedValue).ToString
                Col6 = DGBc.Item(4, ix).FormattedValue
                Col7 = DGBc.Item(5, ix).FormattedValue
                Col5 = DGBc.Item(6, ix).FormattedValue

                strSQL = "INSERT INTO TMP_BARCODE(コード,商品名,標準単価,売価,型番,JAN) VALUES("
                strSQL = strSQL & "'" & Col1 & "',"
                strSQL = strSQL & "'" & Replace(Col2, "'", "''") & "',"
                strSQL = strSQL & "'" & Col3 & "',"
                strSQL = strSQL & "'" & Col4 & "',"
                strSQL = strSQL & "'" & Replace(Col6, "'", "''") & "',"
                strSQL = strSQL & "'" & Replace(Col7, "'", "''") & "')"

                For iy = 0 To Col5 - 1
                    db.Execute(strSQL)
                Next
            Next
        End Using


        Try
            ppth = Process.Start("BarcodePrt.exe", "0 1")
            ppth.WaitForExit()
            ppth.Dispose()

        Catch ErrMsg
            MsgBox(ErrMsg.ToString, MsgBoxStyle.Exclamation, "バーコード印刷エラー")
        End Try

    End Sub

    ''' <summary>
    ''' Same steps as btnprt1_click, except that BarcodePrt.exe receives "1 0".
    ''' </summary>
    Private Sub BtnPrtBr1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPrtBr1.Click

        Dim Col1 As String = String.Empty
        Dim Col2 As String = String.Empty
        Dim Col3 As String = String.Empty
        Dim Col4 As String = String.Empty
        Dim Col5 As Integer = 0
        Dim Col6 As String = String.Empty
        Dim Col7 As String = String.Empty
        Dim ppth As Process
        Dim ErrMsg As Exception

        Dim strSQL As String = "DELETE * FROM TMP_BARCODE"

        Using db As New JetDbAccess(DBPath)
            db.Execute(strSQL)
            For ix = 0 To DGBc.RowCount - 1
                Col1 = CLng(DGBc.Item(0, ix).FormattedValue).ToString
                Col2 = DGBc.Item(1, ix).FormattedValue
                Col3 = CDec(DGBc.Item(2, ix).FormattedValue).ToString
                Col4 = CDec(DGBc.Item(3, ix).FormattedValue).ToString
                Col6 = DGBc.Item(4, ix).FormattedValue
                Col7 = DGBc.Item(5, ix).FormattedValue
                Col5 = DGBc.Item(6, ix).FormattedValue

                strSQL = "INSERT INTO TMP_BARCODE(コード,商品名,標準単価,売価,型番,JAN) VALUES("
                strSQL = strSQL & "'" & Col1 & "',"
                strSQL = strSQL & "'" & Replace(Col2, "'", "''") & "',"
                strSQL = strSQL & "'" & Col3 & "',"
                strSQL = strSQL & "'" & Col4 & "',"
                strSQL = strSQL & "'" & Replace(Col6, "'", "''") & "',"
                strSQL = strSQL & "'" & Replace(Col7, "'", "''") & "')"

                For iy = 0 To Col5 - 1
                    db.Execute(strSQL)
                Next

            Next
        End Using


        Try
            ppth = Process.Start("BarcodePrt.exe", "1 0")
            ppth.WaitForExit()
            ppth.Dispose()

        Catch ErrMsg
            MsgBox(ErrMsg.ToString, MsgBoxStyle.Exclamation, "バーコード印刷エラー")
        End Try

    End Sub

    ''' <summary>
    ''' Same steps as btnprt1_click, except that BarcodePrt.exe receives "1 1".
    ''' </summary>
    Private Sub BtnPrtBr2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPrtBr2.Click

        Dim Col1 As String = String.Empty
        Dim Col2 As String = String.Empty
        Dim Col3 As String = String.Empty
        Dim Col4 As String = String.Empty
        Dim Col6 As String = String.Empty
        Dim Col5 As Integer = 0
        Dim Col7 As String = String.Empty
        Dim ppth As Process
        Dim ErrMsg As Exception

        Dim strSQL As String = "DELETE * FROM TMP_BARCODE"
        Using db As New JetDbAccess(DBPath)
            db.Execute(strSQL)

            For ix = 0 To DGBc.RowCount - 1
                Col1 = CLng(DGBc.Item(0, ix).FormattedValue).ToString
                Col2 = DGBc.Item(1, ix).FormattedValue
                Col3 = CDec(DGBc.Item(2, ix).FormattedValue).ToString
                Col4 = CDec(DGBc.Item(3, ix).FormattedValue).ToString
                Col6 = DGBc.Item(4, ix).FormattedValue
                Col7 = DGBc.Item(5, ix).FormattedValue
                Col5 = DGBc.Item(6, ix).FormattedValue

                strSQL = "INSERT INTO TMP_BARCODE(コード,商品名,標準単価,売価,型番,JAN) VALUES("
                strSQL = strSQL & "'" & Col1 & "',"
                strSQL = strSQL & "'" & Replace(Col2, "'", "''") & "',"
                strSQL = strSQL & "'" & Col3 & "',"
                strSQL = strSQL & "'" & Col4 & "',"
                strSQL = strSQL & "'" & Replace(Col6, "'", "''") & "',"
                strSQL = strSQL & "'" & Replace(Col7, "'", "''") & "')"

                For iy = 0 To Col5 - 1
                    db.Execute(strSQL)
                Next
            Next
        End Using


        Try
            ppth = Process.Start("BarcodePrt.exe", "1 1")
            ppth.WaitForExit()
            ppth.Dispose()

        Catch ErrMsg
            MsgBox(ErrMsg.ToString, MsgBoxStyle.Exclamation, "バーコード印刷エラー")
        End Try

    End Sub

    ''' <summary>
    ''' Gives the grid alternating white and WhiteSmoke rows and centers cells and headers. Body
    ''' text uses fontsize, and headers are fixed at 10 points.
    ''' </summary>
    Private Sub dg_stripeset(ByVal dg As DataGridView, ByVal fontsize As Integer)
        'ストライプ色設定
        dg.RowsDefaultCellStyle.BackColor = System.Drawing.Color.White
        dg.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.Color.WhiteSmoke
        dg.DefaultCellStyle.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        dg.ColumnHeadersDefaultCellStyle.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        ' Only the family name is kept from the old font, so the new body font has the requested
        ' size and regular style.
        dg.Font = New System.Drawing.Font(dg.Font.Name, fontsize)
        dg.ColumnHeadersDefaultCellStyle.Font = New System.Drawing.Font(dg.Font.Name, 10)

    End Sub

End Class
