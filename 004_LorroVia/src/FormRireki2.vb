' Shows the call state of four phone lines in a small window and moves each call through ringing,
' talking and hang-up. Callers pass events to DoAnything, which raises RcvEv, and the form's own
' handler sends each event code to GetCid, Connect or Disconnect. Those methods update the shared
' per-line record Gt_Chakusin(Index) and then call Redraw. Redraw turns each number into a
' customer or supplier by checking the T_変換 lookup table first, then the customer and supplier
' masters, and writes any master match back into T_変換. Incoming calls are logged to T_着信履歴, and
' the window position is saved to the settings when a move ends.
Imports Common

Public Class FormRireki2

    ''' <summary>
    ''' Read once when the form is built, so a later change to the connection setting only reaches
    ''' new instances.
    ''' </summary>
    Private DBPath As String = SettingsMain.Setting.strConnectLink

    Private lineStts() As TextBox
    Private custName() As TextBox
    Private TelNo() As TextBox
    Private LvlLabel() As Label

    ''' <summary>
    ''' Raised only by DoAnything and handled by this form itself, so handlers run before DoAnything
    ''' returns.
    ''' </summary>
    Public Event RcvEv(ByVal sender As Object, ByVal e As ClsCidMsg)     '受信中---   用

    '最前面表示------------------------------
    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        <System.Security.Permissions.SecurityPermission(Security.Permissions.SecurityAction.LinkDemand, _
                                                        Flags:=Security.Permissions.SecurityPermissionFlag.UnmanagedCode)> _
        Get
            Dim cp As CreateParams
            cp = MyBase.CreateParams
            ' Adds one extra bit to the window class style that the base form supplies, keeping
            ' all other styles.
            cp.ClassStyle = cp.ClassStyle Or &H200
            Return cp
        End Get
    End Property

    ''' <summary>
    ''' Packs the event code, line index and number into one ClsCidMsg so a single event can carry
    ''' all three events through one path.
    ''' </summary>
    Public Sub DoAnything(ByVal msg As Integer, ByVal index As Integer, ByVal cid As String)
        Dim MsgEx As New ClsCidMsg()
        MsgEx.EvCode = msg
        MsgEx.index = index
        MsgEx.Cid = cid
        'イベントを発生させる
        RaiseEvent RcvEv(Me, MsgEx)
    End Sub

    ''' <summary>
    ''' Each of the three handled events passes the configured PC name as pName; any other event
    ''' code is silently ignored.
    ''' </summary>
    Private Sub FormRireki2_RcvEv(ByVal sender As Object, ByVal e As ClsCidMsg) Handles Me.RcvEv
        Select Case e.EvCode
            Case TORLETROMsg.EV_CID : GetCid(e.Cid, e.index, SettingsMain.Setting.sMyName)'着信
            Case TORLETROMsg.EV_CONNECT : Connect(e.Cid, e.index, SettingsMain.Setting.sMyName)'通話開始
            Case TORLETROMsg.EV_DISCONNECT : Disconnect(e.Cid, e.index, SettingsMain.Setting.sMyName)'切断
        End Select
    End Sub

    Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

    Private Sub FormRireki2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Top = SettingsMain.Setting.iLineTop
        Me.Left = SettingsMain.Setting.iLineLeft

        ' ReDim(4) makes five slots, but only 0 to 3 are bound to controls, and Redraw loops over
        ' just those four.
        ReDim lineStts(4)
        lineStts(0) = Me.TxtLine1Status
        lineStts(1) = Me.TxtLine2Status
        lineStts(2) = Me.TxtLine3Status
        lineStts(3) = Me.TxtLine4Status

        ReDim custName(4)
        custName(0) = Me.TxtName1
        custName(1) = Me.TxtName2
        custName(2) = Me.TxtName3
        custName(3) = Me.TxtName4

        ReDim TelNo(4)
        TelNo(0) = Me.TxtTelNo1
        TelNo(1) = Me.TxtTelNo2
        TelNo(2) = Me.TxtTelNo3
        TelNo(3) = Me.TxtTelNo4

        ReDim LvlLabel(4)
        LvlLabel(0) = Me.LblLine1
        LvlLabel(1) = Me.LblLine2
        LvlLabel(2) = Me.LblLine3
        LvlLabel(3) = Me.LblLine4
    End Sub

    Private Sub FormRireki2_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    '*****着信JOBによる****************************************************************************
    Public Sub GetCid(ByVal sNumber As String, ByVal Index As Integer, ByVal pName As String)
        ' An empty number leaves the line's stored number as it was, so Redraw shows the line only
        ' if an earlier number is still stored.
        If sNumber <> "" Then
            Gt_Chakusin(Index).SetTelNo(sNumber)           '電話番号を設定
        End If

        Gt_Chakusin(Index).SetLineStts("着信")
        '回線ステータスを"着信"に
        Gt_Chakusin(Index).SetPcName(pName)
        'PC名

        Me.WindowState = FormWindowState.Normal
        ' Redraw runs the customer or supplier lookup before the history insert, so Rireki_Kaisi
        ' can record the resolved name, code and kubun for this call.
        Redraw()

        ' The last argument 0 is written to the 開始終了 column for a ring event.
        Rireki_Kaisi(sNumber, Index, pName, 0)

    End Sub

    Public Sub Connect(ByVal sNumber As String, ByVal Index As Integer, ByVal pName As String)
        Dim sNumber2 As String
        Dim iKubun2 As Integer
        ' The customer window opens with the number stored when the line rang, not with the number
        ' passed to this method.
        sNumber2 = Gt_Chakusin(Index).sNumber
        iKubun2 = Gt_Chakusin(Index).iKubun

        Gt_Chakusin(Index).SetLineStts("通話中")
        Redraw()

        ' When Gl_Teisi is True, the status still changes to talking, but no customer window
        ' opens.
        If Gl_Teisi = False Then
            ' One FormCustomerInfo is created per line on first use and then reused on later calls
            ' on that line.
            If Gt_Chakusin(Index).iFrmJoho Is Nothing Then
                Gt_Chakusin(Index).iFrmJoho = New FormCustomerInfo
            End If
            Gt_Chakusin(Index).iFrmJoho.SetTimeCallByRireki = ""
            Gt_Chakusin(Index).iFrmJohoLoad = Gt_Chakusin(Index).iFrmJoho.ShowX(sNumber2, Index, Nothing, False)
        End If

    End Sub

    ''' <summary>
    ''' Like Connect, but it also records the PC name, uses the status text with the trailing @, and
    ''' opens no customer window.
    ''' </summary>
    Public Sub Tuuwa2(ByVal sNumber As String, ByVal Index As Integer, ByVal pName As String)

        Gt_Chakusin(Index).SetPcName(pName)
        Gt_Chakusin(Index).SetLineStts("通話中@")
        Redraw()
    End Sub

    Public Sub Rireki_Kaisi(ByVal sNumber As String, ByVal Index As Integer, ByVal pName As String, ByVal Kaisi As Integer)
        Try

            Using cn As New JetDbAccess(DBPath)
                ' Builds Jet SQL with #-delimited date and time literals, and doubles single
                ' quotes in text values so an apostrophe in a name cannot end the string. iKubun
                ' and Kaisi go in as bare numbers.
                Dim sql As String = "INSERT INTO T_着信履歴(着信日,着信時刻,着信番号,名前,端末,大臣コード,区分,開始終了) " & _
                                "VALUES(#" & Now.ToShortDateString & "#,#" & Now.ToShortTimeString & "#,'" & Replace(sNumber, "'", "''") & "','" & Replace(Gt_Chakusin(Index).sName, "'", "''") & "','" & Replace(pName, "'", "''") & "'," & _
                                "'" & Replace(Gt_Chakusin(Index).sCode, "'", "''") & "'," & Gt_Chakusin(Index).iKubun & "," & Kaisi & ")"

                cn.Execute(sql)
            End Using
        Catch ex As Exception
            ' Errors are logged and swallowed, so a failed history write never stops call
            ' handling.
            Err_Write("Rireki_Kaisi()例外", sNumber, Gt_Chakusin(Index).sCode, pName)
        End Try
    End Sub


    '*****切断JOB****************************************************************************
    Public Sub Disconnect(ByVal sNumber As String, ByVal Index As Integer, ByVal pName As String)
        '## 2011_02_24 START 切断時に窓を閉じるか設定 -->
        If SettingsMain.Setting.iWinClose Then  '窓を閉じる設定がされている？
            ' The customer window is closed only when the close-on-disconnect setting is on and a
            ' window exists for this line.
            If Not Gt_Chakusin(Index).iFrmJoho Is Nothing Then
                Gt_Chakusin(Index).iFrmJoho.FJohoClose(Index)
            End If
        End If
        '## 2011_02_24 END <-------------------


        Gt_Chakusin(Index).ClrInfo()
        ' After ClrInfo, Redraw finds no number for this line and leaves its row blank.
        Redraw()        '回線ステータス削除

    End Sub
    ''' <summary>
    ''' Set by Move and cleared by ResizeEnd, so the position is saved only after a move, not after
    ''' a plain resize.
    ''' </summary>
    Dim moving As Boolean = False


    Private Sub FormRireki2_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Move
        ' Move also fires while the window is hidden or closing; checking Visible keeps those
        ' moves from being saved as the user's position.
        If Me.Visible = True Then           '窓閉じるの時の対策
            moving = True
        End If
    End Sub


    ''' <summary>
    ''' Works in two passes: first it blanks all four rows, then it refills only the lines that have
    ''' a number, so a cleared line drops off the screen.
    ''' </summary>
    Public Sub Redraw()
        Dim i As Integer
        Dim LvlColor As Color = Drawing.Color.White
        Dim LvlNumber As String = ""
        For i = 0 To 3
            TelNo(i).Text = ""          '電話番号を削除
            custName(i).Text = ""
            lineStts(i).Text = ""       '回線ステータスを削除
            LvlLabel(i).Text = ""
            LvlLabel(i).BackColor = Color.WhiteSmoke
        Next
        For i = 0 To 3
            With Gt_Chakusin(i)             '回線Gt_Chakusin(i)が情報を持っていれば・・・
                If .sNumber <> "" Then      '電話番号が存在すれば
                    TelNo(i).Text = .sNumber            '回線Index(i)の着信電話番号を表示する
                    lineStts(i).Text = .linestts        '回線Index(i)の回線状況を表示する
                    ' iGet makes the database lookups run once per line; while it stays True,
                    ' later redraws reuse the cached name and level.
                    If .iGet = True Then
                    Else
                        ' Search order is T_変換, then the customer master, then the supplier
                        ' master. Each search first resets iKubun to -1, so the next search runs
                        ' only while the earlier ones found nothing.
                        Chakusin_Kensaku(i) 'チェックして
                        ' Example: a number missing from T_変換 but present in MST_TOKUI gets iKubun
                        ' 0 and a new T_変換 row here, so the supplier search is skipped; the next
                        ' time it rings, Chakusin_Kensaku finds it directly.
                        If .iKubun < 0 Then IdToTel_tokuisaki(i)    '得意先に無ければ
                        If .iKubun < 0 Then
                            IdToTel_Shiiresaki(i)   '仕入先を検索
                        End If
                        ' kubun -1 means not found, 0 means customer and 1 means supplier; any
                        ' other value from T_変換 leaves sName empty.
                        If .iKubun < 0 Then
                            .sName = "不明"
                            .iLvlCol = Drawing.Color.WhiteSmoke
                            .iLvlNum = ""
                        ElseIf .iKubun = 0 Then
                            .sName = Name_Tokuisaki(.sCode)
                        ElseIf .iKubun = 1 Then
                            .sName = Name_Shiiresaki(.sCode)
                        End If
                        .iGet = True        ' 取得実行済みに
                    End If
                    custName(i).Text = .sName
                    LvlLabel(i).Text = .iLvlNum 'レベル番号
                    LvlLabel(i).BackColor = .iLvlCol '   窓背景の色
                End If
            End With
        Next
    End Sub

    '2013/05/20 外線 ---
    Private Sub Chakusin_Kensaku(ByVal Index As Integer)
        ' Resets code, name and level fields before querying, so nothing stays behind from a
        ' previous caller on this line when no row matches.
        Log_Write("Chakusin_Kensaku", "着信検索開始 ", Gt_Chakusin(Index).sNumber)
        Try
            Dim KensakuNo As Integer = 0
            Dim i As Integer = 0
            Gt_Chakusin(Index).iKubun = -1
            Gt_Chakusin(Index).sCode = ""
            Gt_Chakusin(Index).sName = ""

            Gt_Chakusin(Index).iLvlCol = Drawing.Color.WhiteSmoke
            Gt_Chakusin(Index).iLvlNum = ""

            Dim sql As String = "" & _
                    "SELECT * FROM T_変換 WHERE T_変換.RecvTEL='" _
                    & Replace(Gt_Chakusin(Index).sNumber, "'", "''") & "';"

            Using cn As New JetDbAccess(DBPath)
                ' Values are taken from the row QueryAndRead returns; if nothing matches, iKubun
                ' stays at -1.
                If cn.QueryAndRead(sql) Then
                    Gt_Chakusin(Index).iKubun = cn.GetInt32("kubun")
                    Gt_Chakusin(Index).sCode = cn.GetValue("code")

                    If Gt_Chakusin(Index).iKubun = 0 Then                           '得意先の場合
                        Gt_Chakusin(Index).iCol1 = System.Drawing.ColorTranslator.FromWin32(SettingsMain.Setting.lColor_2)     'オレンジ
                        Gt_Chakusin(Index).iCol2 = System.Drawing.ColorTranslator.FromWin32(SettingsMain.Setting.lColor_3)

                        ' Row colour and level number come from T_変換 itself. FromWin32 reads the
                        ' stored integer as a Win32 colour value, and the line colours come from
                        ' separate customer or supplier settings.
                        Gt_Chakusin(Index).iLvlCol = System.Drawing.ColorTranslator.FromWin32(Nz(cn.GetInt32("Color"), 0))
                        Gt_Chakusin(Index).iLvlNum = Nz(cn.GetValue("Level"), 1)


                    ElseIf Gt_Chakusin(Index).iKubun = 1 Then                       '仕入先の場合
                        Gt_Chakusin(Index).iCol1 = System.Drawing.ColorTranslator.FromWin32(SettingsMain.Setting.lColor_2S)
                        Gt_Chakusin(Index).iCol2 = System.Drawing.ColorTranslator.FromWin32(SettingsMain.Setting.lColor_3S)

                        Gt_Chakusin(Index).iLvlCol = System.Drawing.ColorTranslator.FromWin32(Nz(cn.GetInt32("Color"), 0))
                        Gt_Chakusin(Index).iLvlNum = Nz(cn.GetValue("Level"), 1)
                    End If
                End If
            End Using

        Catch ex As Exception
            ' A dialog is shown before the error is logged, which blocks the redraw until the user
            ' closes it.
            MsgBox(ex.ToString)
            Err_Write("Chakusin_Kensaku()例外", Gt_Chakusin(Index).sNumber, "", "")
        End Try
    End Sub
    '2013/05/20 外線 ↑

    '3--この電話の持ち主のIDを返す
    Public Sub IdToTel_tokuisaki(ByVal Index As Integer)
        ' Searches MST_TOKUI by exact match on the stored phone number. If it runs after a failed
        ' T_変換 search, it starts again from kubun -1 with an empty code.
        Try
            Dim sql As String
            Dim tel As String
            Using cn As New JetDbAccess(DBPath)
                Gt_Chakusin(Index).iKubun = -1
                Gt_Chakusin(Index).sCode = ""
                Gt_Chakusin(Index).sName = ""
                tel = Gt_Chakusin(Index).sNumber
                ' The match is exact text, so the stored number and 電話番号 must be formatted the
                ' same way to be found.
                sql = "SELECT * FROM MST_TOKUI WHERE 電話番号='" & Replace(tel, "'", "''") & "' "
                cn.Query(sql)
                ' Every matching row writes its own T_変換 entry through Henkan_Put, and the first
                ' row's code is kept, the one Chakusin_Kensaku reads back on later calls. This
                ' search does not set iLvlCol or iLvlNum,
                ' so those stay at the reset values from Chakusin_Kensaku.
                Dim first As String = Nothing
                While cn.Read
                    Gt_Chakusin(Index).iKubun = 0
                    Gt_Chakusin(Index).sCode = cn.GetValue("得意先コード")

                    Gt_Chakusin(Index).iCol1 = System.Drawing.ColorTranslator.FromWin32(SettingsMain.Setting.lColor_2)     'オレンジ
                    Gt_Chakusin(Index).iCol2 = System.Drawing.ColorTranslator.FromWin32(SettingsMain.Setting.lColor_3)

                    Gt_Chakusin(Index).tel1 = cn.GetValue("電話番号")
                    Henkan_Put(Gt_Chakusin(Index))
                    If first Is Nothing Then first = Gt_Chakusin(Index).sCode
                End While
                If first IsNot Nothing Then Gt_Chakusin(Index).sCode = first

            End Using
            Log_Write("IdToTel_tokuisaki", "情報検索終了 ", Gt_Chakusin(Index).sNumber)

        Catch ex As Exception
            Err_Write("IdToTel_tokuisaki()例外", Gt_Chakusin(Index).sNumber, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns 名称1 for the customer code, or an empty string when no row matches or the query
    ''' fails.
    ''' </summary>
    Private Function Name_Tokuisaki(ByVal sCode As String) As String
        Dim TName As String = ""
        Dim sql As String = ""
        Try
            Using cn As New JetDbAccess(DBPath)
                sql = "SELECT * FROM MST_TOKUI WHERE 得意先コード='" & Replace(sCode, "'", "''") & "'"
                If cn.QueryAndRead(sql) Then
                    TName = cn.GetValue("名称1")
                End If
            End Using
        Catch ex As Exception
            Err_Write("Name_Tokuisaki()例外", sCode, sql, "")
        End Try
        Return TName
    End Function

    '4--この電話の持ち主のIDを返す
    Public Sub IdToTel_Shiiresaki(ByVal Index As Integer)
        ' Searches the supplier master the same way as the customer search, with kubun 1 and the
        ' supplier colour settings.
        Try
            Dim sql As String
            Dim tel As String
            Using cn As New JetDbAccess(DBPath)
                Gt_Chakusin(Index).iKubun = -1
                Gt_Chakusin(Index).sCode = ""
                Gt_Chakusin(Index).sName = ""
                tel = Gt_Chakusin(Index).sNumber
                sql = "SELECT * FROM MST_SHIIRE WHERE 電話番号='" & Replace(tel, "'", "''") & "' "
                cn.Query(sql)
                ' Same rule as the customer search: every match is stored in T_変換, and the first
                ' matching supplier is kept.
                Dim first As String = Nothing
                While cn.Read
                    Gt_Chakusin(Index).iKubun = 1
                    Gt_Chakusin(Index).sCode = cn.GetValue("仕入先コード")
                    Gt_Chakusin(Index).iCol1 = System.Drawing.ColorTranslator.FromWin32(SettingsMain.Setting.lColor_2S)
                    Gt_Chakusin(Index).iCol2 = System.Drawing.ColorTranslator.FromWin32(SettingsMain.Setting.lColor_3S)
                    Gt_Chakusin(Index).tel1 = cn.GetValue("電話番号")
                    Henkan_Put(Gt_Chakusin(Index))
                    If first Is Nothing Then first = Gt_Chakusin(Index).sCode
                End While
                If first IsNot Nothing Then Gt_Chakusin(Index).sCode = first

            End Using
            Log_Write("IdToTel_Shiiresaki", "情報検索終了 ", Gt_Chakusin(Index).sNumber)

        Catch ex As Exception
            Err_Write("IdToTel_Shiiresaki()例外", Gt_Chakusin(Index).sNumber, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Supplier version of Name_Tokuisaki, with the same empty-string result when nothing is found
    ''' or an error occurs.
    ''' </summary>
    Private Function Name_Shiiresaki(ByVal sCode As String) As String
        Dim TName As String = ""
        Dim sql As String = ""
        Try
            Using cn As New JetDbAccess(DBPath)
                sql = "SELECT * FROM MST_SHIIRE WHERE 仕入先コード='" & Replace(sCode, "'", "''") & "'"
                If cn.QueryAndRead(sql) Then
                    TName = cn.GetValue("名称1")
                End If
            End Using
        Catch ex As Exception
            Err_Write("Name_Shiiresaki()例外", sCode, sql, "")
        End Try
        Return TName
    End Function

    ''' <summary>
    ''' Inserts one T_変換 row that maps the caller number to kubun and code, under the fixed DataCode
    ''' 001. The row has no Color or Level values.
    ''' </summary>
    Public Sub Henkan_Put(ByVal cInfo As ClsChakusin)
        Dim sql As String = ""
        Dim kubun As String
        Dim code As String
        ' kubun is written as quoted text, while Chakusin_Kensaku reads it back with GetInt32.
        kubun = cInfo.iKubun.ToString
        Dim CIDTel As String
        CIDTel = cInfo.sNumber
        code = cInfo.sCode.ToString
        Dim tel1 As String
        tel1 = cInfo.tel1
        Dim tel2 As String
        tel2 = cInfo.tel2
        Dim tel3 As String
        tel3 = cInfo.tel3

        Try
            Using cn As New JetDbAccess(DBPath)
                ' Only the number and code are quote-escaped, because kubun is an integer
                ' formatted by ToString.
                sql = "INSERT INTO T_変換(DataCode,Kubun,RecvTEL,Code) " & _
                        "VALUES('001','" & kubun & "','" & Replace(CIDTel, "'", "''") & "','" & Replace(code, "'", "''") & "')"
                cn.Execute(sql)
            End Using
        Catch ex As Exception
            Err_Write("Henkan_Put()例外", CIDTel, sql, "")
        End Try

    End Sub

    ''' <summary>
    ''' Stores the final position in the settings that Load reads, so the next opening of the form
    ''' starts at the same place.
    ''' </summary>
    Private Sub FormRireki2_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        If moving = True Then
            SettingsMain.Setting.iLineTop = Me.Top
            SettingsMain.Setting.iLineLeft = Me.Left
            moving = False
        End If
    End Sub

    Private Sub TopMostToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TopMostToolStripMenuItem.Click
        '最前面に表示
        Me.TopMostToolStripMenuItem.Checked = Not Me.TopMostToolStripMenuItem.Checked
        ' The check mark and TopMost are flipped separately, so they match only as long as they
        ' start out matching.
        Me.TopMost = Not Me.TopMost
    End Sub
    ''' <summary>
    ''' Exit goes through frmMain.AppClose rather than closing this form directly.
    ''' </summary>
    Private Sub 通信事務次官の終了ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 通信事務次官の終了ToolStripMenuItem.Click
        frmMain.AppClose()          '終了処理へ
    End Sub

End Class
