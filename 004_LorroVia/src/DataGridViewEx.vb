' Extends the grid so that Enter and the arrow keys move through editable cells in reading order
' and wrap between rows, and can also number the row headers, swap the row header cell template
' and force double buffering. Both key paths, ProcessDialogKey and ProcessDataGridViewKey, call
' GetFirstLastColumIndex on first use and then share its cached FirstCol, LastCol and
' AllReadOnlyColumns. Moves within a row go through ProcessTabKey, which is called several times
' to step past button, check box and read-only columns. OnCellValidated commits a pending edit
' before handlers run, and ProcessKeyPreview passes function keys on to the parent.
Imports System.Drawing
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Reflection


Public Class DataGridViewEx
    Inherits DataGridView
    ''' <summary>
    ''' Holds the value last assigned to DoubleBuffered; buffering itself is controlled by the
    ''' grid's own protected DoubleBuffered property.
    ''' </summary>
    Private _DoubleBuffered As Boolean

    <System.ComponentModel.DefaultValue("False"), System.ComponentModel.Browsable(True)> _
    Public Property LineNumber As Boolean

    <System.ComponentModel.Browsable(True), System.ComponentModel.DefaultValue("False")> _
    Public Property DoubleBuffered() As Boolean
        Get
            Return _DoubleBuffered
        End Get
        Set(ByVal value As Boolean)
            _DoubleBuffered = value
            ' Only True is passed to the base class, by reflection on DataGridView's non-public
            ' DoubleBuffered property; assigning False changes the stored flag but leaves
            ' buffering as it was.
            If value Then
                Dim pi As PropertyInfo
                Dim t As Type = GetType(System.Windows.Forms.DataGridView)
                pi = t.GetProperty( _
                    "DoubleBuffered", BindingFlags.NonPublic Or _
                        BindingFlags.Instance)
                pi.SetValue(Me, True, Nothing)
            End If
        End Set
    End Property

    Private _RowSelecterVisible As Boolean
    <System.ComponentModel.DefaultValue("False"), System.ComponentModel.Browsable(True)> _
    Public Property RowSelecterVisible As Boolean
        Get
            Return _RowSelecterVisible
        End Get
        Set(ByVal value As Boolean)
            _RowSelecterVisible = value
            ' The choice goes into RowTemplate, so it applies to rows the grid creates afterwards,
            ' and rows already present keep the header cell they were built with.
            If value Then
                RowTemplate.HeaderCell = New DataGridViewRowHeaderCell()
            Else
                RowTemplate.HeaderCell = New myDataGridViewRowHeaderCell()
            End If
        End Set
    End Property

    ''' <summary>
    ''' The handlers read the edited cell's Value in CellValidated; Mono raises it before it stores
    ''' the edited value, so the edit is stored first, as .NET has done by then.
    ''' </summary>
    Protected Overrides Sub OnCellValidated(ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        ' Mono's CommitEdit raises CellValidated again; the handlers run once, after the value is stored.
        If committing Then Return
        ' Only a cell still in edit mode needs committing; otherwise the value is already stored
        ' and the base event is raised directly.
        If IsCurrentCellInEditMode Then
            committing = True
            Try
                CommitEdit(DataGridViewDataErrorContexts.Commit)
            Finally
                ' Cleared in Finally so that a CommitEdit that throws does not leave later
                ' validations suppressed.
                committing = False
            End Try
        End If
        MyBase.OnCellValidated(e)
    End Sub
    Private committing As Boolean

    Protected Overrides Sub OnCellPainting(ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs)
        MyBase.OnCellPainting(e)
        '行ヘッダーかつ行インデックスが0以上か調べる
        If Me.LineNumber AndAlso e.ColumnIndex < 0 And e.RowIndex >= 0 Then
            'セルのデフォルトの描画を行う
            e.Paint(e.ClipBounds, DataGridViewPaintParts.All)
            'フォントを決定
            Dim rect As Rectangle = e.CellBounds
            ' The header is painted normally first, and the number is then drawn over it in a
            ' 12-point bold font of the cell style's family, right-aligned and vertically centred
            ' in bounds shrunk by 2 pixels on each side; row index 0 shows "1".
            Dim newFont As Font = New Font(e.CellStyle.Font.Name, 12, FontStyle.Bold)
            rect.Inflate(-2, -2)
            '行番号を描画する
            TextRenderer.DrawText(e.Graphics, (e.RowIndex + 1).ToString(), newFont, rect, e.CellStyle.ForeColor, TextFormatFlags.Right Or TextFormatFlags.VerticalCenter)
            ' The font is created and disposed on every header paint, so nothing is held between
            ' repaints.
            newFont.Dispose()
            ' Marking the event handled stops the grid from painting the header a second time over
            ' the number.
            e.Handled = True
        End If
    End Sub

    Protected Overrides Sub OnRowPrePaint(ByVal e As System.Windows.Forms.DataGridViewRowPrePaintEventArgs)
        '行ヘッダーの選択状態を表示する枠を表示しない
        e.PaintParts = e.PaintParts And Not DataGridViewPaintParts.Focus
        MyBase.OnRowPrePaint(e)
    End Sub

    ''' <summary>
    ''' Filled by GetFirstLastColumIndex and read by both key handlers. Loopflg records that they
    ''' are filled, and nothing in this class clears it, so the values stay as they were at the
    ''' first key press.
    ''' </summary>
    Dim LastCol As Integer
    Dim FirstCol As Integer
    Dim AllReadOnlyColumns As Boolean = False
    Dim Loopflg As Boolean = False
    ''' <summary>
    ''' Example: for columns read-only, editable, editable, hidden, LastCol steps from 3 to 2 and
    ''' FirstCol steps from 0 to 1.
    ''' </summary>
    Private Sub GetFirstLastColumIndex()
        FirstCol = 0
        LastCol = ColumnCount - 1
        ' Scans left from the last column for one that is both editable and visible; if there is
        ' none, LastCol ends at -1.
        Do While Columns(LastCol).ReadOnly OrElse Not Columns(LastCol).Visible
            LastCol = LastCol - 1
            If LastCol < 0 Then
                Exit Do
            End If
        Loop
        ' Scans right for the first editable column without checking visibility, and stops at the
        ' last column even if that column is read-only.
        Do While Columns(FirstCol).ReadOnly
            FirstCol = FirstCol + 1
            If ColumnCount - 1 <= FirstCol Then Exit Do
        Loop
        ' The all-read-only flag is only evaluated when LastCol is above 0, and it is set when the
        ' right scan reached a read-only last column.
        If LastCol > 0 Then
            If ColumnCount - 1 <= FirstCol AndAlso Columns(FirstCol).ReadOnly Then
                AllReadOnlyColumns = True
            End If
        End If
        Loopflg = True
    End Sub

    Dim AllowSort As Boolean = False

    ''' <summary>
    ''' The custom moves apply only when the grid is editable, some column is editable and rows
    ''' exist. With no rows it returns False without calling the base. Every other key or position
    ''' falls through to the base handler, and any exception from it is swallowed into False.
    ''' </summary>
    Protected Overrides Function ProcessDataGridViewKey(ByVal e As System.Windows.Forms.KeyEventArgs) As Boolean
        If Me.ReadOnly = False Then
            If AllReadOnlyColumns = False Then
                If Rows.Count <= 0 Then
                    Return False
                End If
                If Loopflg = False Then
                    GetFirstLastColumIndex()
                End If
                If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Down Then
                    ' Enter or Down on the last editable column of a row that has a next row moves
                    ' to that row's first column that is both visible and editable; the scan stops
                    ' at the last column, and a failed assignment is ignored while the key still
                    ' counts as handled.
                    If CurrentCell.ColumnIndex = LastCol AndAlso CurrentCell.RowIndex + 1 <= RowCount - 1 Then
                        Dim firstcol As Integer = 0
                        Do While Columns(firstcol).Visible = False OrElse Columns(firstcol).ReadOnly = True
                            firstcol = firstcol + 1
                            If firstcol >= ColumnCount - 1 Then Exit Do
                        Loop
                        Try
                            CurrentCell = Rows(CurrentCell.RowIndex + 1).Cells(firstcol)
                        Catch
                        End Try
                        Return True
                    ElseIf CurrentCell.ColumnIndex < LastCol Then
                        'ボタンならスキップする
                        If TypeOf Columns(CurrentCell.ColumnIndex + 1) Is DataGridViewButtonColumn Then
                            ' Each check looks at the column after the current cell and tabs once
                            ' onto it if it is a button, check box or read-only column. Because
                            ' CurrentCell moves, each later check looks one column further, and
                            ' the final ProcessTabKey moves once more. Example: from column 1,
                            ' with a button in column 2 and an editable column 3, the first check
                            ' lands on 2 and the final tab lands on 3.
                            ProcessTabKey(e.KeyCode)
                        End If
                        If CurrentCell.ColumnIndex + 1 < ColumnCount AndAlso TypeOf Columns(CurrentCell.ColumnIndex + 1) Is DataGridViewCheckBoxColumn Then
                            ProcessTabKey(e.KeyCode)
                        End If
                        If CurrentCell.ColumnIndex + 1 < ColumnCount AndAlso Columns(CurrentCell.ColumnIndex + 1).ReadOnly Then
                            ProcessTabKey(e.KeyCode)
                        End If
                        Return ProcessTabKey(e.KeyCode)
                    End If
                End If
                If e.KeyCode = Keys.Up Then
                    If CurrentCell.ColumnIndex = FirstCol AndAlso CurrentCell.RowIndex > 0 Then
                        ' Up on the first editable column wraps to the previous row's last
                        ' editable column.
                        CurrentCell = Rows(CurrentCell.RowIndex - 1).Cells(LastCol)
                        Return True
                    ElseIf CurrentCell.ColumnIndex > 0 Then
                        'ボタンならスキップする
                        If TypeOf Columns(CurrentCell.ColumnIndex - 1) Is DataGridViewButtonColumn Then
                            ' Passing Keys.Shift alone makes ProcessTabKey move backward; the
                            ' three checks mirror the forward case but look at the column before
                            ' the current cell.
                            ProcessTabKey(Keys.Shift)
                        End If
                        If CurrentCell.ColumnIndex > 0 AndAlso TypeOf Columns(CurrentCell.ColumnIndex - 1) Is DataGridViewCheckBoxColumn Then
                            ProcessTabKey(Keys.Shift)
                        End If
                        If CurrentCell.ColumnIndex > 0 AndAlso Columns(CurrentCell.ColumnIndex - 1).ReadOnly Then
                            ProcessTabKey(Keys.Shift)
                        End If

                        Return ProcessTabKey(Keys.Shift)
                    End If
                End If
            End If
        End If
        ' Exceptions from the base key handling are swallowed and reported as an unhandled key.
        Try
            Return MyBase.ProcessDataGridViewKey(e)
        Catch
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Handles Enter as ProcessDataGridViewKey does, with two differences: the grid's ReadOnly
    ''' setting is not checked, and the full keyData, modifiers included, goes to ProcessTabKey.
    ''' When AllReadOnlyColumns is set, it returns False without calling the base.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If AllReadOnlyColumns = False Then
            If Rows.Count <= 0 Then
                Return MyBase.ProcessDialogKey(keyData)
            End If
            If Loopflg = False Then
                GetFirstLastColumIndex()
            End If
            If (keyData And Keys.KeyCode) = Keys.Enter Then
                If CurrentCell.ColumnIndex = LastCol And CurrentCell.RowIndex + 1 <= RowCount - 1 Then
                    Dim firstcol As Integer = 0
                    Do While Columns(firstcol).Visible = False OrElse Columns(firstcol).ReadOnly = True
                        firstcol = firstcol + 1
                        If firstcol >= ColumnCount - 1 Then Exit Do
                    Loop
                    Try
                        CurrentCell = Rows(CurrentCell.RowIndex + 1).Cells(firstcol)
                    Catch
                    End Try
                    Return True
                ElseIf CurrentCell.ColumnIndex < LastCol Then
                    'ボタンならスキップする
                    If TypeOf Columns(CurrentCell.ColumnIndex + 1) Is DataGridViewButtonColumn Then
                        ProcessTabKey(keyData)
                    End If
                    If CurrentCell.ColumnIndex + 1 < ColumnCount AndAlso TypeOf Columns(CurrentCell.ColumnIndex + 1) Is DataGridViewCheckBoxColumn Then
                        ProcessTabKey(keyData)
                    End If
                    If CurrentCell.ColumnIndex + 1 < ColumnCount AndAlso Columns(CurrentCell.ColumnIndex + 1).ReadOnly Then
                        ProcessTabKey(keyData)
                    End If
                    Return ProcessTabKey(keyData)
                End If
            End If
            Return MyBase.ProcessDialogKey(keyData)
        End If
        Return False
    End Function

    ''' <summary>
    ''' Mono's grid ends the key preview of every key its editing text box takes, so F1 to F12
    ''' typed in a cell never reached the form's KeyDown (KeyPreview); they go on to the parent
    ''' as on .NET.
    ''' </summary>
    Protected Overrides Function ProcessKeyPreview(ByRef m As System.Windows.Forms.Message) As Boolean
        ' &H100 is WM_KEYDOWN. Only F1 to F12 key-downs on a grid that has a parent are rerouted,
        ' through reflection on Control's non-public ProcessKeyPreview, and the parent's result is
        ' returned in place of the grid's.
        If m.Msg = &H100 AndAlso m.WParam.ToInt32() >= Keys.F1 AndAlso m.WParam.ToInt32() <= Keys.F12 AndAlso Parent IsNot Nothing Then
            Return CBool(GetType(Control).GetMethod("ProcessKeyPreview", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Parent, New Object() {m}))
        End If
        Return MyBase.ProcessKeyPreview(m)
    End Function

    ''' <summary>明細行に対応するグリッド行の位置を取得。バインドされていなければ -1。</summary>
    Public Function RowIndexOf(ByVal dr As DataRow) As Integer
        ' Compares DataRow references, not values, and returns the first grid row whose
        ' DataRowView wraps that exact row.
        For Each gr As DataGridViewRow In Me.Rows
            Dim drv As DataRowView = TryCast(gr.DataBoundItem, DataRowView)
            If drv IsNot Nothing AndAlso drv.Row Is dr Then
                Return gr.Index
            End If
        Next
        Return -1
    End Function

End Class
''' <summary>
''' Row header cell that paints every part the grid requests except ContentBackground;
''' RowSelecterVisible = False installs it through RowTemplate.
''' </summary>
Public Class myDataGridViewRowHeaderCell
    Inherits DataGridViewRowHeaderCell

    Protected Overrides Sub Paint(ByVal graphics As System.Drawing.Graphics, ByVal clipBounds As System.Drawing.Rectangle, ByVal cellBounds As System.Drawing.Rectangle, ByVal rowIndex As Integer, ByVal cellState As System.Windows.Forms.DataGridViewElementStates, ByVal value As Object, ByVal formattedValue As Object, ByVal errorText As String, ByVal cellStyle As System.Windows.Forms.DataGridViewCellStyle, ByVal advancedBorderStyle As System.Windows.Forms.DataGridViewAdvancedBorderStyle, ByVal paintParts As System.Windows.Forms.DataGridViewPaintParts)
        MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, cellState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts And Not DataGridViewPaintParts.ContentBackground)
    End Sub

End Class
