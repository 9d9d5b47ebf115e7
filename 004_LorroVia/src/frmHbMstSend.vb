Imports Common

''' <summary>
''' マスタメンテナンス: F5 fetches the ticked masters from 販売大臣 into the local tables
''' (HbOdds.GetHbMaster, changed records only unless 全件 is ticked), F9 sends the ticked local
''' masters to the register, into its database or as text files by the MasterGet setting
''' (Regi.SendRegi*ToDb / ToText, flagged records only unless 全件 is ticked). Each master's result
''' is listed below.
''' </summary>
Public Class frmHbMstSend

    ''' <summary>フォームのインスタンス</summary>
    Private Shared instance As frmHbMstSend = Nothing

    ''' <summary>
    ''' フォームのインスタンスを取得します
    ''' </summary>
    Public Shared Function GetInstance() As frmHbMstSend
        ' Same single-instance pattern: a disposed form is replaced on the next request.
        If instance Is Nothing OrElse instance.IsDisposed Then
            instance = New frmHbMstSend()
        End If
        Return instance
    End Function

    ''' <summary>
    ''' Clearing the shared field lets GetInstance build a new form after this one is disposed.
    ''' </summary>
    Private Sub Form_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        instance = Nothing
    End Sub

    ''' <summary>レジへ送るマスタ（データベース用・テキスト用の処理と出力ファイル名）</summary>
    Private Class SendMaster
        ''' <summary>
        ''' ToDb and ToText take the Regi and the 全件 flag. True means data was sent and False means
        ''' there was nothing to send. ToDb is Nothing for a master that only goes out as text.
        ''' FileName is the file inside PosCsvMasterFolder1 that is copied to the second folder.
        ''' </summary>
        Public Title As String
        Public ToDb As Func(Of Regi, Boolean, Boolean)
        Public ToText As Func(Of Regi, Boolean, Boolean)
        Public FileName As String
        Public Overrides Function ToString() As String
            Return Title
        End Function
    End Class

    ''' <summary>取込対象の一覧（同じ名前のマスタはまとめて取り込む）</summary>
    Private GetMasters As New List(Of KeyValuePair(Of String, List(Of CommonValue.MasterType)))
    Private ResultTable As New DataTable

    Public Sub New()

        ' この呼び出しはデザイナで必要です。
        InitializeComponent()

        ResultTable.Columns.Add("時刻", GetType(String))
        ResultTable.Columns.Add("処理", GetType(String))
        ResultTable.Columns.Add("マスタ", GetType(String))
        ResultTable.Columns.Add("結果", GetType(String))
        Me.gridResult.DataSource = ResultTable

        ' 販売大臣から取り込むマスタ（初期の選択は環境設定の取得設定）
        Using hb As New HbOdds()
            Dim titles As Dictionary(Of CommonValue.MasterType, String) = hb.GetTitle()
            Dim canGet As Dictionary(Of CommonValue.MasterType, Boolean) = hb.GetDisplayMst()
            For Each pair As KeyValuePair(Of CommonValue.MasterType, String) In titles
                ' A category 販売大臣 leaves unnamed is not in use. TokSyo and TokSyoF share one
                ' title and one setting, and are fetched together.
                If String.IsNullOrEmpty(pair.Value) Then Continue For
                ' Searches for an entry with the same title. If one exists, this category joins
                ' that entry and no new list item is added, so the tick comes from the first
                ' category with that title.
                Dim idx As Integer = GetMasters.FindIndex(Function(p) p.Key = pair.Value)
                If idx >= 0 Then
                    GetMasters(idx).Value.Add(pair.Key)
                Else
                    GetMasters.Add(New KeyValuePair(Of String, List(Of CommonValue.MasterType))(pair.Value, New List(Of CommonValue.MasterType) From {pair.Key}))
                    ' canGet is indexed by the category, so GetDisplayMst must return a key for
                    ' every titled category.
                    Me.clbGet.Items.Add(pair.Value, canGet(pair.Key))
                End If
            Next
        End Using

        ' レジへ送るマスタ
        Dim st As SettingsMain = SettingsMain.Setting
        Dim mst As SettingsMain.SendRegiMst = st.SendRegiMaster
        ' Each lambda wraps one Regi method. For 担当者, 商品分類1 and 得意先分類1 the database method takes
        ' no flag, so 全件 has no effect on their database path.
        AddSend("商品", Function(r, all) r.SendRegiSyohinToDb(all), Function(r, all) r.SendRegiSyohinToText(all), mst.Syohin, st.CanGetSyoMst)
        AddSend("仕入先", Function(r, all) r.SendRegiShiireToDb(all), Function(r, all) r.SendRegiShiireToText(all), mst.Shiire, st.CanGetShiireMst)
        AddSend("得意先", Function(r, all) r.SendRegiTokuiToDb(all), Function(r, all) r.SendRegiTokuiToText(all), mst.Tokui, st.CanGetTokuiMst)
        AddSend("担当者", Function(r, all) r.SendRegiTantoToDb(), Function(r, all) r.SendRegiTantoToText(all), mst.Tanto, st.CanGetTantoMst)
        AddSend("商品分類1", Function(r, all) r.SendRegiSyoBun1ToDb(), Function(r, all) r.SendRegiSyoBun1ToText(all), mst.Bunrui, st.CanGetSyoBun1Mst)
        AddSend("得意先分類1", Function(r, all) r.SendRegiTokuiBun1ToDb(), Function(r, all) r.SendRegiTokuiBun1ToText(all), mst.TokuiBunrui, st.CanGetTokuiBun1Mst)
        AddSend("単価履歴", Function(r, all) r.SendRegiTankaRirekiToDb(all), Function(r, all) r.SendRegiTankRirekiToText(all), mst.TokuiTank, st.CanGetTankaRirekiMst)
        AddSend("現在庫", Function(r, all) r.SendRegiGenZaikoToDb(all), Function(r, all) r.SendRegiGenZaikoToText(all), mst.GenZaiko, st.CanGetZaikoMst)
        AddSend("納入先", Function(r, all) r.SendRegiNounyuToDb(all), Function(r, all) r.SendRegiNounyuToText(all), mst.Nounyu, st.CanGetNounyusakiMst)
        AddSend("単価表", Function(r, all) r.SendRegiTankaHyoToDb(all), Function(r, all) r.SendRegiTankaHyoToText(all), mst.TankaHyo, st.CanGetTankaHyo)
        ' SendRegiBumon names the department table (MST_BUMON1 to 5) the register takes.
        If Not String.IsNullOrEmpty(st.SendRegiBumon) Then
            Dim bumon As String = st.SendRegiBumon
            Dim fileName As String = ""
            ' A value other than MST_BUMON1 to 5 leaves fileName empty, but the item is still
            ' added and ticked.
            Select Case bumon
                Case "MST_BUMON1" : fileName = mst.Bumon1
                Case "MST_BUMON2" : fileName = mst.Bumon2
                Case "MST_BUMON3" : fileName = mst.Bumon3
                Case "MST_BUMON4" : fileName = mst.Bumon4
                Case "MST_BUMON5" : fileName = mst.Bumon5
            End Select
            ' bumon is captured by both lambdas, and this item always starts ticked.
            AddSend("部門(" & bumon & ")", Function(r, all) r.SendRegiBumonToDb(bumon, all), Function(r, all) r.SendRegiBumonToText(bumon, all), fileName, True)
        End If
        ' コード変更・削除はテキストのみ
        AddSend("コード変更削除", Nothing, Function(r, all) r.SendRegiChangeDeleteToText(r.PosCsvPath & mst.ChangeDelete), mst.ChangeDelete, st.SendChangeDelete)
    End Sub

    ''' <summary>
    ''' checkedFirst sets the item's initial tick.
    ''' </summary>
    Private Sub AddSend(ByVal title As String, ByVal toDb As Func(Of Regi, Boolean, Boolean), ByVal toText As Func(Of Regi, Boolean, Boolean), _
                        ByVal fileName As String, ByVal checkedFirst As Boolean)
        Me.clbSend.Items.Add(New SendMaster With {.Title = title, .ToDb = toDb, .ToText = toText, .FileName = fileName}, checkedFirst)
    End Sub

    ''' <summary>
    ''' Adds a time-stamped row, scrolls to it and repaints at once so each master's result shows
    ''' during the loop.
    ''' </summary>
    Private Sub AddResult(ByVal work As String, ByVal master As String, ByVal result As String)
        ResultTable.Rows.Add(Now.ToString("HH:mm:ss"), work, master, result)
        Me.gridResult.FirstDisplayedScrollingRowIndex = Me.gridResult.Rows.Count - 1
        Me.gridResult.Update()
    End Sub

    ''' <summary>販売大臣からマスタを取り込む</summary>
    Private Sub GetHbMasters()
        ' CheckedIndices is used because the items are plain title strings, and the index leads to
        ' the category list in GetMasters.
        If Me.clbGet.CheckedIndices.Count = 0 Then
            MenuUtils.StatusToolStrip("取り込むマスタを選択して下さい。", False, Me.ParentForm, False)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        Try
            Using hb As New HbOdds()
                hb.Connect(False)
                hb.ProgressBaseForm = Me.ParentForm
                Dim canceled As Boolean = False
                ' Each category under a ticked title is fetched on its own and reported under the
                ' same title, so a shared title can give more than one result row.
                For Each idx As Integer In Me.clbGet.CheckedIndices
                    Dim title As String = GetMasters(idx).Key
                    For Each master As CommonValue.MasterType In GetMasters(idx).Value
                        Dim cnt As Integer = 0
                        Dim ret As Integer
                        Try
                            ' chkAllGet chooses a full fetch over changed records only. cnt is
                            ' read afterwards as the number of records updated.
                            ret = hb.GetHbMaster(master, Me.chkAllGet.Checked, cnt)
                        Catch ex As DuplicateCodeException
                            AddResult("取込", title, "コード重複:" & ex.Message.Replace(vbCrLf, " "))
                            Continue For
                        Catch ex As Exception
                            AddResult("取込", title, "エラー:" & ex.Message.Replace(vbCrLf, " "))
                            Continue For
                        End Try
                        ' -1 means the user cancelled, -2 means there was nothing to update, and
                        ' any other value is a success reported with cnt.
                        Select Case ret
                            Case -1
                                AddResult("取込", title, "キャンセルされました")
                                canceled = True
                                ' Exit For leaves only the category loop. The canceled flag then
                                ' ends the title loop too.
                                Exit For
                            Case -2
                                AddResult("取込", title, "更新するデータはありません")
                            Case Else
                                AddResult("取込", title, cnt.ToString & "件のマスタを更新しました")
                        End Select
                    Next
                    If canceled Then Exit For
                Next
            End Using
            MenuUtils.StatusToolStrip("取込処理が終了しました。", False, Me.ParentForm, False)
        Catch ex As Exception
            MessageBoxEx.Show(Me.ParentForm, ex.Message, "エラーが発生しました。", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>マスタをレジへ送る</summary>
    Private Sub SendRegiMasters()
        If Me.clbSend.CheckedItems.Count = 0 Then
            MenuUtils.StatusToolStrip("送信するマスタを選択して下さい。", False, Me.ParentForm, False)
            Exit Sub
        End If
        Dim st As SettingsMain = SettingsMain.Setting
        ' MasterGet decides, once for the whole run, whether every master goes to the database or
        ' to text.
        Dim toText As Boolean = (st.MasterGet = SettingsMain.DataType.Text)
        Me.Cursor = Cursors.WaitCursor
        Try
            Using regi As New Regi()
                regi.ProgressBaseForm = Me.ParentForm
                ' PosCsvPath is set only for text output, and the ToText methods write under it.
                If toText Then regi.PosCsvPath = st.PosCsvMasterFolder1
                For Each item As SendMaster In Me.clbSend.CheckedItems
                    ' The delegate is chosen per item. Only the database path can come back
                    ' Nothing, for コード変更削除.
                    Dim send As Func(Of Regi, Boolean, Boolean) = If(toText, item.ToText, item.ToDb)
                    If send Is Nothing Then
                        AddResult("送信", item.Title, "テキスト出力のみ対応しています")
                        Continue For
                    End If
                    Try
                        ' False from the method is reported as nothing to send.
                        ' NothingDataException below shows its own message.
                        If send(regi, Me.chkAllSend.Checked) Then
                            ' The text files go to the second register folder too, when one is set.
                            If toText AndAlso Not String.IsNullOrEmpty(st.PosCsvMasterFolder2) Then
                                ' The copy overwrites an existing file. Both folders are joined to
                                ' FileName by plain concatenation, so they must end with a
                                ' separator. A copy failure is logged as an error even though
                                ' folder 1 was already written.
                                IO.File.Copy(st.PosCsvMasterFolder1 & item.FileName, st.PosCsvMasterFolder2 & item.FileName, True)
                            End If
                            AddResult("送信", item.Title, "送信しました")
                        Else
                            AddResult("送信", item.Title, "送信するデータはありません")
                        End If
                    Catch ex As NothingDataException
                        AddResult("送信", item.Title, ex.Message)
                    Catch ex As CancelException
                        AddResult("送信", item.Title, "キャンセルされました")
                        Exit For
                    Catch ex As Exception
                        AddResult("送信", item.Title, "エラー:" & ex.Message.Replace(vbCrLf, " "))
                    End Try
                Next
            End Using
            MenuUtils.StatusToolStrip("送信処理が終了しました。", False, Me.ParentForm, False)
        Catch ex As Exception
            MessageBoxEx.Show(Me.ParentForm, ex.Message, "エラーが発生しました。", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' F5 fetches into the local tables, F9 sends to the register, and F11 clears the log.
    ''' </summary>
    Protected Overrides Sub FunctionKey(ByVal keyNo As Integer)
        Select Case keyNo
            Case 5
                GetHbMasters()
            Case 9
                SendRegiMasters()
            Case 11
                ResultTable.Clear()
            Case Else
                MyBase.FunctionKey(keyNo)
        End Select
    End Sub

End Class
