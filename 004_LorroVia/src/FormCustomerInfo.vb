' Shows a pop-up card for one incoming phone number, using the line slot it arrived on or a
' call-history entry. ShowX stores the number and line, then Joho_Disp_Init has Joho_Kensaku
' collect every T_変換 row for that number into Gi_Kubun and Gs_DCode. Joho_Re_Disp draws one of
' those rows: a customer from MST_TOKUI, a supplier from MST_SHIIRE, or the unregistered layout,
' with colour, level and memos from GetHenkanInfo and recent calls from Joho_Zenkai. The record
' shown lives in m_DjnCode, m_kubun, m_InfoCol, m_InfoLvl and the memo boxes. Tokuisaki_Upd writes
' them back to T_変換 on close, before Next or Before moves away, and before a relation dialog
' opens. CallByRireki must be set before ShowX, because ShowX, Load and Joho_Re_Disp all branch on
' it.
Imports System.Web
Imports System.Runtime.InteropServices
Imports System.Security.Permissions


Public Class FormCustomerInfo

    '大臣Structure
    Public Structure DEF_TOKUISAKI
        ''' <summary>
        ''' One record of either kind: kubun is 0 for a customer row read by Tokuisaki_Get, 1 for a
        ''' supplier row read by Shiiresaki_Get, and -1 after Tokuisaki_Clr.
        ''' </summary>
        Dim kubun As Integer            '0:得意先 1:仕入先
        Dim T_Code As String            '得意先コード'
        Dim T_Name1 As String           '得意先名'
        Dim T_Name2 As String           '得意先名'
        Dim strSCode As String
        Dim lTan As String              '担当者コード'
        Dim strZip As String            '郵便番号'
        Dim strAdd1 As String           '送り先住所１'
        Dim strAdd2 As String           '送り先住所２'
        Dim strTel As String            '電話番号'
        Dim strFax As String            'Fax番号'
        Dim lKaim As Long               'カードID(通常'
        Dim lKaid As Long               'カードID(環境配慮付き'
        Dim dateShimebi As String       '締日
        Dim strSenTanNm As String       '専任担当者名
        Dim strMail As String           'email'
        Dim strURL As String            'URL'
        Dim strRecv As String           '受信Fax番号'
        Dim Tanto_Name As String        '主担当者名

        ''' <summary>
        ''' Despite the prefix, strCODE1 holds the Win32 colour integer and strCODE2 the numeric
        ''' level, both read from T_変換 by GetHenkanInfo.
        ''' </summary>
        Dim strCODE1 As Integer         '色
        Dim strCODE2 As Integer         'レベル
        Dim strCOMM1 As String          'メモ1
        Dim strCOMM2 As String          'メモ2
        Dim strCOMM3 As String          'メモ3

        Dim strTokKbn1 As String
        Dim strTokKbn2 As String
    End Structure

    ''' <summary>
    ''' Read once when the form is built, so later changes to the connection setting do not reach an
    ''' open form.
    ''' </summary>
    Dim DBPath As String = Common.SettingsMain.Setting().strConnectLink

    ''' <summary>
    ''' Number the card was opened for; it is the RecvTEL key for every T_変換 query and update and is
    ''' matched against gt_Chakusin slots on close.
    ''' </summary>
    Private gChakusinNumber As String = ""
    ''' <summary>
    ''' Line slot index passed to ShowX; it offsets the window by 20 pixels per slot, and TxtLineNo
    ''' shows it plus one.
    ''' </summary>
    Private gChID As Integer
    ''' <summary>
    ''' Highest valid index into Gi_Kubun and Gs_DCode, which is the match count minus one, or 0
    ''' when there are zero or one matches; values above 0 turn on Before and Next.
    ''' </summary>
    Private Gi_Joho_Max As Integer
    Private Gi_Joho_Now As Integer
    ''' <summary>
    ''' Kinds and codes of all T_変換 matches for the number, indexes 0 to 99; Joho_Kensaku stops
    ''' after 99 rows, so index 99 is never filled.
    ''' </summary>
    Private Gi_Kubun(99) As Integer
    Private Gs_DCode(99) As String
    Private m_InfoCol As Color
    Private m_InfoLvl As String
    Private m_DjnCode As String
    Private m_kubun As Integer
    ''' <summary>
    ''' Set by Move only while the form is visible, and consumed by ResizeEnd to save the dragged
    ''' position.
    ''' </summary>
    Private moving As Boolean = False

    ''' <summary>
    ''' Lets Joho_Re_Disp recolour all twelve captions in one loop instead of naming each label.
    ''' </summary>
    Private Labels() As System.Windows.Forms.Label
    ''' <summary>
    ''' Number of labels the colour loops walk, indexes 0 to gLblCnt - 1.
    ''' </summary>
    Private Const gLblCnt As Integer = 12

    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' A VB array bound is the upper index, so this makes 13 slots; only 0 to 11 are filled,
        ' and the loops stop at 11.
        Labels = New System.Windows.Forms.Label(gLblCnt) {}
        Labels(0) = Me.LblAddr1
        Labels(1) = Me.LblAddr2
        Labels(2) = Me.LblCode
        Labels(3) = Me.LblComment1
        Labels(4) = Me.LblComment2
        Labels(5) = Me.LblCustmerName1
        Labels(6) = Me.LblCustmerName2
        Labels(7) = Me.LblDateTime
        Labels(8) = Me.LblLineNo
        Labels(9) = Me.LblPostCode
        Labels(10) = Me.LblTelNo
        Labels(11) = Me.LblZenkai
        ' InitializeComponent() 呼び出しの後で初期化処理を追加します。
        UnregisteredFormBackColor = ColorTranslator.FromWin32(14737632)
        UnregisteredBackColor = ColorTranslator.FromWin32(8421504)
        UnregisteredForeColor = ColorTranslator.FromWin32(16777215)
    End Sub

    ' ウィンドウズフォームの閉じるボタン非表示
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        <SecurityPermission(SecurityAction.LinkDemand, Flags:=SecurityPermissionFlag.UnmanagedCode)> _
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            ' Adds the Win32 class style CS_NOCLOSE, which disables the title-bar close box, so
            ' the form is normally closed through BtnClose or FJohoClose.
            cp.ClassStyle = cp.ClassStyle Or &H200
            Return cp
        End Get
    End Property

    ''' <summary>
    ''' Every close path passes through here, so the colour, level and memos shown at that moment
    ''' are written back to T_変換.
    ''' </summary>
    Private Sub FormCustomerInfo_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        '得意先　変更時の書回し　　 'FormClosed を使うよう修整
        Tokuisaki_Upd()

    End Sub


    ''' <summary>
    ''' Load runs on the first Show, after ShowX has filled the form, so CallByRireki and
    ''' SetTimeCallByRireki must already be set.
    ''' </summary>
    Private Sub FormCustomerInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A card opened from call history shows the stored call time; a live call shows the
        ' current time.
        If m_CallByRireki = True Then
            TxtDateTime.Text = m_SetTimeCallByrireki
        Else
            TxtDateTime.Text = Now.ToString
        End If
    End Sub

    ''' <summary>
    ''' 顧客情報フォームを表示します。
    ''' </summary>
    ''' <param name="cid"></param>
    ''' <param name="chid"></param>
    ''' <param name="owner"></param>
    ''' <param name="modalflg"></param>
    ''' <returns>
    ''' True
    '''* 顧客情報フォームを表示することができました。
    ''' False
    '''* 画面表示設定が無効であるか、該当する顧客情報がないため非表示となりました。
    ''' </returns>
    Public Function ShowX(ByVal cid As String, Optional ByVal chid As Integer = -1, Optional ByRef owner As System.Windows.Forms.IWin32Window = Nothing, Optional ByVal modalflg As Boolean = False) As Boolean
        ' rc is set but never returned; every exit below returns a literal.
        Dim rc As Boolean = True
        Dim ri As Long

        rc = False

        ' Store the number and line before Joho_Disp_Init, which reads both fields.
        gChID = chid
        gChakusinNumber = cid
        TxtTelNo.Text = cid

        ' The lookup fills the form even when the card is then suppressed below, because the
        ' return value decides whether to show it.
        ri = Joho_Disp_Init()
        ' A positive count means at least one match; on a live call, the iWinOpenDjnDat setting
        ' being 0 suppresses cards for known numbers, and iWinOpenNewdat False suppresses them for
        ' unknown ones.
        If ri > 0 Then
            If Not Me.m_CallByRireki Then
                If Common.SettingsMain.Setting().iWinOpenDjnDat = 0 Then
                    Return False
                End If
            End If
        Else
            ' History calls always show the card, whatever the two settings say.
            If Not Me.m_CallByRireki Then
                If Not (Common.SettingsMain.Setting().iWinOpenNewdat) Then
                    Return False
                End If
            End If
        End If

        ' Non-numeric caller IDs cannot be linked to a record, so the add-relation button is
        ' disabled for them.
        If Not (IsNumeric(gChakusinNumber)) Then
            '不明着信なら関連付け追加ボタンを無効にする
            Me.BtnKanrenAdd.Enabled = False
        Else
            Me.BtnKanrenAdd.Enabled = True
        End If

        If Not Me.m_CallByRireki Then
            ' Each slot cascades 20 pixels from the saved base; for example, slot 2 opens 40
            ' pixels below and right of iTop and iLeft, and the default chid of -1 opens 20 pixels
            ' above and left of it.
            Me.Top = Common.SettingsMain.Setting().iTop + (gChID * 20)
            Me.Left = Common.SettingsMain.Setting().iLeft + (gChID * 20)
        End If
        ' Without an owner the window is first forced out of a minimised or maximised state; with
        ' an owner it keeps its current state.
        If owner Is Nothing Then
            Me.WindowState = FormWindowState.Normal
            If modalflg Then
                Me.ShowDialog()
            Else
                Me.Show()
            End If
        ElseIf modalflg Then
            Me.ShowDialog(owner)
        Else
            Me.Show(owner)
        End If
        Return True
    End Function

    ''' <summary>
    ''' The slot's form reference is cleared before closing, so gt_Chakusin does not keep pointing
    ''' at a closed form; FormClosed still saves the record.
    ''' </summary>
    Public Sub FJohoClose(ByVal index As Integer)
        ' Only the given slot is cleared; BtnClose instead clears every slot that carries this
        ' number.
        gt_Chakusin(index).iFrmJoho = Nothing

        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns the Joho_Kensaku count: -1 for no match or a failed query, otherwise 1 to 99. It is
    ''' also rerun after a relation dialog, which resets the card to the first match.
    ''' </summary>
    Private Function Joho_Disp_Init() As Integer
        Dim ri As Integer

        '表示中の電話番号
        Dim strDCode As String = ""

        ' Reset before the search so that one match, or none, leaves Before and Next hidden at the
        ' end of Joho_Re_Disp.
        Gi_Joho_Max = 0             '該当件数

        Text = gChakusinNumber
        TxtTelNo.Text = gChakusinNumber
        If Not Me.m_CallByRireki Then
            TxtLineNo.Text = gChID + 1
        Else
            TxtLineNo.Text = "----"
        End If

        ' m_kubun and strDCode come back holding the last matching row, which is the only row when
        ' the count is 1.
        ri = Joho_Kensaku(gChakusinNumber, m_kubun, strDCode)
        If ri = 1 Then  '1件ある場合（基本）
            Gi_Joho_Max = 0
            TxtCode.Text = strDCode
            Me.BtnBefore.Enabled = False
            Me.BtnNext.Enabled = False
            Me.ToolStripStatusLabel1.Text = ""
            Joho_Re_Disp(m_kubun, strDCode)
        ElseIf ri > 1 Then '複数件ある場合
            ' For example, 3 matches give Gi_Joho_Max 2 and start at index 0, so the status reads
            ' 3 records (1/3); Str pads each positive number with a leading space.
            Gi_Joho_Max = ri - 1
            Gi_Joho_Now = 0
            Me.ToolStripStatusLabel1.Text = Str(Gi_Joho_Max + 1) & "件のデータと関連付けられた着信番号です (" & Str(Gi_Joho_Now + 1) & "/" & Str(Gi_Joho_Max + 1) & ")"
            Me.BtnBefore.Enabled = True
            Me.BtnNext.Enabled = True
            Joho_Re_Disp(Gi_Kubun(Gi_Joho_Now), Gs_DCode(Gi_Joho_Now))
        ElseIf ri < 0 Then  '0件の場合
            ' With no rows, Gi_Kubun(0) is -1 and Gs_DCode(0) is empty, so Joho_Re_Disp falls into
            ' the unregistered layout.
            Joho_Re_Disp(Gi_Kubun(0), Gs_DCode(0))
        End If
        Return ri

    End Function

    ''' <summary>
    ''' Draws one match by kind: 0 is a customer, 1 a supplier, 2 is only logged, and any other
    ''' value, such as -1, gives the unregistered layout. Each call first clears the shared text
    ''' boxes and visibility, so earlier records leave nothing behind.
    ''' </summary>
    Private Sub Joho_Re_Disp(ByVal Kubun As Integer, ByVal code As String)
        '表示内容をkubunにより書換え

        Dim ci As Integer

        Dim tDat As New DEF_TOKUISAKI

        BtnBefore.Visible = True
        BtnNext.Visible = True
        BtnKanrenEdit.Visible = True

        TxtCustmerName1.Text = ""
        TxtCustmerName2.Text = ""
        TxtCode.Text = ""
        TxtPostCode.Text = ""
        TxtAddr1.Text = ""
        TxtAddr2.Text = ""
        TxtComment1.Text = ""
        TxtComment2.Text = ""
        TxtComment3.Text = ""
        ' The unregistered layout below disables the memos, and a line's card is shown again for the
        ' line's next call.
        TxtComment1.Enabled = True
        TxtComment2.Enabled = True
        TxtComment3.Enabled = True

        ' tDat starts from the Tokuisaki_Clr defaults, so fields the master or T_変換 rows do not
        ' supply keep those values.
        Tokuisaki_Clr(tDat)
        tDat.kubun = Kubun
        m_kubun = Kubun ' Tokuisaki_Upd and the slip and ledger buttons act on the kind shown.
        ' Customer colours come from lColor_1 to lColor_3, and the supplier branch uses the
        ' lColor_1S to lColor_3S set instead.
        If Kubun = 0 Then
            '地色
            Me.BackColor = ColorTranslator.FromWin32(Common.SettingsMain.Setting().lColor_1)
            Me.Panel1.BackColor = ColorTranslator.FromWin32(Common.SettingsMain.Setting().lColor_2)
            For ci = 0 To gLblCnt - 1
                Labels(ci).BackColor = ColorTranslator.FromWin32(Common.SettingsMain.Setting().lColor_2)
                Labels(ci).ForeColor = ColorTranslator.FromWin32(Common.SettingsMain.Setting().lColor_3)
            Next

            tDat.T_Code = code
            m_DjnCode = code
            ' Tokuisaki_Get returns True even when no master row matches; the name then shows the
            ' 未登録 default set by Tokuisaki_Clr, while colour, level and memos still come from
            ' T_変換.
            If Tokuisaki_Get(tDat) Then
                '変換表の情報を取得
                GetHenkanInfo(Kubun, gChakusinNumber, m_DjnCode, tDat)

                TxtCustmerName1.Text = tDat.T_Name1
                TxtCustmerName2.Text = tDat.T_Name2
                TxtCode.Text = tDat.T_Code.ToString

                TxtAddr1.Text = tDat.strAdd1
                TxtAddr2.Text = tDat.strAdd2
                TxtPostCode.Text = tDat.strZip

                TxtComment1.Text = tDat.strCOMM1
                TxtComment2.Text = tDat.strCOMM2
                TxtComment3.Text = tDat.strCOMM3

                LblCode.Text = "得意先コード"
                LblCustmerName1.Text = "得意先名1"
                LblCustmerName2.Text = "得意先名2"
                LblPostCode.Text = "郵便番号"
                LblAddr1.Text = "住所1"
                LblAddr2.Text = "住所2"
                LblComment1.Text = "メモ1"
                LblComment2.Text = "メモ2"
                BtnDenpyo1.Text = "売上伝票入力"
                BtnDenpyo2.Text = "受注伝票入力"

                m_InfoCol = ColorTranslator.FromWin32(tDat.strCODE1)
                InfoColor.BackColor = m_InfoCol
                ' strCODE2 is an Integer that GetHenkanInfo forces to at least 1; for example, a
                ' stored level of 3 shows as "3".
                m_InfoLvl = IIf(tDat.strCODE2.ToString.Length = 0, "1", tDat.strCODE2.ToString).ToString
                LblCLevel.Text = m_InfoLvl
                LblCLevel.BackColor = m_InfoCol
                LblCLevel.Visible = True
                InfoColor.Visible = True
                ' Slip and ledger buttons appear only for customers; the handlers below also test
                ' m_kubun = 0 before acting.
                BtnDenpyo1.Visible = True
                BtnDenpyo2.Visible = True
                BtnMotocyou.Visible = True
                Me.TxtCode.Visible = True
            Else
                InfoColor.Visible = False
                BtnDenpyo1.Visible = False
                BtnDenpyo2.Visible = False
                BtnMotocyou.Visible = False
            End If
            If m_CallByRireki Then
                Me.ToolStripStatusLabel2.Visible = True
            Else
                Me.ToolStripStatusLabel2.Text = ""
                Me.ToolStripStatusLabel2.Visible = False
            End If
            Joho_Zenkai(code, Kubun)
            Me.TxtCode.Visible = True
            Log_Write("Joho_Re_Disp", "着信　得意先表示 ", Me.gChakusinNumber)
        ElseIf Kubun = 1 Then
            '地色
            Me.BackColor = ColorTranslator.FromWin32(Common.SettingsMain.Setting().lColor_1S)
            Me.Panel1.BackColor = ColorTranslator.FromWin32(Common.SettingsMain.Setting().lColor_2S)
            For ci = 0 To gLblCnt - 1
                Labels(ci).BackColor = ColorTranslator.FromWin32(Common.SettingsMain.Setting().lColor_2S)
                Labels(ci).ForeColor = ColorTranslator.FromWin32(Common.SettingsMain.Setting().lColor_3S)
            Next

            tDat.T_Code = code
            m_DjnCode = code
            ' Suppliers share the same layout with supplier captions, but the slip and ledger
            ' buttons stay hidden even when the record is found.
            If Shiiresaki_Get(tDat) Then
                '変換表の情報を取得
                GetHenkanInfo(Kubun, gChakusinNumber, m_DjnCode, tDat)

                TxtCustmerName1.Text = tDat.T_Name1
                TxtCustmerName2.Text = tDat.T_Name2
                TxtCode.Text = tDat.T_Code.ToString

                TxtAddr1.Text = tDat.strAdd1
                TxtAddr2.Text = tDat.strAdd2
                TxtPostCode.Text = tDat.strZip

                TxtComment1.Text = tDat.strCOMM1
                TxtComment2.Text = tDat.strCOMM2
                TxtComment3.Text = tDat.strCOMM3

                LblCode.Text = "仕入先コード"
                LblCustmerName1.Text = "仕入先名1"
                LblCustmerName2.Text = "仕入先名2"
                LblPostCode.Text = "郵便番号"
                LblAddr1.Text = "住所1"
                LblAddr2.Text = "住所2"
                LblComment1.Text = "メモ1"
                LblComment2.Text = "メモ2"
                BtnDenpyo1.Text = "仕入伝票入力"
                BtnDenpyo2.Text = "発注伝票入力"

                m_InfoCol = ColorTranslator.FromWin32(tDat.strCODE1)
                InfoColor.BackColor = m_InfoCol
                m_InfoLvl = IIf(tDat.strCODE2.ToString.Length = 0, "1", tDat.strCODE2.ToString).ToString
                LblCLevel.Text = m_InfoLvl
                LblCLevel.BackColor = m_InfoCol
                LblCLevel.Visible = True
                InfoColor.Visible = True
                BtnDenpyo1.Visible = False
                BtnDenpyo2.Visible = False
                BtnMotocyou.Visible = False
                TxtCode.Visible = True
            Else
                InfoColor.Visible = False
                BtnDenpyo1.Visible = False
                BtnDenpyo2.Visible = False
                BtnMotocyou.Visible = False
            End If

            If m_CallByRireki Then
                Me.ToolStripStatusLabel2.Visible = True
            Else
                Me.ToolStripStatusLabel2.Text = ""
                Me.ToolStripStatusLabel2.Visible = False
            End If
            Joho_Zenkai(code, Kubun)
            Me.TxtCode.Visible = True
            Log_Write("Joho_Re_Disp", "着信　仕入先表示 ", Me.gChakusinNumber)
        ElseIf Kubun = 2 Then
            ' Kind 2 only logs and clears the record code so nothing is saved; the text boxes stay
            ' cleared and the colours are left as they were.
            m_DjnCode = ""
            Log_Write("Joho_Re_Disp", "着信　担当者表示 ", Me.gChakusinNumber)
        Else
            '地色
            Me.BackColor = UnregisteredFormBackColor
            ' The unregistered look uses the three fixed colours set in the constructor rather
            ' than the settings colours.
            Me.Panel1.BackColor = UnregisteredBackColor
            For ci = 0 To gLblCnt - 1
                Labels(ci).BackColor = UnregisteredBackColor
                Labels(ci).ForeColor = UnregisteredForeColor
            Next

            '未登録
            ToolStripStatusLabel2.Text = "未登録の電話番号です"
            ' Colour and level cannot be edited because no record is linked, and with m_DjnCode
            ' still empty Tokuisaki_Upd saves nothing for this view.
            InfoColor.Visible = False
            LblCLevel.Visible = False
            LblCode.Text = "-----"
            LblCustmerName1.Text = "-----"
            LblCustmerName2.Text = "-----"
            LblPostCode.Text = "-----"
            LblAddr1.Text = "-----"
            LblAddr2.Text = "-----"
            LblComment1.Text = "-----"
            LblComment2.Text = "-----"
            BtnDenpyo1.Text = "-----"
            BtnDenpyo2.Text = "-----"
            If m_CallByRireki Then
                Me.ToolStripStatusLabel2.Visible = True
            Else
                Me.ToolStripStatusLabel2.Visible = False
            End If
            BtnBefore.Visible = False
            BtnNext.Visible = False
            BtnKanrenAdd.Visible = True
            BtnKanrenEdit.Visible = False
            BtnDenpyo1.Visible = False
            BtnDenpyo2.Visible = False
            BtnMotocyou.Visible = False
            TxtComment1.Enabled = False
            TxtComment2.Enabled = False
            TxtComment3.Enabled = False

            Log_Write("Joho_Re_Disp", "着信　未登録表示 ", Me.gChakusinNumber)
        End If

        ' This block runs for every kind and decides Before, Next and both relation buttons last,
        ' so it overrides the visibility set in the branches above.
        If Gi_Joho_Max > 0 Then
            BtnBefore.Visible = True
            BtnNext.Visible = True
            BtnKanrenAdd.Visible = True
            BtnKanrenEdit.Visible = True
        Else
            BtnBefore.Visible = False
            BtnNext.Visible = False
            BtnKanrenAdd.Visible = True
            BtnKanrenEdit.Visible = True
        End If

    End Sub

    '前回
    Sub Joho_Zenkai(ByVal pCode As String, ByVal pKubun As Integer)
        ' Fills CmbLastCall with this record's earlier calls, newest first: the first row becomes
        ' the box text and up to ten more become list items. Any failure is logged and leaves the
        ' box empty.
        Try
            Dim i As Integer
            Dim j As Integer
            Dim strSQL As String

            Using myDB As New JetDbAccess(DBPath)

                j = 0
                ' Only history rows with 開始終了 = 0 for this code and kind are read; they are sorted
                ' by the date text joined with an HH:mm:ss time, and quotes in the code are
                ' doubled for the SQL literal.
                strSQL = "SELECT T_着信履歴.着信日, " & _
                        "T_着信履歴.着信日 & Format(T_着信履歴.着信時刻,"" HH:mm:ss"") AS aa," & _
                        " T_着信履歴.*, T_着信履歴.開始終了 AS b, T_着信履歴.大臣コード AS c, " & _
                        "T_着信履歴.区分 AS d" & _
                        " FROM(T_着信履歴)" & _
                        " WHERE(((T_着信履歴.開始終了) = 0) And ((T_着信履歴.大臣コード) = '" & Replace(pCode, "'", "''") & "') And ((T_着信履歴.区分) = " & pKubun & "))" & _
                        " ORDER BY T_着信履歴.着信日 & Format(T_着信履歴.着信時刻,"" HH:mm:ss"") DESC;"
                myDB.QueryAndRead(strSQL)

                ' The list is cleared after the query has run; if the query throws, the handler
                ' below clears it.
                CmbLastCall.Items.Clear()
                i = 0
                ' Rows with index 0 to 10 are used, so at most 11 are read: one shown as the text
                ' and ten in the list.
                While myDB.Read()
                    If i > 10 Then
                        Exit While
                    ElseIf i = 0 Then
                        CmbLastCall.Text = myDB.GetValue("aa")
                    Else
                        CmbLastCall.Items.Add(myDB.GetValue("aa"))
                    End If
                    i = i + 1
                End While
            End Using
        Catch ex As Exception
            Err_Write("Joho_Zenkai()例外", pCode, "", "")
            CmbLastCall.Items.Clear()
            CmbLastCall.Text = ""
        End Try
    End Sub

    ''' <summary>
    ''' Collects every T_変換 row whose RecvTEL equals the number into Gi_Kubun and Gs_DCode. It
    ''' returns the row count, or -1 when there are no rows or an exception occurs; Kubun and code
    ''' are left holding the last row read.
    ''' </summary>
    Private Function Joho_Kensaku(ByVal sNumber As String, ByRef Kubun As Integer, ByRef code As String) As Integer

        Try
            Using myDB As New JetDbAccess(DBPath)
                Dim strSQL As String

                Dim retCode As Integer
                Dim cnt As Integer

                strSQL = "SELECT * FROM T_変換 WHERE T_変換.RecvTEL='" & Replace(sNumber, "'", "''") & "' "
                myDB.Query(strSQL)

                retCode = 0
                cnt = 0
                ' Slot 0 is preset to the unregistered kind, so a search with no rows still gives
                ' Joho_Disp_Init something to display.
                Gi_Kubun(0) = -1
                Gs_DCode(0) = ""
                ' The result stays -1 until the first row is read, so a search with no rows never
                ' returns 0.
                Joho_Kensaku = -1
                Kubun = -1

                Do Until myDB.Read = False
                    Gi_Kubun(cnt) = myDB.GetInt32("kubun")
                    Gs_DCode(cnt) = myDB.GetValue("code")
                    cnt = cnt + 1
                    Kubun = myDB.GetInt32("kubun")
                    code = myDB.GetValue("code")
                    Joho_Kensaku = cnt
                    ' Stops once 99 rows are stored, at indexes 0 to 98, within the 100-slot
                    ' arrays.
                    If cnt > 100 - 2 Then
                        Exit Do
                    End If
                Loop
            End Using

            Log_Write("Joho_Kensaku", "情報検索終了 ", sNumber)

        Catch ex As Exception
            Err_Write("Joho_Kensaku()例外", sNumber, "", "")
            ' On failure Kubun is reset, but code and any array slots already written keep their
            ' values.
            Joho_Kensaku = -1
            Kubun = -1
        End Try

    End Function


    ''' <summary>
    ''' Fills TDat from the MST_TOKUI row with TDat.T_Code. It returns False only on an exception; a
    ''' missing row returns True with TDat unchanged.
    ''' </summary>
    Public Function Tokuisaki_Get(ByRef TDat As DEF_TOKUISAKI) As Boolean


        Dim strSQL As String

        Tokuisaki_Get = True


        Try
            Using myDB As New JetDbAccess(DBPath)

                strSQL = " SELECT * FROM MST_TOKUI WHERE 得意先コード='" & Replace(TDat.T_Code, "'", "''") & "';"
                ' QueryAndRead's result gates the copy, so only the first matching row is used.
                If myDB.QueryAndRead(strSQL) Then

                    TDat.kubun = 0                  '0：得意先'
                    TDat.T_Name1 = myDB.GetValue("名称1")
                    TDat.T_Name2 = myDB.GetValue("名称2")
                    TDat.strZip = myDB.GetValue("郵便番号")
                    TDat.strAdd1 = myDB.GetValue("住所1")
                    TDat.strAdd2 = myDB.GetValue("住所2")
                    TDat.strMail = myDB.GetValue("アドレス")
                    TDat.strURL = ""
                    TDat.strTel = myDB.GetValue("電話番号")
                    TDat.strFax = myDB.GetValue("FAX番号")
                    TDat.Tanto_Name = myDB.GetValue("主担当者名")
                End If

            End Using

        Catch ex As Exception
            Err_Write("Tokuisaki_Get()例外", TDat.T_Code, "", "")
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Same contract as Tokuisaki_Get, for MST_SHIIRE; the main contact name is not read for
    ''' suppliers.
    ''' </summary>
    Public Function Shiiresaki_Get(ByRef TDat As DEF_TOKUISAKI) As Boolean


        Dim strSQL As String

        Shiiresaki_Get = True

        Try
            Using myDB As New JetDbAccess(DBPath)

                strSQL = " SELECT * FROM MST_SHIIRE WHERE 仕入先コード='" & Replace(TDat.T_Code, "'", "''") & "';"
                If myDB.QueryAndRead(strSQL) Then

                    TDat.kubun = 1
                    TDat.T_Name1 = myDB.GetValue("名称1")
                    TDat.T_Name2 = myDB.GetValue("名称2")
                    TDat.strZip = myDB.GetValue("郵便番号")
                    TDat.strAdd1 = myDB.GetValue("住所1")
                    TDat.strAdd2 = myDB.GetValue("住所2")
                    TDat.strMail = myDB.GetValue("アドレス")
                    TDat.strURL = ""
                    TDat.strTel = myDB.GetValue("電話番号")
                    TDat.strFax = myDB.GetValue("FAX番号")
                End If
            End Using

        Catch ex As Exception
            Err_Write("Shiiresaki_Get()例外", TDat.T_Code, "", "")
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Adds the per-number extras from the T_変換 row keyed by number, code and kind, the same key
    ''' Tokuisaki_Upd writes. If no row matches or the query fails, TDat keeps its cleared defaults.
    ''' </summary>
    Private Sub GetHenkanInfo(ByVal kubun As Integer, ByVal cid As String, ByVal dcode As String, ByRef TDat As DEF_TOKUISAKI)


        Dim strSQL As String

        Try
            Using myDB As New JetDbAccess(DBPath)

                strSQL = "SELECT * FROM T_変換 WHERE RecvTEL='" & Replace(cid, "'", "''") & "' AND code='" & Replace(dcode, "'", "''") & "' AND kubun=" & kubun
                If myDB.QueryAndRead(strSQL) Then

                    ' Non-positive colours fall back to 65535, the same value as the &HFFFF
                    ' default in Tokuisaki_Clr; for example, a stored -1 becomes 65535.
                    TDat.strCODE1 = IIf(Nz(myDB.GetInt32("Color"), 65535) <= 0, 65535, Nz(myDB.GetInt32("Color"), 65535))
                    ' Non-positive levels fall back to 1; for example, a stored 0 is shown as
                    ' level 1.
                    TDat.strCODE2 = IIf(Nz(myDB.GetInt32("Level"), 1) <= 0, 1, Nz(myDB.GetInt32("Level"), 1))

                    TDat.strCOMM1 = myDB.GetValue("comment1")
                    TDat.strCOMM2 = myDB.GetValue("comment2")
                    TDat.strCOMM3 = myDB.GetValue("comment3")

                End If
            End Using

        Catch ex As Exception
            Err_Write("GetHenkanInfo()例外", dcode.ToString, "", "")
        End Try

    End Sub


    ''' <summary>
    ''' Resets a record to the unregistered defaults before each lookup; T_Code, strSCode,
    ''' dateShimebi, strSenTanNm, strRecv and Tanto_Name are not touched.
    ''' </summary>
    Sub Tokuisaki_Clr(ByRef tDat As DEF_TOKUISAKI)
        tDat.kubun = -1                 '0:得意先 1:仕入先'
        ' This default becomes the visible name whenever the master lookup finds no row.
        tDat.T_Name1 = "未登録"         '得意先名'
        tDat.T_Name2 = ""               '得意先名'
        tDat.strZip = ""                '郵便番号'
        tDat.strAdd1 = ""               '送り先住所１'
        tDat.strAdd2 = ""               '送り先住所２'
        tDat.strMail = ""               'email'
        tDat.strURL = ""                'URL'
        tDat.strTel = ""
        tDat.strFax = ""                'Fax番号'
        tDat.lKaim = 0                  'カードID(通常'
        tDat.lKaid = 0                  'カードID(環境配慮付き'
        tDat.lTan = ""                  '担当者コード'
        ' Default colour, with level 1, used until GetHenkanInfo finds a positive stored value.
        tDat.strCODE1 = &HFFFF
        tDat.strCODE2 = 1
        tDat.strCOMM1 = ""
        tDat.strCOMM2 = ""
        tDat.strCOMM3 = ""
        tDat.strTokKbn1 = ""
        tDat.strTokKbn2 = ""
    End Sub
    ''' <summary>
    ''' Disconnects every one of the four line slots carrying this number, then closes, which saves
    ''' the record through FormClosed.
    ''' </summary>
    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        Dim i As Integer

        ' All four slots are scanned without stopping, so a number present on two lines
        ' disconnects both.
        For i = 0 To 3
            If gt_Chakusin(i).sNumber = Me.gChakusinNumber Then
                Call frmMain.gFrmLstts.Disconnect(gt_Chakusin(i).sNumber, i, Common.SettingsMain.Setting().sMyName)
                gt_Chakusin(i).iFrmJoho = Nothing
            End If
        Next
        ' A card opened from history reopens the history input screen when it is closed.
        If m_CallByRireki Then
            MenuUtils.RunInputRireki(frmMenu.GetInstance.ParentForm)
        End If
        Log_Write("顧客情報表示", "BtnClose_Click ", Me.gChakusinNumber)
        Me.Close()
    End Sub


    ''' <summary>
    ''' Opens a map search for the address in the system browser; UrlEncode makes spaces and
    ''' Japanese text safe in the query string.
    ''' </summary>
    Private Sub GoogleMapView(ByVal Address As String)
        Dim strURL As String

        strURL = "http://maps.google.co.jp/maps?hl=ja&q="

        strURL = strURL & HttpUtility.UrlEncode(Address) & "&lr=lang_ja&um=1&ie=UTF-8&sa=N&tab=wl&z=15"

        ' Starting a URL opens it in the default browser. Mono opens no URL through Process.Start(url):
        ' on Unix xdg-open does.
        If Environment.OSVersion.Platform = PlatformID.Unix Then Process.Start("xdg-open", """" & strURL & """") Else Process.Start(strURL)

    End Sub

    Private Sub BtnMapView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Lets the user pick a colour and level in FormColor and shows the choice at once; it is
    ''' stored only when Tokuisaki_Upd next runs.
    ''' </summary>
    Private Sub InfoColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InfoColor.Click
        Dim ifScolor As New FormColor
        Try
            ifScolor.kColor = m_InfoCol
            ' CInt throws if the level text is not numeric; the Catch only logs it and the dialog
            ' is not shown.
            ifScolor.kLevel = CInt(m_InfoLvl)
            ifScolor.ShowDialog(Me)
            ' Values are read back however the dialog was closed; no DialogResult is checked.
            m_InfoCol = ifScolor.kColor
            m_InfoLvl = ifScolor.kLevel.ToString
            Me.InfoColor.BackColor = m_InfoCol
            Me.LblCLevel.BackColor = m_InfoCol
            Me.LblCLevel.Text = m_InfoLvl.ToString
        Catch
            Err_Write("Infocolor_click()例外", m_InfoLvl, "", "")
        Finally
            ifScolor.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Writes the shown colour, level and three memos back to the T_変換 row keyed by number,
    ''' m_DjnCode and m_kubun. Failures are only logged.
    ''' </summary>
    Private Sub Tokuisaki_Upd()
        Dim strSQL As String

        Dim code As String
        Dim lvl As String
        Dim cm1 As String
        Dim cm2 As String
        Dim cm3 As String

        ' An empty code means nothing linked is shown, as in the unregistered view, kind 2 or
        ' before the first display, so there is no row to update.
        If m_DjnCode = "" Then Exit Sub

        ' The colour is stored as its Win32 integer, the same form that Joho_Re_Disp reads back
        ' with FromWin32.
        code = ColorTranslator.ToWin32(m_InfoCol).ToString
        lvl = m_InfoLvl.ToString
        cm1 = TxtComment1.Text
        cm2 = TxtComment2.Text
        cm3 = TxtComment3.Text

        Try
            Using myDB As New JetDbAccess(DBPath)

                ' Colour and level go in unquoted as numbers; the memos and keys have their single
                ' quotes doubled.
                strSQL = "UPDATE T_変換 SET T_変換.Color = " & code & ", " & _
                                    "T_変換.Level = " & lvl & ",T_変換.comment1 = '" & Replace(cm1, "'", "''") & "', " & _
                                     "T_変換.comment2 = '" & Replace(cm2, "'", "''") & "', " & _
                                      "T_変換.comment3= '" & Replace(cm3, "'", "''") & "'" & _
                                       " WHERE T_変換.RecvTEL='" & Replace(Me.gChakusinNumber, "'", "''") & "'" & _
                                          " AND T_変換.Code='" & Replace(m_DjnCode, "'", "''") & "'" & _
                                             " AND T_変換.Kubun=" & m_kubun & ";"
                myDB.Execute(strSQL)

            End Using

        Catch ex As Exception
            Err_Write("Tokuisaki_Upd()例外", m_DjnCode, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' The memos are saved first so the edit dialog sees the current values; closing it reruns the
    ''' lookup to pick up changed relations.
    ''' </summary>
    Private Sub BtnKanrenEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnKanrenEdit.Click
        Tokuisaki_Upd()
        Dim frmKanrenEdit As FormKanrenEdit = FormKanrenEdit.Instance(Me.gChakusinNumber, Me.m_DjnCode)
        AddHandler frmKanrenEdit.Closed, AddressOf Me.FormEdit_Closed
        frmKanrenEdit.ShowDialog(Me)

    End Sub

    Private Sub FormEdit_Closed(ByVal sender As Object, ByVal e As EventArgs)
        Me.Joho_Disp_Init()
    End Sub

    ''' <summary>
    ''' Saves the current record, lets the user link the number to another record, then rereads all
    ''' matches so the new one appears.
    ''' </summary>
    Private Sub BtnKanrenAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnKanrenAdd.Click
        Tokuisaki_Upd()
        Dim frmSelect As New FormKanrenSelect(Me.gChakusinNumber)
        frmSelect.ShowDialog()
        frmSelect.Dispose()

        Call Joho_Disp_Init()
    End Sub

    ''' <summary>
    ''' Moves to the next match, wrapping to the first; for example, with Gi_Joho_Max 2, index 2
    ''' goes to 0.
    ''' </summary>
    Private Sub BtnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnNext.Click

        Gi_Joho_Now = Gi_Joho_Now + 1
        If Gi_Joho_Now > Gi_Joho_Max Then
            Gi_Joho_Now = 0
        End If

        ' Save before switching: m_DjnCode, m_kubun and the memo boxes still hold the record being
        ' left, and Joho_Re_Disp overwrites them.
        Tokuisaki_Upd()
        Joho_Re_Disp(Gi_Kubun(Gi_Joho_Now), Gs_DCode(Gi_Joho_Now))
        Me.ToolStripStatusLabel1.Text = CStr(Gi_Joho_Max + 1) & "件のデータと関連付けられた着信番号です (" & CStr(Gi_Joho_Now + 1) & "/" & Str(Gi_Joho_Max + 1) & ")"

    End Sub

    ''' <summary>
    ''' Moves to the previous match, wrapping to the last; for example, index 0 goes to Gi_Joho_Max.
    ''' </summary>
    Private Sub BtnBefore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBefore.Click

        Gi_Joho_Now = Gi_Joho_Now - 1

        If Gi_Joho_Now < 0 Then
            Gi_Joho_Now = Gi_Joho_Max
        End If

        ' Save before switching: m_DjnCode, m_kubun and the memo boxes still hold the record being
        ' left, and Joho_Re_Disp overwrites them.
        Tokuisaki_Upd()
        Joho_Re_Disp(Gi_Kubun(Gi_Joho_Now), Gs_DCode(Gi_Joho_Now))
        Me.ToolStripStatusLabel1.Text = CStr(Gi_Joho_Max + 1) & "件のデータと関連付けられた着信番号です (" & CStr(Gi_Joho_Now + 1) & "/" & Str(Gi_Joho_Max + 1) & ")"

    End Sub

    Private Sub TxtAddr1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtAddr1.DoubleClick
        If TxtAddr1.Text.Length > 0 Then
            GoogleMapView(TxtAddr1.Text)
        End If
    End Sub

    Private Sub TxtAddr2_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtAddr2.DoubleClick
        If TxtAddr2.Text.Length > 0 Then
            GoogleMapView(TxtAddr2.Text)
        End If
    End Sub

    ''' <summary>
    ''' Move also fires when ShowX sets Top and Left before the form is shown; the Visible test
    ''' keeps that from counting as a user drag.
    ''' </summary>
    Private Sub FormCustomerInfo_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        If Me.Visible Then
            Me.moving = True
        End If
    End Sub

    ''' <summary>
    ''' ResizeEnd fires when a user drag ends, so the settings record only positions the user chose.
    ''' </summary>
    Private Sub FormCustomerInfo_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        If Me.moving Then
            ' The saved base excludes this form's chid * 20 offset. For example, a line-1 form
            ' dragged to Top 300 stores 280, and the next line-1 pop-up opens at 300.
            Common.SettingsMain.Setting().iTop = Me.Top - IIf(Me.m_CallByRireki, 0, gChID * 20)
            Common.SettingsMain.Setting().iLeft = Me.Left - IIf(Me.m_CallByRireki, 0, gChID * 20)
            Me.moving = False
        End If
    End Sub

    ''' <summary>
    ''' Opens the customer ledger for the shown code; it does nothing for other kinds.
    ''' </summary>
    Private Sub BtnMotocyou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnMotocyou.Click
        If Me.m_kubun = 0 Then
            MenuUtils.RunInputConsignUriMotocyou(frmMenu.GetInstance.ParentForm, True, Me.TxtCode.Text)
        End If
    End Sub

    Private Sub BtnDenpyo1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDenpyo1.Click
        '伝票入力
        If Me.m_kubun = 0 Then
            ' Opens sales slip entry for the customer code; the supplier branch does nothing.
            MenuUtils.RunInputConsignUriage(frmMenu.GetInstance.ParentForm, True, Me.TxtCode.Text, 0)
        ElseIf Me.m_kubun = 1 Then
            '仕入伝票入力
        End If
    End Sub

    ''' <summary>
    ''' Opens order slip entry for the customer code; the supplier branch does nothing.
    ''' </summary>
    Private Sub BtnDenpyo2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDenpyo2.Click
        '伝票入力
        If Me.m_kubun = 0 Then
            MenuUtils.RunInputConsignJyucyuu(frmMenu.GetInstance.ParentForm, True, Me.TxtCode.Text, 0)
        ElseIf Me.m_kubun = 1 Then
            '発注伝票入力
        End If
    End Sub

    ''' <summary>
    ''' 通話マネージャーからコールされた際、呼び出されたのが「着信履歴」 (True)なのか「履歴表示」であるか(False)の判定をします。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>コールされる直前にTrueをセットしておく必要があります。</remarks>
    Public Property CallByRireki() As Boolean
        Get
            Return m_CallByRireki
        End Get
        Set(ByVal value As Boolean)
            m_CallByRireki = value
        End Set
    End Property
    ''' <summary>
    ''' Read by ShowX, Load, Joho_Disp_Init and Joho_Re_Disp, so it has to hold its final value
    ''' before ShowX is called.
    ''' </summary>
    Private m_CallByRireki As Boolean = False

    ''' <summary>
    ''' 通話マネージャーからコールされた際、
    ''' 「着信履歴」であればその着信時刻
    ''' 「履歴表示」であればその呼び出しをする着信時刻が入ります。
    ''' TxtDateTimeに入れるためのもの。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property SetTimeCallByRireki() As String
        Get
            Return m_SetTimeCallByrireki
        End Get
        Set(ByVal value As String)
            m_SetTimeCallByrireki = value
        End Set
    End Property
    ''' <summary>
    ''' Used only by Load, and only when CallByRireki is True.
    ''' </summary>
    Private m_SetTimeCallByrireki As String = ""
    ''' <summary>
    ''' Fixed colours for the unregistered layout, set once in the constructor from Win32 colour
    ''' integers.
    ''' </summary>
    Private UnregisteredFormBackColor As Color
    Private UnregisteredBackColor As Color
    Private UnregisteredForeColor As Color
End Class
