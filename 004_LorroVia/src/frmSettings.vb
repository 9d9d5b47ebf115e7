' Declares, as one part of a partial Form class marked as designer-generated, the buttons, check
' boxes, text and combo boxes, labels, panels, radio buttons, group boxes and colour dialog of a
' settings window, plus two private state fields. Each control field is Friend WithEvents, so
' members of the class can bind handlers with Handles clauses and code elsewhere in the same
' assembly can reach the controls.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmSettings
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control field holds Nothing until an instance is assigned; reassigning a WithEvents
    ''' field moves its Handles bindings to the new object.
    ''' </summary>
    Friend WithEvents btnDelConfig As System.Windows.Forms.Button
    Friend WithEvents chkShowTankaDigit As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowQuantityDigit As System.Windows.Forms.CheckBox
    Friend WithEvents chkTankaHyo As System.Windows.Forms.CheckBox
    Friend WithEvents btnRegiTextMasterAdd As System.Windows.Forms.Button
    Friend WithEvents btnRegiTextMasterDel As System.Windows.Forms.Button
    ''' <summary>
    ''' ComboboxEx and TextBoxEx come from the LorroVia namespace rather than System.Windows.Forms,
    ''' so changing a declared type here changes which members and events handlers can use.
    ''' </summary>
    Friend WithEvents cmbRegiTextMaster As LorroVia.ComboboxEx
    Friend WithEvents txtRegiTextMaster2 As LorroVia.TextBoxEx
    Friend WithEvents btnRegiTextMaster2 As System.Windows.Forms.Button
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents chkEmptyReportPrtName As System.Windows.Forms.CheckBox
    Friend WithEvents chkEmptyLabelPrtName As System.Windows.Forms.CheckBox
    Friend WithEvents btnOutPut As System.Windows.Forms.Button
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents txtOutPut As LorroVia.TextBoxEx
    Friend WithEvents txtTableName As System.Windows.Forms.TextBox
    Friend WithEvents btnTableClear As System.Windows.Forms.Button
    Friend WithEvents btnShowData As System.Windows.Forms.Button
    Friend WithEvents chkTokshiSho As System.Windows.Forms.CheckBox
    Friend WithEvents ChkUnit As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents BtnBackCol As System.Windows.Forms.Button
    Friend WithEvents BtnMBackCol As System.Windows.Forms.Button
    Friend WithEvents PnlSmplCol As System.Windows.Forms.Panel
    Friend WithEvents TxtSmpCol As System.Windows.Forms.TextBox
    Friend WithEvents BtnColMoji As System.Windows.Forms.Button
    Friend WithEvents ChkUnknownPopUp As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents RB_BothMode As System.Windows.Forms.RadioButton
    Friend WithEvents RB_PopUpOnly As System.Windows.Forms.RadioButton
    Friend WithEvents RB_DaijinOnly As System.Windows.Forms.RadioButton
    Friend WithEvents ChkAutoClose As System.Windows.Forms.CheckBox
    Friend WithEvents ColorDialog As System.Windows.Forms.ColorDialog
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' These five _S fields mirror, one for one, BtnBackCol through BtnColMoji above, differing
    ''' only by the suffix.
    ''' </summary>
    Friend WithEvents BtnBackCol_S As System.Windows.Forms.Button
    Friend WithEvents BtnMBackCol_S As System.Windows.Forms.Button
    Friend WithEvents PnlSmplCol_S As System.Windows.Forms.Panel
    Friend WithEvents TxtSmpCol_S As System.Windows.Forms.TextBox
    Friend WithEvents BtnColMoji_S As System.Windows.Forms.Button
    Friend WithEvents cmbUseTank As LorroVia.ComboboxEx
    Friend WithEvents Label14 As System.Windows.Forms.Label
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal kept between Minimum and Maximum, so using it as a count
    ''' needs a conversion to an integer type.
    ''' </summary>
    Friend WithEvents NumDenRirekiGetCnt As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TxtSyohinNo As LorroVia.TextBoxEx
    Friend WithEvents lblPortSearch As System.Windows.Forms.Label
    Friend WithEvents btnPortSearch As System.Windows.Forms.Button

    ''' <summary>
    ''' Plain state rather than a control; as a Boolean it starts as False.
    ''' </summary>
    Private IsMasterCodeEdit As Boolean
    ''' <summary>
    ''' Typed as a class nested inside frmSettings itself; the field stays Nothing until an instance
    ''' is assigned.
    ''' </summary>
    Private SendFile As frmSettings.SendFileInfo 'ハンディの送信ファイル情報クラス
End Class
