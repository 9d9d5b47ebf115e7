''' <summary>
''' Prints barcode price labels on A4 paper, four columns per the document name set at start, one
''' label per data row. ReportStart builds a ladder of fonts from the name box's own font and
''' applies printer, margin and barcode settings. FetchData fills each label, or hides every control
''' when the row is the "-99999" no-data marker. Detail_Format then optionally picks the largest
''' font that fits the name box. ReportEnd puts the original font back and disposes the ladder.
''' </summary>
Public Class Rpt_LabelBarcode3
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''データ取得時
    Private Sub Rpt_LabelBarcode3_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport.FetchEventArgs) _
                                      Handles Me.FetchData
        ' One flag drives the visibility of every control in every section, so a marker row prints
        ' as a blank label.
        Dim blnVisible As Boolean

        ''データなし判定
        If CStr(Fields(0).Value) = "-99999" Then
            blnVisible = False
            'NoDataプロパティが機能してないので取り合えずここで対処
        Else
            blnVisible = True

            ''データセット
            Barcode.Text = Convert.ToString(Fields(0).Value)
            txtSyoName.Text = Convert.ToString(Fields(1).Value)
            ' A null price leaves the price box empty instead of failing in Convert.ToDecimal;
            ' otherwise "{0:C}" formats it as currency in the current culture.
            If Fields(2).Value IsNot DBNull.Value Then
                txtTanka.Text = String.Format("{0:C}", Convert.ToDecimal(Fields(2).Value))

            Else
                txtTanka.Text = ""
            End If

            txtMeisyo.Text = Common.HbInfo.CompanyName
            txtTelNo.Text = Common.HbInfo.CompanyTel

        End If

        ''データ出力
        For Each objSection As DataDynamics.ActiveReports.Section In Me.Sections
            ''コントロール制御
            For Each objControl As DataDynamics.ActiveReports.ARControl In objSection.Controls
                ' This runs for data rows too, so it also re-shows controls hidden by an earlier
                ' marker row.
                objControl.Visible = blnVisible
            Next
        Next

        '名称1のサイズ調整
        If Common.SettingsMain.Setting.LabelAutoSizing = 1 Then
            ' Mode 1 hides the name box, and this must come after the loop above, which would
            ' otherwise make it visible again.
            txtSyoName.Visible = False
        End If


    End Sub

    ''データなし時
    Private Sub Rpt_LabelBarcode3_NoData(ByVal sender As Object, ByVal e As System.EventArgs) _
                                   Handles Me.NoData
        ' Cancelling when there are no rows stops an empty document from being produced.
        Me.Cancel()

    End Sub

    ''レポートスタート時処理
    Private Sub Rpt_LabelBarcode3_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) _
                                        Handles Me.ReportStart
        ''名称1用のフォント候補
        Dim sizes As Single() = {7, 8, 10.5, 12, 14, 16, 20, 24, 28, 32, 36, 42, 48}
        ' The array holds one Font per size, in ascending order, which Detail_Format relies on.
        fonts = New Font(sizes.Length - 1) {}
        Dim baseFont As Font = Me.txtSyoName.Font
        originalFont = baseFont

        ''フォント候補からFont構造体の配列を作成
        Dim i As Integer
        For i = 0 To sizes.Length - 1
            Dim f As New Font(baseFont.FontFamily, sizes(i), baseFont.Style)
            fonts(i) = f
        Next

        ''プリンタ設定
        Document.Name = "ラベルプリント(A4)4列"
        Document.Printer.PrinterName = Common.SettingsMain.Setting.ReportPrinterName
        PageSettings.PaperKind = Printing.PaperKind.A4

        ' Page settings are in inches, so the centimetre values are converted, for example 2.15 cm
        ' is about 0.846 in.
        Me.PageSettings.Margins.Top = CmToInch(2.15)
        Me.PageSettings.Margins.Bottom = CmToInch(2.1)
        Me.PageSettings.Margins.Left = CmToInch(1.9)
        Me.PageSettings.Margins.Right = CmToInch(0)

        ' Values 0, 1, 2 and 4 pick a specific style; 3 or any other value falls to EAN-13 with
        ' checksum.
        Select Case Common.SettingsMain.Setting.BarcodeType
            Case 0
                Barcode.Style = DataDynamics.ActiveReports.BarCodeStyle.Code39
            Case 1
                Barcode.CheckSumEnabled = True
                Barcode.Style = DataDynamics.ActiveReports.BarCodeStyle.Code_128auto
            Case 2
                Barcode.Style = DataDynamics.ActiveReports.BarCodeStyle.Codabar
            Case 4
                Barcode.CheckSumEnabled = True
                Barcode.Style = DataDynamics.ActiveReports.BarCodeStyle.EAN128FNC1
            Case Else
                Barcode.Style = DataDynamics.ActiveReports.BarCodeStyle.EAN_13
                Barcode.CheckSumEnabled = True
        End Select

    End Sub

    ''レポート終了時処理
    Private Sub Rpt_LabelBarcode3_ReportEnd(ByVal sender As Object, ByVal e As System.EventArgs) _
                                      Handles Me.ReportEnd
        If originalFont IsNot Nothing Then
            ' The control is pointed back at its own font before the ladder is disposed, so it
            ' never holds a disposed Font.
            Me.txtSyoName.Font = originalFont
        End If
        If fonts IsNot Nothing Then
            For Each f As Font In fonts
                If f IsNot Nothing Then
                    f.Dispose()
                End If
            Next
            ' Clearing the field makes a second ReportEnd skip the disposal.
            fonts = Nothing
        End If

    End Sub

#Region " ラベル制御 "

    Private fonts As Font()
    Private originalFont As Font
    Private Sub Detail_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Detail.Format
        ''＊大きいサイズと小さいサイズでレイアウトが異なるので要注意＊
        ''ラベル縮小設定ありの場合
        If Common.SettingsMain.Setting.LabelAutoSizing = 2 Then
            ''ActiveReport6
            Dim p As New DataDynamics.ActiveReports.Document.Page()
            ' Starting at the smallest size means an over-long name still gets 7 pt rather than
            ' keeping its previous size.
            Me.txtSyoName.Font = fonts(0)

            For i As Integer = 0 To fonts.Length - 1

                p.Font = fonts(i)

                ''Measuretextはページに描画されている可能性があるので後始末が
                ''大変。Ver.6ではメソッドが追加されたので回避

                ''実際のサイズ計算
                Dim size As SizeF = p.MeasureText(Me.txtSyoName.Text)

                ' The loop stops at the first size that is too wide or too tall. For example, if
                ' 10.5 fits and 12 is too wide, the font was set to 10.5 at i=2 and the loop exits
                ' at i=3.
                If size.Width > Me.txtSyoName.Width Then
                    Exit For
                End If
                If size.Height > Me.txtSyoName.Height Then
                    Exit For
                End If

                ''チェック終了後に代入物を代入
                Me.txtSyoName.Font = fonts(i)
            Next

        End If
    End Sub

#End Region

End Class
