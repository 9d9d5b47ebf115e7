Imports Common

''' <summary>
''' バーコード発行: products gathered by scanning (ScanCode, fed by F_InputText in continuous
''' mode) or typing, each with a label count, handed to frmbarcodeprt for printing. A code is
''' looked up as the product's own code, then as its JAN (名称3); scanning it again adds a label.
''' </summary>
Public Class F_Barcode

    ''' <summary>フォームのインスタンス</summary>
    Private Shared instance As F_Barcode = Nothing

    ''' <summary>
    ''' フォームのインスタンスを取得します
    ''' </summary>
    Public Shared Function GetInstance() As F_Barcode
        ' Keeps a single window and makes a new one once the old one is disposed; Form_Disposed
        ' also clears the reference.
        If instance Is Nothing OrElse instance.IsDisposed Then
            instance = New F_Barcode()
        End If
        Return instance
    End Function

    Private Sub Form_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        instance = Nothing
    End Sub

    ''' <summary>印刷用データ（frmbarcodeprt の列の順）</summary>
    Private PrtDt As New DataTable

    Public Sub New()

        ' この呼び出しはデザイナで必要です。
        InitializeComponent()

        ' AddSyohin adds rows by position in this column order, so any column added or moved here
        ' must be matched there.
        PrtDt.Columns.Add("商品コード", GetType(String))
        PrtDt.Columns.Add("商品名", GetType(String))
        PrtDt.Columns.Add("標準単価", GetType(Decimal))
        PrtDt.Columns.Add("売価", GetType(Decimal))
        PrtDt.Columns.Add("型番", GetType(String))
        PrtDt.Columns.Add("JAN", GetType(String))
        PrtDt.Columns.Add("枚数", GetType(Integer))
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.gridBarcode.DataSource = PrtDt
        For Each clm As DataGridViewColumn In Me.gridBarcode.Columns
            ' Only the label count is typed in.
            clm.ReadOnly = (clm.Name <> "枚数")
        Next
        Me.gridBarcode.Columns("標準単価").DefaultCellStyle.Format = "c"
        Me.gridBarcode.Columns("売価").DefaultCellStyle.Format = "c"
    End Sub

    ''' <summary>読み取ったコード（設定すると一覧に加える）</summary>
    Public Property ScanCode() As String
        Get
            Return _ScanCode
        End Get
        Set(ByVal value As String)
            ' Every assignment adds a label, even when the same code is set again. That is how a
            ' repeat scan raises the count.
            _ScanCode = Trim(value)
            AddSyohin(_ScanCode)
        End Set
    End Property
    Private _ScanCode As String = ""

    Private Sub AddSyohin(ByVal code As String)
        If String.IsNullOrEmpty(code) Then Exit Sub

        Using db As New JetDbAccess(SettingsMain.Setting.strConnectLink)
            db.Parameters.Clear()
            ' Both ? placeholders are bound by position to the same code: the first is checked
            ' against コード, the second against 名称3.
            db.Parameters.Add("@コード", System.Data.OleDb.OleDbType.VarChar).Value = code
            db.Parameters.Add("@JAN", System.Data.OleDb.OleDbType.VarChar).Value = code
            ' When the code matches several products, the one with the lowest コード is taken,
            ' because QueryAndRead reads only the first row.
            If Not db.QueryAndRead("SELECT * FROM MST_SYOHIN WHERE コード=? OR 名称3=? ORDER BY コード") Then
                MenuUtils.StatusToolStrip("商品マスタに登録がありません。[" & code & "]", False, Me.ParentForm, False)
                Exit Sub
            End If

            Dim syoCode As String = db.GetValue("コード")
            ' The master code is the key, so scanning a JAN and then the product's own code reach
            ' the same row. Quotes are doubled for the filter literal, for example A'1 becomes
            ' 'A''1'.
            Dim found() As DataRow = PrtDt.Select("商品コード='" & syoCode.Replace("'", "''") & "'")
            Dim row As DataRow
            If found.Length > 0 Then
                row = found(0)
                row("枚数") = Convert.ToInt32(row("枚数")) + 1
            Else
                row = PrtDt.Rows.Add(syoCode, db.GetValue("名称1"), db.GetDecimal("標準単価"), db.GetDecimal("売価1"), _
                                     db.GetValue("名称2"), db.GetValue("名称3"), 1)
            End If
            ' Moves the cursor to the 枚数 cell of the added or updated row, so the count can be
            ' typed straight away.
            For Each gRow As DataGridViewRow In Me.gridBarcode.Rows
                If DirectCast(gRow.DataBoundItem, DataRowView).Row Is row Then Me.gridBarcode.CurrentCell = gRow.Cells("枚数")
            Next
            MenuUtils.StatusToolStrip(syoCode & " " & db.GetValue("名称1"), False, Me.ParentForm, False)
        End Using
    End Sub

    Private Sub BcPrint()
        ' Commits a count that is still being edited, so the filter below sees it.
        Me.gridBarcode.EndEdit()
        Dim view As New DataView(PrtDt)
        ' Rows whose count is 0 or less are not printed.
        view.RowFilter = "枚数 > 0"
        If view.Count = 0 Then
            MessageBoxEx.Show(Me.ParentForm, "バーコード印刷できるデータがありません", "確認", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Using ob As New frmbarcodeprt
            ob.prtdata = view.ToTable()
            ob.ShowDialog(Me)
        End Using
    End Sub

    Private Sub ShowScanInput()
        ' F_InputText hands each code to the active F_Barcode of its owner, the main window.
        Dim frm As New F_InputText("バーコードを読み取って下さい", "", True, "O K")
        frm.Show(Me.MdiParent)
    End Sub

    Protected Overrides Sub FunctionKey(ByVal keyNo As Integer)
        Select Case keyNo
            Case 1
                BcPrint()
            Case 3
                ShowScanInput()
            Case 10
                If Me.gridBarcode.CurrentRow IsNot Nothing Then
                    ' AcceptChanges removes the deleted row from the table instead of leaving it
                    ' in the Deleted state.
                    DirectCast(Me.gridBarcode.CurrentRow.DataBoundItem, DataRowView).Row.Delete()
                    PrtDt.AcceptChanges()
                End If
            Case 11
                PrtDt.Clear()
            Case Else
                MyBase.FunctionKey(keyNo)
        End Select
    End Sub

    Private Sub txtCode_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtCode.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.ScanCode = Me.txtCode.Text
            Me.txtCode.Clear()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Non-numeric text typed into 枚数 raises DataError. This shows a status message in place of the
    ''' grid's default error dialog.
    ''' </summary>
    Private Sub gridBarcode_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles gridBarcode.DataError
        MenuUtils.StatusToolStrip("枚数は数値で入力して下さい。", False, Me.ParentForm, False)
    End Sub

End Class
