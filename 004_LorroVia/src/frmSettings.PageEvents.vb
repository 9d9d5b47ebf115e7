' Reacts to control events on the settings form: it enables or disables inputs that depend on
' spinner, combo box and check box values, runs maintenance actions on the database files under
' Setting.DBFolder, and picks display colours. Each maintenance button first asks for
' confirmation, with No or Cancel as the default button. It then does its work inside Try and
' shows any exception message in a dialog, so the exception does not escape. The table tools work
' on the name typed in txtTableName and log the action through WriteLog before touching data. They
' strip "]" so the name stays inside its bracketed identifier. Colour choices are written straight
' back into Setting as Win32 colour integers.
Option Explicit On

Imports Common
Imports DatabaseAccess
Imports System.IO
Imports Microsoft.VisualBasic.FileIO.FileSystem

Partial Friend Class frmSettings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Members take the default values 0 to 3 in declaration order, so DenpyoNo is 0 and ZeiKbn is
    ''' 3; reordering them changes the number behind each name.
    ''' </summary>
    Enum SendFileInfo
        DenpyoNo    'バッチ更新(伝票NO)
        ShiDenSyu   '仕入伝票種(仕入伝票種区分)
        UriDensyu   '売上伝票種(売上伝票種区分)
        ZeiKbn      '消費税課税区分
    End Enum

    ''' <summary>
    ''' Pairs each digit-count spinner with its combo box. A value that converts to 0 or less clears
    ''' the combo's selection and disables it. A positive value only re-enables the combo and leaves
    ''' its selection as it was. Convert.ToInt32 rounds half to even, so 0.5 gives 0 and disables,
    ''' while 0.6 gives 1 and enables.
    ''' </summary>
    Private Sub NumericUpDown_ValueChanged(sender As Object, e As EventArgs)
        Dim nud As NumericUpDown = TryCast(sender, NumericUpDown)

        If Convert.ToInt32(nud.Value) <= 0 Then
            ' Select Case True runs the first Case that is true; the Is reference comparison finds
            ' the spinner that raised the event, and a sender matching none of the five changes no
            ' combo.
            Select Case True
                Case sender Is NumSyohinKeta
                    cmbSyohinKeta.SelectedIndex = -1
                    cmbSyohinKeta.Enabled = False
                Case sender Is NumShiireKeta
                    cmbShiireKeta.SelectedIndex = -1
                    cmbShiireKeta.Enabled = False
                Case sender Is NumTokuiKeta
                    cmbTokuiKeta.SelectedIndex = -1
                    cmbTokuiKeta.Enabled = False
                Case sender Is NumSoukoKeta
                    cmbSoukoKeta.SelectedIndex = -1
                    cmbSoukoKeta.Enabled = False
                Case sender Is NumTantoKeta
                    cmbTantoKeta.SelectedIndex = -1
                    cmbTantoKeta.Enabled = False
            End Select
        Else
            Select Case True
                Case sender Is NumSyohinKeta
                    cmbSyohinKeta.Enabled = True
                Case (sender Is NumShiireKeta)
                    cmbShiireKeta.Enabled = True
                Case sender Is NumTokuiKeta
                    cmbTokuiKeta.Enabled = True
                Case sender Is NumSoukoKeta
                    cmbSoukoKeta.Enabled = True
                Case sender Is NumTantoKeta
                    cmbTantoKeta.Enabled = True
            End Select
        End If
        ' Set after either branch, so any change, up or down, marks the master codes as edited and
        ' turns Apply on.
        IsMasterCodeEdit = True
        If btnApply.Enabled = False Then btnApply.Enabled = True
    End Sub

    Private Sub cmbCredit_SelectedIndexChanged(sender As Object, e As EventArgs)
    End Sub

    Private Sub cmbBumonCodeAdd_SelectedIndexChanged(sender As Object, e As EventArgs)
    End Sub

    Private Sub Checkbox_CheckedChanged(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' Shared by three combo boxes but reads only cmbBarCode, so a change in cmbLabelMeisyo or
    ''' cmbSearch just recomputes the hint from the current barcode choice.
    ''' </summary>
    Private Sub cmbBarCode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbBarCode.SelectedIndexChanged, cmbLabelMeisyo.SelectedIndexChanged, cmbSearch.SelectedIndexChanged
        ' Index 3 shows a warning not to use this choice unless codes end with a check digit;
        ' every other index, including -1 for no selection, clears the hint.
        If cmbBarCode.SelectedIndex = 3 Then
            lblBarCode.Text = "※コード末尾にチェックデジットが無い場合は使用しないで下さい。"
        Else
            lblBarCode.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Only index 2 lets the user enter a user name and password; any other choice empties both
    ''' boxes before disabling them, so no earlier credentials remain.
    ''' </summary>
    Private Sub cmbHbLogin_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbHbLogin.SelectedIndexChanged
        If cmbHbLogin.SelectedIndex = 2 Then
            txtHbPassword.Enabled = True
            txtHbUserName.Enabled = True
        Else
            txtHbPassword.Clear()
            txtHbUserName.Clear()
            txtHbPassword.Enabled = False
            txtHbUserName.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Sets IsChangingPassword to True on every text change; nothing in this handler ever resets
    ''' it.
    ''' </summary>
    Private Sub txtHbPassword_TextChanged(sender As Object, e As EventArgs)
        IsChangingPassword = True
    End Sub

    ''' <summary>
    ''' The confirmation defaults to Cancel. Each running process named HBODDS is looked up again by
    ''' its Id and killed; if none is running, the loop does nothing and the completion message
    ''' still appears. An exception, for example when a process has already exited, ends the loop,
    ''' so later processes keep running and only the error text is shown.
    ''' </summary>
    Private Sub btnHbOddsKill_Click(sender As Object, e As EventArgs) Handles btnHbOddsKill.Click
        '確認ダイアログ
        If MessageBoxEx.Show(Me, "HBODDS.exeを強制的に終了します。よろしいですか？" & vbCrLf & "※データ転送が途中で止まる場合等に使用して下さい。", "注意!!", _
                             MessageBoxButtons.OKCancel, _
                             MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.OK Then
            Try
                Dim prcTarget As Process, colPrc As Process()
                Dim prcResult As New Process

                colPrc = Process.GetProcessesByName("HBODDS")
                For Each prcTarget In colPrc
                    prcResult = Process.GetProcessById(prcTarget.Id)
                    prcResult.Kill()
                Next
                MessageBoxEx.Show(Me, "処理が完了しました。", "HBODDSプロセス終了", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBoxEx.Show(Me, ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub btnLinkedTable_Click(sender As Object, e As EventArgs) Handles btnLinkedTable.Click
        '確認ダイアログ
        If MessageBoxEx.Show(Me, "リンクテーブルを再作成します。よろしいですか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            Try
                ' Opens LINK.dat, passes the list of its table names to DeleteTable, then links
                ' the tables of MST, DATA, LOG and TMP in that order; an exception part way leaves
                ' only the links made before it.
                Using DB As JetDbAccess = New JetDbAccess(Setting.DBFolder & "LINK.dat")
                    DB.DeleteTable(DB.GetTableName())
                    DB.TableLink(Setting.DBFolder & "MST.dat")
                    DB.TableLink(Setting.DBFolder & "DATA.dat")
                    DB.TableLink(Setting.DBFolder & "LOG.dat")
                    DB.TableLink(Setting.DBFolder & "TMP.dat")
                End Using
                MessageBoxEx.Show(Me, "処理が完了しました。", "リンクテーブル再作成", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBoxEx.Show(Me, ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub btnDelData_Click(sender As Object, e As EventArgs) Handles btnDelData.Click
        If MessageBoxEx.Show(Me, "データを初期化しますか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            Try
                ' Empties every table in LINK.dat whose name starts with TBL, MST, TMP or t_; for
                ' example MSTItem and t_work are cleared while LOGHist is left alone. DELETE
                ' removes only rows, so the tables themselves stay in place.
                Using DB As JetDbAccess = New JetDbAccess(Setting.DBFolder & "LINK.dat")
                    Dim colTables As List(Of String) = DB.GetTableName()
                    Dim strHead As String, strHead2 As String
                    For Each strTable In colTables
                        strHead = strTable.Substring(0, 3)
                        strHead2 = strTable.Substring(0, 2)
                        If strHead = "TBL" OrElse strHead = "MST" OrElse strHead = "TMP" OrElse strHead2 = "t_" Then
                            DB.Execute("DELETE FROM [" & strTable.Replace("]", "") & "]")
                        End If
                    Next
                End Using
                MessageBoxEx.Show(Me, "処理が完了しました。", "データ初期化", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBoxEx.Show(Me, ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub btnDbEdit_Click(sender As Object, e As EventArgs) Handles btnDbEdit.Click
        If MessageBoxEx.Show(Me, "データベースを更新しますか？※データは初期化されます。", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            Try
                ' Maps each database path under Setting.DBFolder to its empty template in the
                ' EmptyData folder under Setting.AppPath.
                Dim dicEmptyMdb As New Dictionary(Of String, String)
                dicEmptyMdb.Add(Setting.DBFolder & "MST.dat", Setting.AppPath & "EmptyData\MST.dat")
                dicEmptyMdb.Add(Setting.DBFolder & "DATA.dat", Setting.AppPath & "EmptyData\DATA.dat")
                dicEmptyMdb.Add(Setting.DBFolder & "LINK.dat", Setting.AppPath & "EmptyData\LINK.dat")
                dicEmptyMdb.Add(Setting.DBFolder & "LOG.dat", Setting.AppPath & "EmptyData\LOG.dat")
                dicEmptyMdb.Add(Setting.DBFolder & "TMP.dat", Setting.AppPath & "EmptyData\TMP.dat")

                'データベースが存在したらそのまま、存在しなかったら作成
                For Each dicItem In dicEmptyMdb
                    ' Only missing files are copied from their templates, so existing databases
                    ' keep their data; a failed copy stops the loop, and files already copied stay
                    ' in place.
                    If Not IO.File.Exists(dicItem.Key) Then
                        IO.File.Copy(dicItem.Value, dicItem.Key, True)
                    End If
                Next
                MessageBoxEx.Show(Me, "処理が完了しました。", "データベース更新", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBoxEx.Show(Me, ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The confirmation is inside the Try, so errors from the dialog or from CommonUtil.MdbOptimize
    ''' reach the same handlers. DirectoryNotFoundException and FileNotFoundException derive from
    ''' IOException, so their Catch blocks must stay above the IOException one or they would never
    ''' run. Any other IOException is reported as the database being in use. In these handlers
    ''' Err.Description holds the caught exception's message.
    ''' </summary>
    Private Sub btnDbOptimize_Click(sender As Object, e As EventArgs) Handles btnDbOptimize.Click
        Try
            If MessageBoxEx.Show(Me, "データベースの最適化を行います。よろしいですか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                CommonUtil.MdbOptimize()
                MessageBoxEx.Show(Me, "処理が完了しました。", "データベース最適化", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As DirectoryNotFoundException
            MessageBoxEx.Show(Me, Err.Description, "フォルダが見つかりませんでした", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Catch ex As FileNotFoundException
            MessageBoxEx.Show(Me, Err.Description, "ファイルが見つかりませんでした", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Catch ex As IOException
            MessageBoxEx.Show(Me, "データベースが使用中の状態だった為最適化できませんでした。" & vbCrLf & "※そのまま終了しますが特に問題はありません。", "最適化を中止しました", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Catch ex As Exception
            MessageBoxEx.Show(Me, Err.Description, "不明なエラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Checking the box means no label printer: the combo is cleared and locked. Unchecking unlocks
    ''' it and selects the first printer only when the list has items, so index 0 is never set on an
    ''' empty list.
    ''' </summary>
    Private Sub chkEmptyLabelPrtName_CheckedChanged(sender As Object, e As EventArgs) Handles chkEmptyLabelPrtName.CheckedChanged
        If chkEmptyLabelPrtName.Checked = True Then
            cmbLabel.SelectedIndex = -1
            cmbLabel.Enabled = False
        Else
            cmbLabel.Enabled = True
            If cmbLabel.Items.Count > 0 Then
                cmbLabel.SelectedIndex = 0
            Else
                cmbLabel.SelectedIndex = -1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same rule as the label printer, applied to the report printer combo.
    ''' </summary>
    Private Sub chkEmptyReportPrtName_CheckedChanged(sender As Object, e As EventArgs) Handles chkEmptyReportPrtName.CheckedChanged
        If chkEmptyReportPrtName.Checked = True Then
            cmbReport.SelectedIndex = -1
            cmbReport.Enabled = False
        Else
            cmbReport.Enabled = True
            If cmbReport.Items.Count > 0 Then
                cmbReport.SelectedIndex = 0
            Else
                cmbReport.SelectedIndex = -1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deleting every row of a typed table works only while Shift is held at the click; otherwise
    ''' only a refusal is shown. The log entry is written after confirmation but before the DELETE,
    ''' so it is recorded even if the DELETE then fails. Success is reported only when at least one
    ''' row was removed, so an already empty table shows no message.
    ''' </summary>
    Private Sub btnTableClear_Click(sender As Object, e As EventArgs) Handles btnTableClear.Click
        'シフトキーが押されていたら
        If My.Computer.Keyboard.ShiftKeyDown Then
            If txtTableName.Text.Length > 0 Then
                If MessageBoxEx.Show(Me, "この操作は元に戻すことができません。" & vbCrLf & vbCrLf & "本当によろしいですか？", "確認", _
                                     MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                    '操作ログを記録
                    WriteLog(GetTanto(Setting.InputManagerCode.ToString), ("テーブルクリア操作[" & txtTableName.Text & "]"), Nothing)

                    Try
                        Using DB As DatabaseAccess.MsMdb = New MsMdb(Setting.strConnectLink)
                            If DB.Execute("DELETE FROM [" & txtTableName.Text.Replace("]", "") & "];") > 0 Then
                                MessageBoxEx.Show(Me, "成功しました!", "情報", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End Using
                    Catch ex As Exception
                        MessageBoxEx.Show(Me, ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            Else
                MessageBoxEx.Show(Me, "テーブル名を入力して下さい。", "未入力")
            End If
        Else
            MessageBoxEx.Show(Me, "使用できません。", "未入力", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Unlike the clear button, this needs no Shift key. All rows of the named table go into a
    ''' read-only grid in a new modal window the size of the owner form. ShowDialog returns inside
    ''' the Using block, so the connection stays open until that window closes. A Nothing result
    ''' shows no window.
    ''' </summary>
    Private Sub btnShowData_Click(sender As Object, e As EventArgs) Handles btnShowData.Click
        If txtTableName.Text.Length > 0 Then
            If MessageBoxEx.Show(Me, "データ件数が多い場合は一時操作不能になる場合があります。" & vbCrLf & vbCrLf & "本当によろしいですか？", "確認", _
                                     MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                '操作ログを記録
                WriteLog(GetTanto(Setting.InputManagerCode.ToString), ("テーブル表示操作[" & txtTableName.Text & "]"), Nothing)

                Try
                    Using DB As DatabaseAccess.MsMdb = New MsMdb(Setting.strConnectLink)
                        Dim dt As DataTable = DB.GetDataTable("SELECT * FROM [" & txtTableName.Text.Replace("]", "") & "];", "")
                        If dt IsNot Nothing Then
                            Dim frm As New Form
                            Dim dgv As New DataGridView
                            dgv.ReadOnly = True
                            dgv.SelectionMode = DataGridViewSelectionMode.FullRowSelect
                            dgv.Dock = DockStyle.Fill
                            dgv.DataSource = dt

                            frm.Controls.Add(dgv)
                            frm.Size = Owner.Size
                            frm.StartPosition = FormStartPosition.CenterParent
                            frm.ShowDialog(Me)
                        End If
                    End Using
                Catch ex As Exception
                    MessageBoxEx.Show(Me, ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        Else
            MessageBoxEx.Show(Me, "テーブル名を入力して下さい。", "未入力")
        End If
    End Sub

    ''' <summary>
    ''' The dialog starts at the stored colour, and the result goes back through ToWin32, which puts
    ''' red in the low byte: pure red (255, 0, 0) is stored as 255, and FromWin32(255) gives red
    ''' again. Cancel leaves ColorDialog.Color at the preset value, so the setting is written back
    ''' unchanged. lColor_3 is the sample text colour.
    ''' </summary>
    Private Sub BtnColMoji_Click(sender As Object, e As EventArgs) Handles BtnColMoji.Click
        ColorDialog.Color = Drawing.ColorTranslator.FromWin32(Setting.lColor_3)
        ColorDialog.ShowDialog(Me)
        TxtSmpCol.ForeColor = ColorDialog.Color
        Setting.lColor_3 = CInt(Drawing.ColorTranslator.ToWin32(ColorDialog.Color))
    End Sub

    ''' <summary>
    ''' lColor_2 is the sample text box background, previewed on TxtSmpCol.
    ''' </summary>
    Private Sub BtnMBackCol_Click(sender As Object, e As EventArgs) Handles BtnMBackCol.Click
        ColorDialog.Color = Drawing.ColorTranslator.FromWin32(Setting.lColor_2)
        ColorDialog.ShowDialog(Me)
        TxtSmpCol.BackColor = ColorDialog.Color
        Setting.lColor_2 = CInt(Drawing.ColorTranslator.ToWin32(ColorDialog.Color))
    End Sub

    ''' <summary>
    ''' lColor_1 is the panel background, previewed on PnlSmplCol.
    ''' </summary>
    Private Sub BtnBackCol_Click(sender As Object, e As EventArgs) Handles BtnBackCol.Click
        ColorDialog.Color = Drawing.ColorTranslator.FromWin32(Setting.lColor_1)
        ColorDialog.ShowDialog(Me)
        PnlSmplCol.BackColor = ColorDialog.Color
        Setting.lColor_1 = CInt(Drawing.ColorTranslator.ToWin32(ColorDialog.Color))
    End Sub

    ''' <summary>
    ''' The _S handlers repeat the three pickers for the second sample set, writing lColor_3S,
    ''' lColor_2S and lColor_1S and previewing on TxtSmpCol_S and PnlSmplCol_S.
    ''' </summary>
    Private Sub BtnColMoji_S_Click(sender As Object, e As EventArgs) Handles BtnColMoji_S.Click
        ColorDialog.Color = Drawing.ColorTranslator.FromWin32(Setting.lColor_3S)
        ColorDialog.ShowDialog(Me)
        TxtSmpCol_S.ForeColor = ColorDialog.Color
        Setting.lColor_3S = CInt(Drawing.ColorTranslator.ToWin32(ColorDialog.Color))
    End Sub

    ''' <summary>
    ''' Background of the second sample text box, stored in lColor_2S.
    ''' </summary>
    Private Sub BtnMBackCol_S_Click(sender As Object, e As EventArgs) Handles BtnMBackCol_S.Click
        ColorDialog.Color = Drawing.ColorTranslator.FromWin32(Setting.lColor_2S)
        ColorDialog.ShowDialog(Me)
        TxtSmpCol_S.BackColor = ColorDialog.Color
        Setting.lColor_2S = CInt(Drawing.ColorTranslator.ToWin32(ColorDialog.Color))
    End Sub

    ''' <summary>
    ''' Background of the second sample panel, stored in lColor_1S.
    ''' </summary>
    Private Sub BtnBackCol_S_Click(sender As Object, e As EventArgs) Handles BtnBackCol_S.Click
        ColorDialog.Color = Drawing.ColorTranslator.FromWin32(Setting.lColor_1S)
        ColorDialog.ShowDialog(Me)
        PnlSmplCol_S.BackColor = ColorDialog.Color
        Setting.lColor_1S = CInt(Drawing.ColorTranslator.ToWin32(ColorDialog.Color))
    End Sub
End Class
