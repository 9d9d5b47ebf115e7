' Registers a new product through a single-instance form. On load it proposes a free product code
' and fills the department list from the local Jet database. On Add it validates the inputs,
' checks the code for duplicates through HbOdds and registers the row there. It then reads that
' record back and inserts it into the local database. InputInitialize runs both on load and after
' a successful add, so each new entry starts with the next unused code.
Option Strict On
Public Class FrmAddShohin
    Dim DBPath As String = Common.SettingsMain.Setting().strConnectLink

    ''' <summary>
    ''' Created lazily by getinstance, which returns this same object on every later call.
    ''' </summary>
    Private Shared instance As FrmAddShohin = Nothing
    Public Overloads Shared Function getinstance() As FrmAddShohin
        If instance Is Nothing Then
            instance = New FrmAddShohin()
        End If
        Return instance
    End Function

    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        Me.Close()
        Exit Sub
    End Sub

    Private Sub BtnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAdd.Click

        Dim ret As Boolean = False

        ' The code must be non-empty and numeric; otherwise the status bar explains why and focus
        ' returns to the field.
        If TxtCode.Text.Length = 0 Or IsNumeric(TxtCode.Text) = False Then

            StatusLabel.Text = "商品コードが正しく入力されていません"
            TxtCode.Focus()
            Exit Sub
        End If

        If TxtName.Text.Length = 0 Then
            StatusLabel.Text = "商品名が正しく入力されていません"
            TxtName.Focus()
            Exit Sub
        End If

        ' An empty price field is rewritten as "0", so the CDec conversions further down always
        ' get a number.
        If TxtTeika.Text.Length > 0 Then
            If IsNumeric(TxtTeika.Text) = False Then
                StatusLabel.Text = "金額は数値のみ入力してください"
                TxtTeika.Focus()
                Exit Sub
            End If
        Else
            TxtTeika.Text = "0"
        End If

        If TxtBaika.Text.Length > 0 Then
            If IsNumeric(TxtBaika.Text) = False Then
                StatusLabel.Text = "金額は数値のみ入力してください"
                TxtBaika.Focus()
                Exit Sub
            End If
        Else
            TxtBaika.Text = "0"
        End If


        If TxtGenka.Text.Length > 0 Then
            If IsNumeric(TxtGenka.Text) = False Then
                StatusLabel.Text = "金額は数値のみ入力してください"
                TxtGenka.Focus()
                Exit Sub
            End If
        Else
            TxtGenka.Text = "0"
        End If

        Using HbOdds As New HbOdds()

            ' The connection is opened before the duplicate check and registration calls that use
            ' it.
            HbOdds.Connect(False)
            HbOdds.ProgressBaseForm = Me

            'コード重複チェック
            If HbOdds.ExistShohinData(TxtCode.Text) = False Then

                Dim bumoncode As Integer = 0
                Dim str As String
                Dim split As String()
                Dim zeikubun As Integer = 0

                Dim dt As New DataTable
                dt.Columns.Add("商品コード")
                dt.Columns.Add("商品名")
                dt.Columns.Add("型番")
                dt.Columns.Add("フリガナ")
                dt.Columns.Add("部門コード")
                dt.Columns.Add("標準単価")
                dt.Columns.Add("売価1")
                dt.Columns.Add("原価")
                dt.Columns.Add("税区分")

                ' Department items are built in Load as "code:name", so the text before the first
                ' colon is the code; for example, "12:name" gives 12. With no selection the code
                ' stays 0.
                If CmbBumon.SelectedIndex <> -1 Then
                    str = CmbBumon.SelectedItem.ToString
                    split = str.Split(":"c)
                    bumoncode = CInt(split(0))
                End If

                ' The tax category stored is the combo's index, so the item order defines the
                ' value; no selection gives 0.
                If CmbZei.SelectedIndex <> -1 Then
                    zeikubun = CmbZei.SelectedIndex
                End If

                dt.Rows.Add(New Object() {TxtCode.Text, TxtName.Text, TxtKataban.Text, "", bumoncode, CDec(TxtTeika.Text), CDec(TxtBaika.Text), CDec(TxtGenka.Text), zeikubun})

                If HbOdds.RegistMasterSyohin(dt) = True Then

                    StatusLabel.Text = "販売大臣へ商品を登録しました"

                    Dim newDT As New DataTable
                    Dim sqlstr As String = String.Empty
                    Dim rowsMaster As DataRow()

                    ' The record just registered is fetched back by code. Rows with ICODE 0 are
                    ' skipped, and the first remaining row is turned into SQL for the local
                    ' insert.
                    newDT = HbOdds.GetHbMastertable(Common.CommonValue.MasterType.Syohin, False, TxtCode.Text)
                    rowsMaster = newDT.Select("ICODE <> 0")

                    sqlstr = HbOdds.GetHbMasterSql(rowsMaster(0), Common.CommonValue.MasterType.Syohin, False, sqlstr)

                    Using JET As New JetDbAccess(DBPath)

                        ' A result of -2 is treated as failure; any other value counts as success.
                        If JET.Execute(sqlstr) = -2 Then
                            MsgBox("ローカルDBへ商品の登録ができませんでした")
                        Else
                            StatusLabel.Text = "ローカルDBへ商品を登録しました"
                            ret = True
                        End If

                    End Using
                Else
                    MsgBox("販売大臣へ商品の登録ができませんでした")

                End If

            Else
                MsgBox("商品コードが重複しています", vbExclamation)
            End If
        End Using

        ' Inputs are reset and a new code is proposed only after both registrations succeed. On
        ' any failure the entries stay so the user can correct them.
        If ret = False Then Exit Sub

        InputInitialize()

    End Sub

    Private Sub FrmAddShohin_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Enter without Ctrl moves focus forward, and Shift+Enter moves it backward, wrapping
        ' around.
        If e.KeyCode = Keys.Enter AndAlso e.Control = False Then
            Me.SelectNextControl(Me.ActiveControl, Not e.Shift, True, True, True)
        End If
    End Sub

    Private Sub GetSCode()

        Dim slen As Integer
        Dim icode As Long
        Dim scode As String = String.Empty

        Dim exist As Boolean = False

        '商品コードの桁数
        slen = Common.SettingsHb.Setting.HbSyohinDigit
        ' A code width of 0 in the settings falls back to 5 digits.
        If slen = 0 Then
            slen = 5
        End If

        '初期化
        icode = CLng(GetLastCode())

        Using HbOdds As New HbOdds

            Do

                'とりあえず商品コードをスルー
                icode += 1
                ' The upper bound comes from a different setting than slen. When it is reached,
                ' the user can restart from 0, which makes the next candidate 1, or close the
                ' form.
                If icode >= Math.Pow(10, CDbl(Common.SettingsMain.Setting.Digit.Syohin)) Then
                    If MsgBoxResult.Ok = MsgBox("コード最大値まで検索しました。初めから空きコードを検索しますか?", MsgBoxStyle.OkCancel Or MsgBoxStyle.Information) Then
                        icode = 0
                    Else
                        MsgBox("空きコードが見つからなかったため、終了します", MsgBoxStyle.Information)
                        Me.Close()
                        Exit Sub
                    End If
                Else
                    ' The number is zero-padded and cut to slen characters; for example, 42 with
                    ' slen 5 becomes "00042".
                    scode = "0000000000000" & icode.ToString
                    scode = scode.Substring(scode.Length - slen)
                    exist = HbOdds.ExistShohinData(scode)
                    If exist = False Then
                        Exit Do
                    End If
                End If

            Loop
        End Using

        TxtCode.Text = scode

    End Sub

    Private Sub FrmAddShohin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        InputInitialize()

        Using JET As New JetDbAccess(DBPath)

            Dim sqlstr As String
            ' Each row becomes "code:name", the format BtnAdd_Click splits on the colon.
            sqlstr = "SELECT * FROM MST_SYOBUN1 ORDER BY コード"
            JET.Query(sqlstr)
            Do Until JET.Read = False
                CmbBumon.Items.Add(CStr(JET.GetInt32("コード")) & ":" & JET.GetValue("名称"))
            Loop
        End Using

    End Sub

    Private Function GetLastCode() As String

        Dim exist As Boolean = False
        Dim scode As String = "0"

        Using jet As New JetDbAccess(DBPath)
            Dim SQLser As String
            ' Descending order makes the single row read the highest stored code.
            SQLser = "SELECT 商品コード FROM MST_SYOHIN ORDER BY 商品コード DESC"
            exist = jet.QueryAndRead(SQLser)
            If exist = True Then
                scode = jet.GetValue("商品コード")
            End If
        End Using

        Return scode

    End Function

    Private Sub TxtName_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtName.KeyPress
        '入力制限
        Dim maxByte As Integer = 50
        Dim Byte1 As Integer

        ' The length is measured as Shift_JIS bytes of the text before the keystroke. At 50 bytes
        ' or more, every key except Backspace is rejected.
        Byte1 = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(DirectCast(sender, TextBox).Text)
        If Byte1 >= maxByte Then
            If e.KeyChar = ChrW(Keys.Back) Then
                e.Handled = False
            Else
                e.Handled = True
            End If
        End If

    End Sub

    Private Sub TxtKataban_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtKataban.KeyPress
        '入力制限
        Dim maxByte As Integer = 30
        Dim Byte1 As Integer

        ' Same byte limit as the name field, but capped at 30 bytes.
        Byte1 = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(DirectCast(sender, TextBox).Text)
        If Byte1 >= maxByte Then
            If e.KeyChar = ChrW(Keys.Back) Then
                e.Handled = False
            Else
                e.Handled = True
            End If
        End If

    End Sub


    Private Sub InputInitialize()

        ' Runs first and can close the form if no free code is found; the remaining fields are
        ' cleared after it.
        GetSCode()

        TxtName.Text = ""
        TxtKataban.Text = ""
        TxtTeika.Text = ""
        TxtBaika.Text = ""
        TxtGenka.Text = ""
        CmbBumon.SelectedIndex = -1
        CmbZei.SelectedIndex = -1
    End Sub

End Class
