Partial Class frmHandyData
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナーで生成されたコード "

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ButtonF4 As System.Windows.Forms.Button
    Friend WithEvents ButtonF3 As System.Windows.Forms.Button
    Friend WithEvents ButtonF2 As System.Windows.Forms.Button
    Friend WithEvents ButtonF1 As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ButtonF11 As System.Windows.Forms.Button
    Friend WithEvents ButtonF12 As System.Windows.Forms.Button
    Friend WithEvents ButtonF9 As System.Windows.Forms.Button
    Friend WithEvents ButtonF10 As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ButtonF8 As System.Windows.Forms.Button
    Friend WithEvents ButtonF5 As System.Windows.Forms.Button
    Friend WithEvents ButtonF7 As System.Windows.Forms.Button
    Friend WithEvents ButtonF6 As System.Windows.Forms.Button
    Friend WithEvents tabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents LabelEx1 As LorroVia.LabelEx
    Friend WithEvents mtxtDate As LorroVia.MaskedTextBoxEx
    Friend WithEvents LabelEx2 As LorroVia.LabelEx
    Friend WithEvents cmbTanto As LorroVia.ComboboxEx
    Friend WithEvents lblTorihiki As LorroVia.LabelEx
    Friend WithEvents txtTorihikiCode As LorroVia.TextBoxEx
    Friend WithEvents lblTorihikiNm As LorroVia.LabelEx
    Friend WithEvents PanelEx1 As LorroVia.PanelEx
    Friend WithEvents gridShi As LorroVia.DataGridViewEx
    Friend WithEvents gridUri As LorroVia.DataGridViewEx
    Friend WithEvents pnlTorihiki As System.Windows.Forms.Panel
    Friend WithEvents gridFuri As LorroVia.DataGridViewEx
    Friend WithEvents gridTana As LorroVia.DataGridViewEx
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents gridItaku As LorroVia.DataGridViewEx
    Friend WithEvents clmItakuId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmItakuInputDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmItakuTerminalId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmItakuDenDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmItakuTantoCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmItakuTantoNm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmItakuSyuSoukoCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmItakuSyuSoukoNm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmItakuNyuSoukoCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmItakuNyuSoukoNm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmItakuUseCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmItakuSyoCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmItakuSyoNm1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmItakuSyoNm2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmItakuSyoNm3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmItakuSyoNm4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmItakuSyoNm5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmItakuSu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmItakuTank As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmShiId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmShiInputDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmShiTerminalId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmShiDenNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmShiDenDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmShiTantoCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmShiTantoNm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmShiSoukoCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmShiSoukoNm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmShiShiireCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmShiShiireNm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmShiUseCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmShiSyoCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmShiSyoNm1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmShiSu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmShiTank As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmShiKin As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmTanaId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmTanaInputDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmTanaTerminalId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmTanaDenDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmTanaTantoCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmTanaTantoNm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmTanaSoukoCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmTanaSoukoNm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmTanaUseCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmTanaSyoCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmTanaSyoNm1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmTanaSu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmFuriId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmFuriInputDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmFuriTerminalId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmFuriDenDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmFuriTantoCode As System.Windows.Forms.DataGridViewTextBoxColumn

#End Region

End Class
