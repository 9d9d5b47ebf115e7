' Prints an A4 sheet of labels in five columns filled across then down, one label per record, each
' showing a QR code and a code text from the "コード" field, a name, and a price in a bordered box.
' ReportStart runs first: it sets the page and printer and builds the font table. FetchData then
' fills the controls and sets their visibility for each record. Detail_Format picks a font size
' for the name when the setting allows it. NoData cancels the run.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class Rpt_LabelBarcode3QR
    Inherits DataDynamics.ActiveReports.ActiveReport

#Region "Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'このクラスは Windows フォーム デザイナで使うために必要です。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Rpt_LabelBarcode3QR))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.txtSyoName = New DataDynamics.ActiveReports.TextBox
        Me.Barcode = New DataDynamics.ActiveReports.Barcode
        Me.txtTanka = New DataDynamics.ActiveReports.TextBox
        Me.lblCode = New DataDynamics.ActiveReports.Label
        CType(Me.txtSyoName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTanka, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnCount = 5
        Me.Detail.ColumnDirection = DataDynamics.ActiveReports.ColumnDirection.AcrossDown
        Me.Detail.ColumnSpacing = 0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtSyoName, Me.Barcode, Me.txtTanka, Me.lblCode})
        Me.Detail.Height = 1.462205!
        Me.Detail.Name = "Detail"
        '
        'txtSyoName
        '
        Me.txtSyoName.DataField = "名称1"
        Me.txtSyoName.Height = 0.2448819!
        Me.txtSyoName.Left = 0!
        Me.txtSyoName.Name = "txtSyoName"
        Me.txtSyoName.Style = "font-family: ＭＳ ゴシック; font-size: 9.75pt; text-align: center; vertical-" & _
            "align: middle; white-space: nowrap"
        Me.txtSyoName.Text = "012345678901234"
        Me.txtSyoName.Top = 0!
        Me.txtSyoName.Width = 1.166535!
        '
        'Barcode
        '
        Me.Barcode.DataField = "コード"
        Me.Barcode.Font = New System.Drawing.Font("Courier New", 8.0!)
        Me.Barcode.Height = 1.166496!
        Me.Barcode.Left = 0!
        Me.Barcode.Name = "Barcode"
        Me.Barcode.Style = DataDynamics.ActiveReports.BarCodeStyle.QRCode
        Me.Barcode.Text = "0000000000000"
        Me.Barcode.Top = 0.1!
        Me.Barcode.Width = 1.166496!
        '
        'txtTanka
        '
        Me.txtTanka.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtTanka.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtTanka.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtTanka.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
        Me.txtTanka.CountNullValues = True
        Me.txtTanka.Height = 0.1854331!
        Me.txtTanka.Left = 0!
        Me.txtTanka.Name = "txtTanka"
        Me.txtTanka.Style = "font-size: 9.75pt; font-weight: bold; text-align: right; vertical-align: middle;" & _
            " white-space: nowrap"
        Me.txtTanka.Text = "\1,234"
        Me.txtTanka.Top = 1.276772!
        Me.txtTanka.Width = 1.166535!
        '
        'lblCode
        '
        Me.lblCode.DataField = "コード"
        Me.lblCode.Height = 0.1582677!
        Me.lblCode.HyperLink = Nothing
        Me.lblCode.Left = 0!
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Style = "font-family: ＭＳ ゴシック; font-size: 8.25pt; text-align: center"
        Me.lblCode.Text = "01234578901234"
        Me.lblCode.Top = 1.138976!
        Me.lblCode.Width = 1.166535!
        '
        'Rpt_Barcode
        '
        Me.MasterReport = False
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.9055118!
        Me.PageSettings.Margins.Left = 0.7480315!
        Me.PageSettings.Margins.Right = 0!
        Me.PageSettings.Margins.Top = 0.8464568!
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.PrintWidth = 6.152179!
        Me.Sections.Add(Me.Detail)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-style: normal; text-decoration: none; font-weight: normal; font-size: 10p" & _
            "t; color: Black; font-family: MS UI Gothic; ddo-char-set: 128", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 14pt; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.txtSyoName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTanka, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents Barcode As DataDynamics.ActiveReports.Barcode
    Private WithEvents txtTanka As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtSyoName As DataDynamics.ActiveReports.TextBox
    Private WithEvents lblCode As DataDynamics.ActiveReports.Label

    'Windows フォーム デザイナは、
    '必要とされるプロシージャです。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
