' Prints an A4 portrait list with 1 cm margins and shows the start and end dates passed in
' UserData. As rows are fetched, FetchData numbers them within each run of equal GroupHeader1
' keys. It stores that number and a 49-row block index in the Counter and Counter2 fields, which
' DataInitialize creates. Detail rows alternate background colour, and the alternation restarts at
' each GroupHeader2.
Imports System.Drawing.Printing

Public Class Rpt_ItakuMeiList

    Dim iCnt As Integer = 0 'データ数
    Dim pageNo As Integer = 1
    Dim Counter As Integer = 0
    Dim lastData As Int64 = 0


    Private Sub Rpt_ItakuMeiList_NoData(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.NoData
        ' Stops the report when the source has no rows, so no blank document is produced.
        Me.Cancel()
    End Sub

    Private Sub Rpt_ItakuMeiList_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        Me.Document.Name = "委託伝票明細一覧表"
        Me.Document.Printer.PrinterName = Common.SettingsMain.Setting().ReportPrinterName
        Me.PageSettings.PaperKind = PaperKind.A4
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Portrait
        Me.PageSettings.Margins.Top = CmToInch(1)
        Me.PageSettings.Margins.Bottom = CmToInch(1)
        Me.PageSettings.Margins.Left = CmToInch(1)
        Me.PageSettings.Margins.Right = CmToInch(1)

        If UserData IsNot Nothing Then
            Dim data = CType(UserData, Dictionary(Of String, String))

            ' The dictionary indexer needs both "stDate" and "edDate" keys, even when their values
            ' are empty.
            If Not String.IsNullOrEmpty(data("stDate")) Then
                Me.txtDateCondition1.Text = Convert.ToDateTime(data("stDate")).ToString("yyyy年MM月dd日")
            End If
            If Not String.IsNullOrEmpty(data("edDate")) Then
                Me.txtDateCondition2.Text = Convert.ToDateTime(data("edDate")).ToString("yyyy年MM月dd日")
            End If
        Else
            Me.txtDateCondition1.Text = ""
            Me.txtDateCondition2.Text = ""
        End If


    End Sub

    Private Sub Rpt_ItakuMeiList_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport.FetchEventArgs) Handles Me.FetchData
        ' The group key must convert to Int64, or the fetch throws.
        Dim q As Int64 = Convert.ToInt64(Me.Fields.Item(GroupHeader1.DataField).Value)


        '前回のデータと違っていたら初期化
        If lastData <> q Then
            ' Numbering restarts only when the key differs from the previous row's key, so the
            ' rows must arrive sorted by key.
            pageNo = 1
            Counter = 0
        End If


        lastData = q

        Fields("Counter").Value = Counter
        ' Integer division puts rows into blocks of 49: Counter 0–48 gives 1, 49 gives 2, and 98
        ' gives 3.
        Fields("Counter2").Value = (Counter \ 49) + 1

        Counter += 1
    End Sub


    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' Even-numbered rows get a white background and odd rows stay transparent.
        If iCnt Mod 2 = 0 Then
            Me.Detail.BackColor = Color.White
        Else
            Me.Detail.BackColor = Color.Transparent
        End If

        iCnt += 1

    End Sub


    Private Sub Rpt_ItakuMeiList_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DataInitialize
        'We need to add fields in the DataInitialize event before they
        'are referenced in the script engine.
        Fields.Add("Counter")
        Fields.Add("Counter2")
    End Sub

    Private Sub GroupHeader2_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeader2.BeforePrint
        lblPage.Text = "Page " & txtGroupCurrentPage.Text & " of " & txtGroupTotalPage.Text
    End Sub

    Private Sub GroupHeader2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeader2.Format
        ' Resetting here makes each GroupHeader2 section start with a white row.
        iCnt = 0
    End Sub


    Private Sub GroupFooter1_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooter2.BeforePrint
        If Convert.ToInt32(Me.txtGroupCurrentPage.Text) <> Convert.ToInt32(Fields("Counter2").Value) Then
            If Convert.ToInt32(Fields("Counter2").Value) <> 1 Then
            End If
        End If

    End Sub


End Class
