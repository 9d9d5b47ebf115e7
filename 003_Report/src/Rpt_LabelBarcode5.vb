''' <summary>
''' Prints A4 label sheets with five labels across and then down, each label showing a record's code
''' as a barcode above its name. ReportStart sets the printer, margins and barcode style, and builds
''' a font array from the name box's font for the name sizing. FetchData then decides per record
''' whether the barcode and name are shown, and Detail_Format, when auto sizing is set to 2, shrinks
''' or grows the name font to fit the box. Dispose releases the fonts that ReportStart created.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class Rpt_LabelBarcode5
    Inherits DataDynamics.ActiveReports.ActiveReport

#Region "Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The fonts built in ReportStart are released only when disposing is true, and setting the
    ''' array to Nothing makes any later call skip the loop.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso fonts IsNot Nothing Then
            For Each f As Font In fonts
                If f IsNot Nothing Then f.Dispose()
            Next
            fonts = Nothing
        End If
        MyBase.Dispose(disposing)
    End Sub

    'このクラスは Windows フォーム デザイナで使うために必要です。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Rpt_LabelBarcode5))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.txtMeisyo = New DataDynamics.ActiveReports.TextBox
        Me.Barcode = New DataDynamics.ActiveReports.Barcode
        CType(Me.txtMeisyo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnCount = 5
        Me.Detail.ColumnDirection = DataDynamics.ActiveReports.ColumnDirection.AcrossDown
        Me.Detail.ColumnSpacing = 0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtMeisyo, Me.Barcode})
        Me.Detail.Height = 0.8346456!
        Me.Detail.Name = "Detail"
        '
        'txtMeisyo
        '
        Me.txtMeisyo.DataField = "名称"
        Me.txtMeisyo.Height = 0.346063!
        Me.txtMeisyo.Left = 0.1125984!
        Me.txtMeisyo.Name = "txtMeisyo"
        Me.txtMeisyo.Style = "font-family: ＭＳ ゴシック; font-size: 9.75pt; text-align: left; vertical-align: midd" & _
            "le; white-space: inherit"
        Me.txtMeisyo.Text = "＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊＊"
        Me.txtMeisyo.Top = 0.4196851!
        Me.txtMeisyo.Width = 1.3!
        '
        'Barcode
        '
        Me.Barcode.CaptionPosition = DataDynamics.ActiveReports.BarCodeCaptionPosition.BottomCenter
        Me.Barcode.CheckSumEnabled = False
        Me.Barcode.DataField = "コード"
        Me.Barcode.Font = New System.Drawing.Font("Courier New", 8.0!)
        Me.Barcode.Height = 0.3582678!
        Me.Barcode.Left = 0.1125984!
        Me.Barcode.Name = "Barcode"
        Me.Barcode.Style = DataDynamics.ActiveReports.BarCodeStyle.Code39NC
        Me.Barcode.Text = "0000000000000"
        Me.Barcode.Top = 0.06141733!
        Me.Barcode.Width = 1.3!
        '
        'Rpt_Barcode
        '
        Me.MasterReport = False
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0!
        Me.PageSettings.Margins.Left = 0.2755905!
        Me.PageSettings.Margins.Right = 0!
        Me.PageSettings.Margins.Top = 0.5511811!
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.PrintWidth = 7.954265!
        Me.Sections.Add(Me.Detail)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-style: normal; text-decoration: none; font-weight: normal; font-size: 10p" & _
            "t; color: Black; font-family: MS UI Gothic; ddo-char-set: 128", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 14pt; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.txtMeisyo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents txtMeisyo As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Barcode As DataDynamics.ActiveReports.Barcode

    'Windows フォーム デザイナは、
    '必要とされるプロシージャです。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
#End Region

    ''' <summary>
    ''' Filled in ReportStart with sizes in ascending order, which Detail_Format depends on.
    ''' </summary>
    Dim fonts() As Font

    ''' <summary>
    ''' Only the first field's value is checked here, and it is compared as a string.
    ''' </summary>
    Private Sub Rpt_LabelBarcode5_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport.FetchEventArgs) Handles MyBase.FetchData

        ' A code of "-99999" marks a blank row, so both controls are hidden for this record.
        If CType(Fields.Item(0).Value, String) = "-99999" Then
            'コードが[-99999]の場合、空行と判断して表示をしない
            Me.Barcode.Visible = False
            Me.txtMeisyo.Visible = False
        Else
            ' Visibility carries over between records, so it is set back explicitly after a blank
            ' row.
            Me.Barcode.Visible = True

            '名称非表示設定の場合
            If Common.SettingsMain.Setting.LabelAutoSizing = 1 Then
                ' A setting of 1 hides every name, while any other value shows it, and a value of
                ' 2 also makes Detail_Format resize it.
                Me.txtMeisyo.Visible = False
            Else
                Me.txtMeisyo.Visible = True
            End If

        End If


    End Sub

    Private Sub Rpt_LabelBarcode5_NoData(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.NoData
        ' Cancelling when the source returns no rows stops the report instead of producing an
        ' empty sheet.
        Me.Cancel()
    End Sub

    Private Sub Rpt_LabelBarcode5_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart

        '名称
        Me.Document.Name() = "ラベルプリント(A4)5列"
        Me.Document.Printer.PrinterName() = Common.SettingsMain.Setting.ReportPrinterName

        '余白
        Me.PageSettings.PaperKind() = Printing.PaperKind.A4
        ' 1.092 cm is about 0.43 in, and these values replace the designer margins at run time.
        Me.PageSettings.Margins.Top = CmToInch(1.092F)
        Me.PageSettings.Margins.Bottom = CmToInch(0.4F)
        Me.PageSettings.Margins.Left = CmToInch(0.475F)
        Me.PageSettings.Margins.Right = CmToInch(0)

        '使用可能なフォント種類を用意する
        Dim fontSize() As Single = {7, 8, 10.5, 12, 14, 16, 20, 24, 28, 32, 36, 42, 48}
        ' Each slot matches the same index in fontSize, so fonts(0) is 7pt and the last slot is
        ' 48pt, which keeps the ascending order Detail_Format needs.
        ReDim fonts(fontSize.Length() - 1)
        Dim baseFont As Font = Me.txtMeisyo.Font
        Dim i As Integer
        For i = 0 To fontSize.Length - 1
            ' Each font keeps the family and style of the name box's designer font, and only the
            ' size changes.
            Dim f As New Font(baseFont.FontFamily, fontSize(i), baseFont.Style)
            fonts(i) = f
        Next

        'バーコード種別
        Select Case Common.SettingsMain.Setting.BarcodeType
            ' Only CODE39, NW7 and the default turn the checksum on, while CODE39_NC keeps the
            ' designer's off value.
            Case Common.SettingsMain.Barcode.CODE39_NC
                ' Selecting CODE39_NC changes nothing from the designer values, but it is set
                ' again here so the style is stated for every case.
                Me.Barcode.Style = DataDynamics.ActiveReports.BarCodeStyle.Code39NC
            Case Common.SettingsMain.Barcode.CODE39
                Me.Barcode.CheckSumEnabled = True
                Me.Barcode.Style = DataDynamics.ActiveReports.BarCodeStyle.Code39EC
            Case Common.SettingsMain.Barcode.ITF
                Me.Barcode.Style = DataDynamics.ActiveReports.BarCodeStyle.ITF
            Case Common.SettingsMain.Barcode.NW7
                Me.Barcode.CheckSumEnabled = True
                Me.Barcode.Style = DataDynamics.ActiveReports.BarCodeStyle.NW7
            ' Any other or unset type prints as EAN13 with a checksum.
            Case Else
                Me.Barcode.Style = DataDynamics.ActiveReports.BarCodeStyle.EAN13
                Me.Barcode.CheckSumEnabled = True
        End Select

    End Sub

    ''' <summary>
    ''' Runs for each detail record and sizes that record's name, so a short name can print larger
    ''' than a long one on the same sheet.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format

        '自動サイズ設定の場合
        If Common.SettingsMain.Setting.LabelAutoSizing = 2 Then

            '名称が１行で表示されるサイズを求める
            Dim p As New DataDynamics.ActiveReports.Document.Page

            ' The search starts at 7pt, so a name too long even for that still prints at 7pt.
            Me.txtMeisyo.Font = Me.fonts(0)
            Dim i As Integer
            ' For example, if the name fits at 7, 8 and 10.5pt but is too wide at 12pt, the loop
            ' exits at i = 3 and leaves the 10.5pt font in place.
            For i = 0 To Me.fonts.Length - 1

                'フォント種類
                p.Font = Me.fonts(i)

                '大きさ
                Dim size As SizeF = p.MeasureText(Me.txtMeisyo.Text())
                ' Sizes ascend, so the search stops at the first size that overflows width or
                ' height and keeps the last one that fit.
                If size.Width > Me.txtMeisyo.Width Then
                    Exit For
                ElseIf size.Height > Me.txtMeisyo.Height Then
                    Exit For
                Else
                    Me.txtMeisyo.Font = Me.fonts(i)
                End If

            Next i

        End If
    End Sub


End Class