#End Region

    ''' <summary>
    ''' Filled in ReportStart with sizes in ascending order and read in Detail_Format, which relies
    ''' on that order.
    ''' </summary>
    Dim fonts() As Font

    Private Sub Rpt_LabelBarcode3QR_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport.FetchEventArgs) Handles MyBase.FetchData

        Dim visibleFlg As Boolean
        ' A code of "-99999" makes a blank label: every control is hidden, but the record still
        ' takes up a column cell, so later labels move along.
        If CType(Fields.Item(0).Value, String) = "-99999" Then
            visibleFlg = False
        Else
            visibleFlg = True

            Me.Barcode.Text = Convert.ToString(Fields.Item(0).Value)
            Me.txtSyoName.Text = Convert.ToString(Fields.Item(1).Value)

            '値段
            If Fields.Item(2).Value Is DBNull.Value Then
                '値段がDBNULLの場合
                Me.txtTanka.Text = ""
            Else
                ' "C" uses the current culture, so 1234 prints as "¥1,234" under a Japanese
                ' culture.
                Me.txtTanka.Text = String.Format("{0:C}", Convert.ToDecimal(Fields.Item(2).Value))
            End If

        End If

        ''Visibleプロパティ：値をセット
        'セットするコントロールの一覧
        Dim s As Section
        For Each s In Me.Sections
            Dim ctrl As ARControl
            For Each ctrl In s.Controls
                ctrl.Visible = visibleFlg
            Next
        Next

        ' Setting 1 hides the name. This check must come after the loop above, because the loop
        ' would otherwise make the name visible again.
        If Common.SettingsMain.Setting.LabelAutoSizing = 1 Then
            Me.txtSyoName.Visible = False
        End If
    End Sub

    Private Sub Rpt_LabelBarcode3QR_NoData(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.NoData
        Me.Cancel()
    End Sub

    Private Sub Rpt_LabelBarcode3QR_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart

        '使用可能なフォント種類を用意する
        Dim fontSize() As Single = {7, 8, 10.5, 12, 14, 16, 20, 24, 28, 32, 36, 42, 48}
        ' Each entry keeps the family and style of the name box's designer font and changes only
        ' the size.
        ReDim fonts(fontSize.Length() - 1)
        Dim baseFont As Font = Me.txtSyoName.Font
        Dim i As Integer
        For i = 0 To fontSize.Length - 1
            Dim f As New Font(baseFont.FontFamily, fontSize(i), baseFont.Style)
            fonts(i) = f
        Next

        'ドキュメント名
        Me.Document.Name() = "ラベルプリント(A4)3列QR"
        Me.Document.Printer.PrinterName() = Common.SettingsMain.Setting.ReportPrinterName

        '余白
        ''用紙 A4 上   「2.15cm」 下   「2.1cm」、左   「1.9cm」
        Me.PageSettings.PaperKind() = Printing.PaperKind.A4
        ' 2.15 cm ÷ 2.54 ≈ 0.8465 in, which matches the designer's top margin.
        Me.PageSettings.Margins.Top = CmToInch(2.15)
        Me.PageSettings.Margins.Bottom = CmToInch(2.1)
        Me.PageSettings.Margins.Left = CmToInch(1.9)
        Me.PageSettings.Margins.Right = CmToInch(0)

        'バーコード
        Me.Barcode.Style = DataDynamics.ActiveReports.BarCodeStyle.QRCode

    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format

        If Common.SettingsMain.Setting.LabelAutoSizing = 2 Then

            ' Used only to measure text; it is never added to the document.
            Dim p As New DataDynamics.ActiveReports.Document.Page

            ' Starts at 7pt and moves up through the sizes, keeping the last size that fits both
            ' the box's width and height. For example, if 12pt is too wide, 10.5pt stays. If even
            ' 7pt overflows, 7pt stays.
            Me.txtSyoName.Font = Me.fonts(0)
            Dim i As Integer
            For i = 0 To Me.fonts.Length - 1

                'フォント種類
                p.Font = Me.fonts(i)

                '大きさ
                Dim size As SizeF = p.MeasureText(Me.txtSyoName.Text())

                If size.Width > Me.txtSyoName.Width Then
                    Exit For
                ElseIf size.Height > Me.txtSyoName.Height Then
                    Exit For
                Else
                    Me.txtSyoName.Font = Me.fonts(i)
                End If

            Next i

        End If
    End Sub

End Class
