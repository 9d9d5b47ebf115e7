' Shows up to four phone lines as rows of status, caller number, caller name and priority label,
' driven by call events from outside the form. DoAnything packs an event code, line index and
' caller ID into a ClsCidMsg and raises RcvEv, which the form handles itself by routing to GetCid,
' Connect or Disconnect. Each of these updates the shared Gt_Chakusin entry for that line and then
' calls Redraw. Redraw resolves a new number once per entry by looking in T_変換, then in the
' customer and supplier masters, and Henkan_Put writes hits back to T_変換 for later calls. Each
' database call opens its own JetDbAccess on DBPath inside a Try that logs failures through
' Err_Write rather than rethrowing.
Public Partial Class FormLineStatus
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read once when the form is created; every database method below opens a fresh connection
    ''' with it, so a settings change after that point is not picked up by this form.
    ''' </summary>
    Dim DBPath As String = Common.SettingsMain.Setting().strConnectLink    'ADO.NET 接続文字列
    '描画するコントロール
    Dim lineStts As Windows.Forms.TextBox()     '回線状態
    Dim custName As Windows.Forms.TextBox()     '顧客名称
    Dim TelNo As Windows.Forms.TextBox()        '電話番号
    Dim LvlLabel As Windows.Forms.Label()       '優先順位
    ''' <summary>
    ''' Public, so code outside the form can subscribe, while the form's own handler turns each
    ''' message into a line update.
    ''' </summary>
    Public Event RcvEv(ByVal sender As Object, ByVal e As LorroVia.ClsCidMsg)
    Dim moving As Boolean = False

    ''' <summary>
    ''' CS_NOCLOSE disables the close command of the window class, so the status window cannot be
    ''' closed from its title bar and stays up for the whole session; leaving goes through the exit
    ''' menu item.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        <System.Security.Permissions.SecurityPermission(System.Security.Permissions.SecurityAction.LinkDemand, Flags:=System.Security.Permissions.SecurityPermissionFlag.UnmanagedCode)> _
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            'クラススタイルにCS_NOCLOSE(&H200)を追加する
            cp.ClassStyle = cp.ClassStyle Or &H200
            Return cp
        End Get
    End Property



    ''' <summary>
    ''' Entry point for callers: the three arguments are wrapped in a message object and raised as
    ''' RcvEv, so outside subscribers and the form's own handler all receive the same data.
    ''' </summary>
    Public Sub DoAnything(ByVal msg As Integer, ByVal index As Integer, ByVal cid As String)
        Dim info As New LorroVia.ClsCidMsg
        info.EvCode = msg
        info.index = index
        info.Cid = cid
        RaiseEvent RcvEv(Me, info)
    End Sub

    Private Sub formLineStatus_RcvEv(ByVal sender As Object, ByVal e As LorroVia.ClsCidMsg) Handles Me.RcvEv
        ' Codes 0 and 1 fall into empty cases and do nothing. Because Select Case stops at the
        ' first match, a TORLETROMsg constant equal to 0 or 1 would never reach its handler. All
        ' three handlers get this PC's name from settings as pName.
        Select Case e.EvCode
            Case 0
            Case 1
            Case TORLETROMsg.EV_CID
                GetCid(e.Cid, e.index, Common.SettingsMain.Setting().sMyName)
            Case TORLETROMsg.EV_CONNECT
                Connect(e.Cid, e.index, Common.SettingsMain.Setting().sMyName)
            Case TORLETROMsg.EV_DISCONNECT
                Disconnect(e.Cid, e.index, Common.SettingsMain.Setting().sMyName)
        End Select
    End Sub

    Public Sub New()
        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
    End Sub

    ''' <summary>
    ''' Restores the saved window position before building the control arrays that Redraw indexes 0
    ''' to 3.
    ''' </summary>
    Private Sub FormLineStatus_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Top = Common.SettingsMain.Setting().iLineTop
        Left = Common.SettingsMain.Setting().iLineLeft

        '-- i番目のコントロールを指し示す配列
        lineStts = New System.Windows.Forms.TextBox(4) {}
        lineStts(0) = TxtLine1Status
        lineStts(1) = TxtLine2Status
        lineStts(2) = TxtLine3Status
        lineStts(3) = TxtLine4Status

        custName = New System.Windows.Forms.TextBox(4) {}
        custName(0) = TxtName1
        custName(1) = TxtName2
        custName(2) = TxtName3
        custName(3) = TxtName4

        TelNo = New System.Windows.Forms.TextBox(4) {}
        TelNo(0) = TxtTelNo1
        TelNo(1) = TxtTelNo2
        TelNo(2) = TxtTelNo3
        TelNo(3) = TxtTelNo4

        LvlLabel = New System.Windows.Forms.Label(4) {}
        LvlLabel(0) = LblLine1
        LvlLabel(1) = LblLine2
        LvlLabel(2) = LblLine3
        LvlLabel(3) = LblLine4
    End Sub

    Private Sub FormLineStatus_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    ''' <summary>
    ''' Incoming-call handler. An empty caller ID keeps whatever number the entry already had, so
    ''' the line still shows a number if one was set before. The window is restored in case it was
    ''' minimized.
    ''' </summary>
    Public Sub GetCid(ByVal sNumber As String, ByVal Index As Int32, ByVal pName As String)
        If sNumber <> "" Then
            Gt_Chakusin(Index).SetTelNo(sNumber)
        End If
        Gt_Chakusin(Index).SetLineStts("着信")
        Gt_Chakusin(Index).SetPcName(pName)
        Me.WindowState = FormWindowState.Normal
        ' Redraw runs before the history insert because it does the lookup that fills sName, sCode
        ' and iKubun, which Rireki_Kaisi writes to the row. Reversing them would log an empty or
        ' stale name and code.
        Redraw()
        Rireki_Kaisi(sNumber, Index, pName, 0)
    End Sub

    ''' <summary>
    ''' Marks the line as in a call and, unless Gl_Teisi is set, opens the customer info form for
    ''' the stored number. The info form is created the first time and reused for later calls on the
    ''' same line, and ShowX's result is kept in iFrmJohoLoad.
    ''' </summary>
    Public Sub Connect(ByVal sNumber As String, ByVal Index As Int32, ByVal pName As String)
        ' The number is taken from the line entry, which GetCid filled, not from the sNumber
        ' argument.
        Dim tmpSNumber As String = Gt_Chakusin(Index).sNumber '保存
        Dim tmpKubun As Int32 = Gt_Chakusin(Index).iKubun '保存
        Gt_Chakusin(Index).SetLineStts("通話中")
        Redraw()

        If Gl_Teisi = False Then
            '-- 前回履歴、伝言メモ、トップメッセージ、顧客情報、商品情報、注文書書き出し
            If Gt_Chakusin(Index).iFrmJoho Is Nothing Then
                Gt_Chakusin(Index).iFrmJoho = New FormCustomerInfo
            End If
            Gt_Chakusin(Index).iFrmJoho.SetTimeCallByRireki = ""
            Gt_Chakusin(Index).iFrmJohoLoad = Gt_Chakusin(Index).iFrmJoho.ShowX(tmpSNumber, Index, Nothing, False)
        End If
    End Sub

    ''' <summary>
    ''' Only updates the line's PC name and status and redraws: no history row and no info form,
    ''' unlike Connect.
    ''' </summary>
    Public Sub Tuuwa2(ByVal sNumber As String, ByVal Index As Int32, ByVal pName As String)
        Gt_Chakusin(Index).SetPcName(pName)
        Gt_Chakusin(Index).SetLineStts("通話中@")
        Redraw()
    End Sub

    '-- 履歴に書き込む
    Public Sub Rireki_Kaisi(ByVal sNumber As String, ByVal Index As Int32, ByVal pName As String, ByVal Kaisi As Integer)
        Dim sSQL As String
        Try
            Using DB As New LorroVia.JetDbAccess(DBPath)
                sSQL = "INSERT INTO T_着信履歴(着信日,着信時刻,着信番号,名前,端末,大臣コード,区分,開始終了) " & _
                           "VALUES(#" & Now.ToShortDateString & "#,#" & Now.ToShortTimeString & "#,'" & _
                           Replace(sNumber, "'", "''") & "','" & _
                           Replace(Gt_Chakusin(Index).sName, "'", "''") & "','" & _
                           Replace(pName, "'", "''") & "','" & _
                           Replace(Gt_Chakusin(Index).sCode, "'", "''") & "'," & _
                     Gt_Chakusin(Index).iKubun & "," & Kaisi & ")"
                DB.Execute(sSQL)
            End Using
        Catch ex As Exception
            Err_Write("Rireki_Kaisi()例外", sNumber, Gt_Chakusin(Index).sCode, pName)
        End Try
    End Sub

    ''' <summary>
    ''' When the iWinClose setting is nonzero, the line's info form is closed first. ClrInfo then
    ''' resets the entry, and Redraw leaves that row blank because its number is now empty.
    ''' </summary>
    Public Sub Disconnect(ByVal sNumber As String, ByVal Index As Int32, ByVal pName As String)
        If Common.SettingsMain.Setting().iWinClose Then
            If Not (Gt_Chakusin(Index).iFrmJoho Is Nothing) Then
                Gt_Chakusin(Index).iFrmJoho.FJohoClose(Index)
            End If
        End If
        Gt_Chakusin(Index).ClrInfo()
        Redraw()
    End Sub

    ''' <summary>
    ''' Only moves made while the form is visible set the flag, so ResizeEnd saves positions from
    ''' user drags and not from the form's initial placement.
    ''' </summary>
    Private Sub FormLineStatus_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        If Me.Visible = True Then
            moving = True
        End If
    End Sub

    ''' <summary>
    ''' Clears all four rows first, so a line whose entry has no number shows blank rather than old
    ''' text. The lookup runs only while iGet is False, so each caller is resolved once and later
    ''' redraws reuse the cached name, level and colour.
    ''' </summary>
    Public Sub Redraw()
        Dim i As Integer
        '電話１～電話４
        Dim iLvlCol As Color = System.Drawing.Color.White
        Dim iLvlNum As String = ""
        For i = 0 To 3
            TelNo(i).Text = ""
            custName(i).Text = ""
            lineStts(i).Text = ""
            LvlLabel(i).Text = ""
            LvlLabel(i).BackColor = System.Drawing.Color.WhiteSmoke
        Next
        For i = 0 To 3
            With Gt_Chakusin(i)
                If .sNumber <> "" Then
                    TelNo(i).Text = .sNumber
                    lineStts(i).Text = .linestts
                    If .iGet = False Then
                        ' The lookup chain: T_変換 first, then the customer master, then the
                        ' supplier master. Each step runs only while iKubun is still negative, and
                        ' a master hit is written to T_変換, so the next call from that number stops
                        ' at the first step.
                        Chakusin_Kensaku(i)
                        If .iKubun < 0 Then IdToTel_tokuisaki(i)
                        If .iKubun < 0 Then IdToTel_Shiiresaki(i)
                        ' Kubun 0 takes the name from the customer master and 1 from the supplier
                        ' master. Still negative means no table matched, so the name shows as 不明
                        ' and the level label is cleared.
                        If .iKubun < 0 Then
                            .sName = "不明"
                            .iLvlCol = Color.WhiteSmoke
                            .iLvlNum = ""
                        ElseIf .iKubun = 0 Then
                            .sName = Name_Tokuisaki(.sCode)
                        ElseIf .iKubun = 1 Then
                            .sName = Name_Shiiresaki(.sCode)
                        End If
                        .iGet = True
                    End If
                    custName(i).Text = .sName
                    LvlLabel(i).Text = .iLvlNum
                    LvlLabel(i).BackColor = .iLvlCol
                End If
            End With
        Next
    End Sub

    ''' <summary>
    ''' Sets the entry to the not-found state first (iKubun -1, empty code, name and level), so a
    ''' miss or an exception leaves Redraw to try the master tables.
    ''' </summary>
    Private Sub Chakusin_Kensaku(ByVal Index As Int32)
        Log_Write("Chakusin_Kensaku", "着信検索開始 ", Gt_Chakusin(Index).sNumber)
        Try
            Dim sSQL As String
            Dim i As Int32 = 0

            Dim j As Integer = 0
            Gt_Chakusin(Index).iKubun = -1
            Gt_Chakusin(Index).sCode = ""
            Gt_Chakusin(Index).sName = ""
            Gt_Chakusin(Index).iLvlCol = Color.WhiteSmoke
            Gt_Chakusin(Index).iLvlNum = ""
            sSQL = "SELECT * FROM T_変換 WHERE T_変換.RecvTEL='" & Replace(Gt_Chakusin(Index).sNumber, "'", "''") & "';"
            Using DB As New LorroVia.JetDbAccess(DBPath)
                ' Only the first matching row is used. Kubun 0 takes the customer colour pair from
                ' settings and 1 takes the supplier pair; both take the level colour and number
                ' from the row. Color and Level pass through Nz with fallbacks 0 and 1.
                If (DB.QueryAndRead(sSQL) = True) Then
                    Gt_Chakusin(Index).iKubun = DB.GetInt32("kubun")
                    Gt_Chakusin(Index).sCode = DB.GetValue("code")
                    If Gt_Chakusin(Index).iKubun = 0 Then
                        Gt_Chakusin(Index).iCol1 = System.Drawing.ColorTranslator.FromWin32(Common.SettingsMain.Setting().lColor_2)
                        Gt_Chakusin(Index).iCol2 = System.Drawing.ColorTranslator.FromWin32(Common.SettingsMain.Setting().lColor_3)
                        Gt_Chakusin(Index).iLvlCol = System.Drawing.ColorTranslator.FromWin32(CInt(Nz(DB.GetInt32("Color"), 0)))
                        Gt_Chakusin(Index).iLvlNum = Nz(DB.GetValue("Level"), 1)
                    ElseIf Gt_Chakusin(Index).iKubun = 1 Then
                        Gt_Chakusin(Index).iCol1 = System.Drawing.ColorTranslator.FromWin32(Common.SettingsMain.Setting().lColor_2S)
                        Gt_Chakusin(Index).iCol2 = System.Drawing.ColorTranslator.FromWin32(Common.SettingsMain.Setting().lColor_3S)
                        Gt_Chakusin(Index).iLvlCol = System.Drawing.ColorTranslator.FromWin32(CInt(Nz(DB.GetInt32("Color"), 0)))
                        Gt_Chakusin(Index).iLvlNum = Nz(DB.GetValue("Level"), 1)
                    End If
                End If
            End Using

        Catch ex As Exception
            ' This is the only lookup that also shows the exception text in a message box as well
            ' as logging it.
            MsgBox(ex.ToString)
            Err_Write("Chakusin_Kensaku()例外", Gt_Chakusin(Index).sNumber, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Searches the customer master by exact phone-number match. If no row matches, iKubun stays -1
    ''' so Redraw moves on to the supplier search. Each match sets kubun 0 and the customer colours
    ''' and copies the master's number into tel1 before Henkan_Put.
    ''' </summary>
    Public Sub IdToTel_tokuisaki(ByVal Index As Int32)
        Try
            Dim sSQL As String
            Using DB As New LorroVia.JetDbAccess(DBPath)
                Gt_Chakusin(Index).iKubun = -1
                Gt_Chakusin(Index).sCode = ""
                Gt_Chakusin(Index).sName = ""
                Dim bangou As String = Gt_Chakusin(Index).sNumber
                sSQL = "SELECT * FROM MST_TOKUI WHERE 電話番号='" & Replace(bangou, "'", "''") & "' "
                DB.Query(sSQL)
                ' Every matching row is written to T_変換, so the next call from this number is
                ' found by Chakusin_Kensaku. If several rows match, the first row's code is the one
                ' kept in memory, the one Chakusin_Kensaku reads back on later calls.
                Dim first As String = Nothing
                Do While DB.Read()
                    Gt_Chakusin(Index).iKubun = 0
                    Gt_Chakusin(Index).sCode = DB.GetValue("得意先コード")
                    Gt_Chakusin(Index).iCol1 = System.Drawing.ColorTranslator.FromWin32(Common.SettingsMain.Setting().lColor_2)
                    Gt_Chakusin(Index).iCol2 = System.Drawing.ColorTranslator.FromWin32(Common.SettingsMain.Setting().lColor_3)
                    Gt_Chakusin(Index).tel1 = DB.GetValue("電話番号")
                    Henkan_Put(Gt_Chakusin(Index))
                    If first Is Nothing Then first = Gt_Chakusin(Index).sCode
                Loop
                If first IsNot Nothing Then Gt_Chakusin(Index).sCode = first
            End Using
            Log_Write("IdToTel_tokuisaki", "情報検索終了 ", Gt_Chakusin(Index).sNumber)
        Catch ex As Exception
            Err_Write("IdToTel_tokuisaki()例外", Gt_Chakusin(Index).sNumber, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns 名称1 of the first customer whose code matches, or an empty string when none matches
    ''' or the query fails. sSQL starts empty so the log call in Catch always has a value.
    ''' </summary>
    Private Function Name_Tokuisaki(ByVal sCode As String) As String
        Dim cnt As String = ""
        Dim sSQL As String = ""
        Try
            Using DB As New LorroVia.JetDbAccess(DBPath)
                sSQL = "SELECT * FROM MST_TOKUI WHERE 得意先コード='" & Replace(sCode, "'", "''") & "'"

                If (DB.QueryAndRead(sSQL) = True) Then
                    cnt = DB.GetValue("名称1")
                End If
            End Using

        Catch
            Err_Write("Name_Tokuisaki()例外", sCode, sSQL, "")
        End Try
        Return cnt
    End Function

    ''' <summary>
    ''' Supplier counterpart of IdToTel_tokuisaki: searches MST_SHIIRE and sets kubun 1 with the
    ''' supplier colour pair. Each match is written to T_変換 and the first row's code is restored
    ''' after the loop, since every pass overwrote sCode.
    ''' </summary>
    Public Sub IdToTel_Shiiresaki(ByVal Index As Int32)
        Try
            Dim sSQL As String
            Using DB As New LorroVia.JetDbAccess(DBPath)
                Gt_Chakusin(Index).iKubun = -1
                Gt_Chakusin(Index).sCode = ""
                Gt_Chakusin(Index).sName = ""
                Dim bangou As String = Gt_Chakusin(Index).sNumber
                sSQL = "SELECT * FROM MST_SHIIRE WHERE 電話番号='" & Replace(bangou, "'", "''") & "' "
                DB.Query(sSQL)
                Dim first As String = Nothing
                Do While DB.Read()
                    Gt_Chakusin(Index).iKubun = 1
                    Gt_Chakusin(Index).sCode = DB.GetValue("仕入先コード")
                    Gt_Chakusin(Index).iCol1 = System.Drawing.ColorTranslator.FromWin32(Common.SettingsMain.Setting().lColor_2S)
                    Gt_Chakusin(Index).iCol2 = System.Drawing.ColorTranslator.FromWin32(Common.SettingsMain.Setting().lColor_3S)
                    Gt_Chakusin(Index).tel1 = DB.GetValue("電話番号")
                    Henkan_Put(Gt_Chakusin(Index))
                    If first Is Nothing Then first = Gt_Chakusin(Index).sCode
                Loop
                If first IsNot Nothing Then Gt_Chakusin(Index).sCode = first
            End Using
            Log_Write("IdToTel_Shiiresaki", "情報検索終了 ", Gt_Chakusin(Index).sNumber)
        Catch ex As Exception
            Err_Write("IdToTel_Shiiresaki()例外", Gt_Chakusin(Index).sNumber, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns 名称1 of the first supplier with a matching code, or an empty string when there is no
    ''' match or an error.
    ''' </summary>
    Private Function Name_Shiiresaki(ByVal sCode As String) As String
        Dim cnt As String = ""
        Dim sSQL As String = ""
        Try
            Using DB As New LorroVia.JetDbAccess(DBPath)
                sSQL = "SELECT * FROM MST_SHIIRE WHERE 仕入先コード='" & Replace(sCode, "'", "''") & "'"

                If (DB.QueryAndRead(sSQL) = True) Then
                    cnt = DB.GetValue("名称1")
                End If
            End Using

        Catch
            Err_Write("Name_Shiiresaki()例外", sCode, sSQL, "")
        End Try
        Return cnt
    End Function

    ''' <summary>
    ''' Writes one T_変換 row linking the received number to the kubun and code. DataCode is always
    ''' '001', and Kubun is stored as quoted text. This row is what Chakusin_Kensaku matches on
    ''' RecvTEL for later calls.
    ''' </summary>
    Public Sub Henkan_Put(ByVal cInfo As ClsChakusin)
        Dim sSQL As String = ""

        Dim iKubun = cInfo.iKubun.ToString
        Dim tel0 = cInfo.sNumber
        Dim code = cInfo.sCode.ToString
        Dim tel1 = cInfo.tel1
        Dim tel2 = cInfo.tel2
        Dim tel3 = cInfo.tel3
        Try
            Using DB As New LorroVia.JetDbAccess(DBPath)
                sSQL = "INSERT INTO T_変換(DataCode,Kubun,RecvTEL,Code) " & _
                                    "VALUES('001','" & iKubun & "','" & Replace(tel0, "'", "''") & "','" & Replace(code, "'", "''") & "')"
                DB.Execute(sSQL)
            End Using
        Catch ex As Exception
            Err_Write("Henkan_Put()例外", tel0, sSQL, "")
        End Try
    End Sub

    ''' <summary>
    ''' ResizeEnd is also raised when a user finishes dragging the window, so this saves the new
    ''' position to settings. Clearing the flag stops a later resize with no move from saving again.
    ''' </summary>
    Private Sub FormLineStatus_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        If moving = True Then
            Common.SettingsMain.Setting().iLineTop = Top
            Common.SettingsMain.Setting().iLineLeft = Left
            moving = False
        End If
    End Sub

    ''' <summary>
    ''' Flips the check mark and TopMost separately, so they agree only as long as both start in the
    ''' same state.
    ''' </summary>
    Private Sub TopMostToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TopMostToolStripMenuItem.Click
        TopMostToolStripMenuItem.Checked = Not TopMostToolStripMenuItem.Checked
        TopMost = Not TopMost
    End Sub

    ''' <summary>
    ''' Shows the main form before asking it to close the application.
    ''' </summary>
    Private Sub 通信事務次官の終了ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 通信事務次官の終了ToolStripMenuItem.Click
        frmMain.Visible = True
        frmMain.AppClose()
    End Sub

    Private Sub メインメニュー表示ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles メインメニュー表示ToolStripMenuItem.Click
        frmMain.Visible = True
    End Sub

End Class
