<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmManager
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' 必要なデザイナ変数です。
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' 使用されているリソースをすべてクリーンアップします。
    ''' </summary>
    ''' <param name="disposing">マネージ リソースが破棄される場合 true、破棄されない場合は false です。</param>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
            '追加
            instance = Nothing
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PanelEx1 = New LorroVia.PanelEx
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lblTantoNm = New LorroVia.LabelEx
        Me.txtTantoCode = New LorroVia.TextBoxEx
        Me.LabelEx14 = New LorroVia.LabelEx
        Me.LabelEx10 = New LorroVia.LabelEx
        Me.Label1 = New System.Windows.Forms.Label
        Me.PanelEx1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelEx1
        '
        Me.PanelEx1.BackColor = System.Drawing.SystemColors.Control
        Me.PanelEx1.BorderWidth = 3
        Me.PanelEx1.Controls.Add(Me.TableLayoutPanel1)
        Me.PanelEx1.Controls.Add(Me.lblTantoNm)
        Me.PanelEx1.Controls.Add(Me.txtTantoCode)
        Me.PanelEx1.Controls.Add(Me.LabelEx14)
        Me.PanelEx1.Controls.Add(Me.LabelEx10)
        Me.PanelEx1.Controls.Add(Me.Label1)
        Me.PanelEx1.Curvature = 15
        Me.PanelEx1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelEx1.Location = New System.Drawing.Point(0, 0)
        Me.PanelEx1.Name = "PanelEx1"
        Me.PanelEx1.Size = New System.Drawing.Size(365, 190)
        Me.PanelEx1.TabIndex = 0
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(169, 137)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(169, 31)
        Me.TableLayoutPanel1.TabIndex = 136
        Me.TableLayoutPanel1.TabStop = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(3, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(78, 25)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "ＯＫ"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(87, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(79, 25)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblTantoNm
        '
        Me.lblTantoNm.BackColor = System.Drawing.Color.White
        Me.lblTantoNm.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblTantoNm.BorderStyle = LorroVia.BorderStyle.Solid
        Me.lblTantoNm.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTantoNm.ForeColor = System.Drawing.Color.Black
        Me.lblTantoNm.Location = New System.Drawing.Point(136, 92)
        Me.lblTantoNm.Name = "lblTantoNm"
        Me.lblTantoNm.Size = New System.Drawing.Size(202, 22)
        Me.lblTantoNm.TabIndex = 135
        Me.lblTantoNm.Text = "受付日付"
        Me.lblTantoNm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTantoCode
        '
        Me.txtTantoCode.AllowInput = LorroVia.TextBoxEx.InputType.NumericOnly
        Me.txtTantoCode.BorderWidth = 0
        Me.txtTantoCode.FocusedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtTantoCode.FocusedMessage = Nothing
        Me.txtTantoCode.FocusedMessageControl = Nothing
        Me.txtTantoCode.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTantoCode.Guide = ""
        Me.txtTantoCode.Location = New System.Drawing.Point(136, 61)
        Me.txtTantoCode.MaxLength = 4
        Me.txtTantoCode.Name = "txtTantoCode"
        Me.txtTantoCode.Size = New System.Drawing.Size(57, 22)
        Me.txtTantoCode.TabIndex = 1
        Me.txtTantoCode.Text = "1234"
        Me.txtTantoCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelEx14
        '
        Me.LabelEx14.BackColor = System.Drawing.Color.DarkBlue
        Me.LabelEx14.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LabelEx14.BorderStyle = LorroVia.BorderStyle.Solid
        Me.LabelEx14.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx14.ForeColor = System.Drawing.Color.White
        Me.LabelEx14.Location = New System.Drawing.Point(31, 92)
        Me.LabelEx14.Name = "LabelEx14"
        Me.LabelEx14.Size = New System.Drawing.Size(102, 22)
        Me.LabelEx14.TabIndex = 134
        Me.LabelEx14.Text = "担当者名"
        Me.LabelEx14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelEx10
        '
        Me.LabelEx10.BackColor = System.Drawing.Color.DarkBlue
        Me.LabelEx10.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LabelEx10.BorderStyle = LorroVia.BorderStyle.Solid
        Me.LabelEx10.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx10.ForeColor = System.Drawing.Color.White
        Me.LabelEx10.Location = New System.Drawing.Point(31, 61)
        Me.LabelEx10.Name = "LabelEx10"
        Me.LabelEx10.Size = New System.Drawing.Size(102, 22)
        Me.LabelEx10.TabIndex = 133
        Me.LabelEx10.Text = "担当者ｺｰﾄﾞ"
        Me.LabelEx10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(26, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(200, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "担当者コードを入力して下さい"
        '
        'frmManager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(365, 190)
        Me.Controls.Add(Me.PanelEx1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmManager"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "担当者コードを入力して下さい。"
        Me.PanelEx1.ResumeLayout(False)
        Me.PanelEx1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelEx1 As LorroVia.PanelEx
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblTantoNm As LorroVia.LabelEx
    Friend WithEvents txtTantoCode As LorroVia.TextBoxEx
    Friend WithEvents LabelEx14 As LorroVia.LabelEx
    Friend WithEvents LabelEx10 As LorroVia.LabelEx
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
