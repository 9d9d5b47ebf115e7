Imports Common

''' <summary>
''' ハンディデータ送受信. F5 receives the ticked data files (HtRecvFiles) from the terminal into
''' HtRecvFolder through KeyenceHandy, then imports every data file found there into the handy
''' tables (HTData: file to TMP_*, TMP_* into t_Ht*) and backs each imported file up to HtBkFolder.
''' F9 writes the ticked masters (HtSendMaster) as text files into HtSendFolder and sends them to
''' the terminal.
''' </summary>
Public Class frmHandyRecvSend

    ''' <summary>フォームのインスタンス</summary>
    Private Shared instance As frmHandyRecvSend = Nothing

    ''' <summary>
    ''' フォームのインスタンスを取得します
    ''' </summary>
    Public Shared Function GetInstance() As frmHandyRecvSend
        ' Returns the one live screen; a disposed instance is replaced, so the menu reopens a
        ' fresh form after the old one is closed.
        If instance Is Nothing OrElse instance.IsDisposed Then
            instance = New frmHandyRecvSend()
        End If
        Return instance
    End Function

    ''' <summary>
    ''' Clearing the shared field here lets the next GetInstance build a new form instead of handing
    ''' back this disposed one.
    ''' </summary>
    Private Sub Form_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        instance = Nothing
    End Sub

    ''' <summary>端末へ送るマスタ（表示名・ファイル名・抽出SQL）</summary>
    Private Class HtMasterFile
        ''' <summary>
        ''' Title is what the list shows. FileName is both the file written into HtSendFolder and
        ''' the file sent to the terminal. The columns of Sql, in their order, become the fields of
        ''' each line in that file.
        ''' </summary>
        Public Title As String
        Public FileName As String
        Public Sql As String
        ''' <summary>
        ''' CheckedListBox displays this text, for example "商品  [file name]".
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Title & "  [" & FileName & "]"
        End Function
    End Class

    ''' <summary>受信するデータ（表示名・ファイル名）</summary>
    Private Class HtRecvFile
        ''' <summary>
        ''' FileName is the name asked of the terminal and also the name looked for in HtRecvFolder
        ''' during the import loop.
        ''' </summary>
        Public Title As String
        Public FileName As String
        Public Overrides Function ToString() As String
            Return Title & "  [" & FileName & "]"
        End Function
    End Class

    ''' <summary>
    ''' Log rows bound to gridResult. AddResult appends to it and F11 empties it.
    ''' </summary>
    Private ResultTable As New DataTable

    Public Sub New()

        ' この呼び出しはデザイナで必要です。
        InitializeComponent()

        ' Four string columns. AddResult supplies its values in this same order.
        ResultTable.Columns.Add("時刻", GetType(String))
        ResultTable.Columns.Add("処理", GetType(String))
        ResultTable.Columns.Add("データ", GetType(String))
        ResultTable.Columns.Add("結果", GetType(String))
        Me.gridResult.DataSource = ResultTable

        Dim st As SettingsMain = SettingsMain.Setting
        ' Titles are paired by index with the HtRecvFiles list. The loop runs five times, so a
        ' list with fewer than five entries makes files(i) throw. Every receive item starts
        ' ticked.
        Dim titles As String() = {"売上", "仕入", "振替", "棚卸", "委託"}
        Dim files As List(Of String) = st.HtRecvFiles.List()
        For i As Integer = 0 To titles.Length - 1
            Me.clbRecv.Items.Add(New HtRecvFile With {.Title = titles(i), .FileName = files(i)}, True)
        Next

        ' Each master's file name comes from its *Nm setting, and its initial tick comes from the
        ' matching Boolean setting.
        Dim mst As SettingsMain.HtMaster = st.HtSendMaster
        Me.clbSend.Items.Add(New HtMasterFile With {.Title = "商品", .FileName = mst.SyohinNm, _
            .Sql = "SELECT コード, 名称1, 名称3, 使用単価 FROM MST_SYOHIN ORDER BY コード"}, mst.Syohin)
        Me.clbSend.Items.Add(New HtMasterFile With {.Title = "仕入先", .FileName = mst.ShiireNm, _
            .Sql = "SELECT コード, 名称1 FROM MST_SHIIRE ORDER BY コード"}, mst.Shiire)
        Me.clbSend.Items.Add(New HtMasterFile With {.Title = "得意先", .FileName = mst.TokuiNm, _
            .Sql = "SELECT コード, 名称1 FROM MST_TOKUI ORDER BY コード"}, mst.Tokui)
        Me.clbSend.Items.Add(New HtMasterFile With {.Title = "倉庫", .FileName = mst.SoukoNm, _
            .Sql = "SELECT コード, 名称 FROM MST_SOUKO ORDER BY コード"}, mst.Souko)
        Me.clbSend.Items.Add(New HtMasterFile With {.Title = "担当者", .FileName = mst.TantoNm, _
            .Sql = "SELECT コード, 名称 FROM MST_TANTO ORDER BY コード"}, mst.Tanto)
    End Sub

    ''' <summary>
    ''' Adds a row stamped HH:mm:ss and scrolls to the last row. Update repaints the grid at once,
    ''' so progress shows while the send or receive loops still hold the UI thread.
    ''' </summary>
    Private Sub AddResult(ByVal work As String, ByVal data As String, ByVal result As String)
        ResultTable.Rows.Add(Now.ToString("HH:mm:ss"), work, data, result)
        Me.gridResult.FirstDisplayedScrollingRowIndex = Me.gridResult.Rows.Count - 1
        Me.gridResult.Update()
    End Sub

    ''' <summary>端末との通信設定（環境設定のポート・受信フォルダ）</summary>
    Private Function NewHtComm() As KeyenceHandy
        ' Builds a communicator from the current settings. RecvData and SendMaster each create one
        ' per run and reuse it for every file.
        Dim ht As New KeyenceHandy()
        With ht
            .ID = 65535
            ' Received files land in the same folder that the import loop below reads.
            .RecvFolder = SettingsMain.Setting.HtRecvFolder
            .ShowDialog = True
            .TimeOut = 5
            .TimeSet = True
            .LogCustom = CommLib.LogCustomParam.NotWriteLog
            .PortNo = SettingsMain.Setting.HtPortNo
            .CradleType = CommLib.Cradle_type.KEYENCE
        End With
        Return ht
    End Function

    ''' <summary>端末から受信して取り込む</summary>
    Private Sub RecvData()
        Dim st As SettingsMain = SettingsMain.Setting
        Me.Cursor = Cursors.WaitCursor
        ' The flag stays set for the whole run. Finally clears it even after an error.
        CommonValue.IsHandySendingAndReceiving = True
        Try
            ' CreateDirectory does nothing when the folder already exists. It ensures the target
            ' exists before the first file arrives.
            IO.Directory.CreateDirectory(st.HtRecvFolder)
            Dim ht As KeyenceHandy = NewHtComm()
            For Each item As HtRecvFile In Me.clbRecv.CheckedItems
                Dim result As CommLib.BTCOMM_RESULT = ht.RecvFile(item.FileName)
                Select Case result
                    Case CommLib.BTCOMM_RESULT.OK
                        AddResult("受信", item.Title, "受信しました")
                    ' A missing file on the terminal is not a failure, so the loop goes on to the
                    ' next ticked item.
                    Case CommLib.BTCOMM_RESULT.BTCOMM_ERR_NOFILE
                        AddResult("受信", item.Title, "データはありません")
                    Case Else
                        AddResult("受信", item.Title, ht.ErrResult(New CommLib.CommEventArgs(result)))
                        ' No connection or a rejected terminal fails the same way for every file.
                        Exit For
                End Select
            Next

            ' Every data file in the receive folder is imported, including one left there by an
            ' earlier receive that was not imported.
            For Each item As HtRecvFile In Me.clbRecv.Items
                ' The path is built by plain concatenation, so HtRecvFolder must end with a path
                ' separator.
                Dim filePath As String = st.HtRecvFolder & item.FileName
                If Not IO.File.Exists(filePath) Then Continue For
                Try
                    Dim data As New HTData(filePath)
                    ' AndAlso runs AddTmpData only after ToDB returns True. The backup happens
                    ' only when both return True, so a file that fails stays in the folder and is
                    ' imported again on the next F5.
                    If data.ToDB() AndAlso data.AddTmpData() Then
                        CommonUtil.HtFileBackUp(filePath, True)
                        AddResult("取込", item.Title, "取り込みました")
                    Else
                        AddResult("取込", item.Title, "取込に失敗しました")
                    End If
                Catch ex As Exception
                    AddResult("取込", item.Title, "エラー:" & ex.Message.Replace(vbCrLf, " "))
                End Try
            Next
            ' The log entry is written after the import loop whatever each file's result was. It
            ' is skipped only when an exception reaches the outer catch.
            CommonUtil.WriteLog(CommonUtil.GetTanto(st.InputManagerCode.ToString), "ハンディデータ受信")
            MenuUtils.StatusToolStrip("受信処理が終了しました。", False, Me.ParentForm, False)
        Catch ex As Exception
            ' Errors outside the per-file handling, such as creating the folder or the
            ' communicator, end the whole run and are shown in a dialog.
            MessageBoxEx.Show(Me.ParentForm, ex.Message, "エラーが発生しました。", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            CommonValue.IsHandySendingAndReceiving = False
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>マスタを送信用ファイルに書き出す（Shift_JIS、カンマ区切り）</summary>
    Private Function WriteMasterFile(ByVal item As HtMasterFile) As Integer
        ' Runs item.Sql and writes one line per row. Each value is wrapped in double quotes with
        ' inner quotes doubled, so A"B becomes "A""B" and a DBNull becomes "". Returns the row
        ' count for the result message.
        Dim dt As DataTable
        Using db As New JetDbAccess(SettingsMain.Setting.strConnectLink)
            dt = db.GetDataTable(item.Sql, "")
        End Using
        ' A Nothing result counts as a failure. The throw is caught by SendMaster's per-item catch
        ' and logged there.
        If dt Is Nothing Then Throw New Exception(item.Title & "マスタを展開時にエラーが発生しました。")

        Dim text As New System.Text.StringBuilder
        For Each row As DataRow In dt.Rows
            Dim fields As New List(Of String)
            For Each value As Object In row.ItemArray
                fields.Add("""" & Convert.ToString(value).Replace("""", """""") & """")
            Next
            text.AppendLine(String.Join(",", fields.ToArray))
        Next
        ' A False from PutTextFile is turned into an exception, so the file is never sent when it
        ' could not be written.
        If Not CommonUtil.PutTextFile(text.ToString, SettingsMain.Setting.HtSendFolder, item.FileName) Then
            Throw New Exception(item.FileName & "を書き込めませんでした。")
        End If
        ' With zero rows an empty file is still written and sent, and the result reads 0件.
        Return dt.Rows.Count
    End Function

    ''' <summary>マスタを端末へ送信する</summary>
    Private Sub SendMaster()
        ' Nothing ticked: only a status message is shown and no connection is opened.
        If Me.clbSend.CheckedItems.Count = 0 Then
            MenuUtils.StatusToolStrip("送信するマスタを選択して下さい。", False, Me.ParentForm, False)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        CommonValue.IsHandySendingAndReceiving = True
        Try
            Dim ht As KeyenceHandy = NewHtComm()
            For Each item As HtMasterFile In Me.clbSend.CheckedItems
                Try
                    ' The file is rewritten from the database before every send. A write error is
                    ' logged and the loop moves on to the next master.
                    Dim count As Integer = WriteMasterFile(item)
                    Dim result As CommLib.BTCOMM_RESULT = ht.SendFile(SettingsMain.Setting.HtSendFolder & item.FileName)
                    ' Unlike a write error, a failed send ends the loop, because the remaining
                    ' masters would use the same connection.
                    If result = CommLib.BTCOMM_RESULT.OK Then
                        AddResult("送信", item.Title, count.ToString & "件送信しました")
                    Else
                        AddResult("送信", item.Title, ht.ErrResult(New CommLib.CommEventArgs(result)))
                        Exit For
                    End If
                Catch ex As Exception
                    AddResult("送信", item.Title, "エラー:" & ex.Message.Replace(vbCrLf, " "))
                End Try
            Next
            ' There is no Catch at this level, so an exception from NewHtComm goes to the caller
            ' after Finally resets the flag and cursor.
            MenuUtils.StatusToolStrip("送信処理が終了しました。", False, Me.ParentForm, False)
        Finally
            CommonValue.IsHandySendingAndReceiving = False
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' F5 receives and imports, F9 sends the masters, and F11 clears only the log. Other keys go to
    ''' the base form.
    ''' </summary>
    Protected Overrides Sub FunctionKey(ByVal keyNo As Integer)
        Select Case keyNo
            Case 5
                RecvData()
            Case 9
                SendMaster()
            Case 11
                ResultTable.Clear()
            Case Else
                MyBase.FunctionKey(keyNo)
        End Select
    End Sub

End Class
