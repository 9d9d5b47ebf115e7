<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_BarCodePrt5
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblPrintStart1 = New System.Windows.Forms.Label
        Me.lblPrintStart2 = New System.Windows.Forms.Label
        Me.lblPrintStart3 = New System.Windows.Forms.Label
        Me.lblPrintStart4 = New System.Windows.Forms.Label
        Me.lblPrintStart5 = New System.Windows.Forms.Label
        Me.lblPrintStart10 = New System.Windows.Forms.Label
        Me.lblPrintStart9 = New System.Windows.Forms.Label
        Me.lblPrintStart8 = New System.Windows.Forms.Label
        Me.lblPrintStart7 = New System.Windows.Forms.Label
        Me.lblPrintStart6 = New System.Windows.Forms.Label
        Me.lblPrintStart15 = New System.Windows.Forms.Label
        Me.lblPrintStart14 = New System.Windows.Forms.Label
        Me.lblPrintStart13 = New System.Windows.Forms.Label
        Me.lblPrintStart12 = New System.Windows.Forms.Label
        Me.lblPrintStart11 = New System.Windows.Forms.Label
        Me.lblPrintStart20 = New System.Windows.Forms.Label
        Me.lblPrintStart19 = New System.Windows.Forms.Label
        Me.lblPrintStart18 = New System.Windows.Forms.Label
        Me.lblPrintStart17 = New System.Windows.Forms.Label
        Me.lblPrintStart16 = New System.Windows.Forms.Label
        Me.lblPrintStart25 = New System.Windows.Forms.Label
        Me.lblPrintStart24 = New System.Windows.Forms.Label
        Me.lblPrintStart23 = New System.Windows.Forms.Label
        Me.lblPrintStart22 = New System.Windows.Forms.Label
        Me.lblPrintStart21 = New System.Windows.Forms.Label
        Me.lblPrintStart30 = New System.Windows.Forms.Label
        Me.lblPrintStart29 = New System.Windows.Forms.Label
        Me.lblPrintStart28 = New System.Windows.Forms.Label
        Me.lblPrintStart27 = New System.Windows.Forms.Label
        Me.lblPrintStart26 = New System.Windows.Forms.Label
        Me.lblPrintStart35 = New System.Windows.Forms.Label
        Me.lblPrintStart34 = New System.Windows.Forms.Label
        Me.lblPrintStart33 = New System.Windows.Forms.Label
        Me.lblPrintStart32 = New System.Windows.Forms.Label
        Me.lblPrintStart31 = New System.Windows.Forms.Label
        Me.lblPrintStart40 = New System.Windows.Forms.Label
        Me.lblPrintStart39 = New System.Windows.Forms.Label
        Me.lblPrintStart38 = New System.Windows.Forms.Label
        Me.lblPrintStart37 = New System.Windows.Forms.Label
        Me.lblPrintStart36 = New System.Windows.Forms.Label
        Me.lblPrintStart45 = New System.Windows.Forms.Label
        Me.lblPrintStart44 = New System.Windows.Forms.Label
        Me.lblPrintStart43 = New System.Windows.Forms.Label
        Me.lblPrintStart42 = New System.Windows.Forms.Label
        Me.lblPrintStart41 = New System.Windows.Forms.Label
        Me.lblPrintStart50 = New System.Windows.Forms.Label
        Me.lblPrintStart49 = New System.Windows.Forms.Label
        Me.lblPrintStart48 = New System.Windows.Forms.Label
        Me.lblPrintStart47 = New System.Windows.Forms.Label
        Me.lblPrintStart46 = New System.Windows.Forms.Label
        Me.lblPrintStart55 = New System.Windows.Forms.Label
        Me.lblPrintStart54 = New System.Windows.Forms.Label
        Me.lblPrintStart53 = New System.Windows.Forms.Label
        Me.lblPrintStart52 = New System.Windows.Forms.Label
        Me.lblPrintStart51 = New System.Windows.Forms.Label
        Me.lblPrintStart60 = New System.Windows.Forms.Label
        Me.lblPrintStart59 = New System.Windows.Forms.Label
        Me.lblPrintStart58 = New System.Windows.Forms.Label
        Me.lblPrintStart57 = New System.Windows.Forms.Label
        Me.lblPrintStart56 = New System.Windows.Forms.Label
        Me.lblPrintStart65 = New System.Windows.Forms.Label
        Me.lblPrintStart64 = New System.Windows.Forms.Label
        Me.lblPrintStart63 = New System.Windows.Forms.Label
        Me.lblPrintStart62 = New System.Windows.Forms.Label
        Me.lblPrintStart61 = New System.Windows.Forms.Label
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btnPreview = New System.Windows.Forms.Button
        Me.chkMeisyo = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'lblPrintStart1
        '
        Me.lblPrintStart1.BackColor = System.Drawing.Color.White
        Me.lblPrintStart1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart1.Location = New System.Drawing.Point(12, 33)
        Me.lblPrintStart1.Name = "lblPrintStart1"
        Me.lblPrintStart1.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart1.TabIndex = 0
        Me.lblPrintStart1.Tag = "1"
        '
        'lblPrintStart2
        '
        Me.lblPrintStart2.BackColor = System.Drawing.Color.White
        Me.lblPrintStart2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart2.Location = New System.Drawing.Point(86, 33)
        Me.lblPrintStart2.Name = "lblPrintStart2"
        Me.lblPrintStart2.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart2.TabIndex = 2
        Me.lblPrintStart2.Tag = "2"
        '
        'lblPrintStart3
        '
        Me.lblPrintStart3.BackColor = System.Drawing.Color.White
        Me.lblPrintStart3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart3.Location = New System.Drawing.Point(160, 33)
        Me.lblPrintStart3.Name = "lblPrintStart3"
        Me.lblPrintStart3.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart3.TabIndex = 3
        Me.lblPrintStart3.Tag = "3"
        '
        'lblPrintStart4
        '
        Me.lblPrintStart4.BackColor = System.Drawing.Color.White
        Me.lblPrintStart4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart4.Location = New System.Drawing.Point(234, 33)
        Me.lblPrintStart4.Name = "lblPrintStart4"
        Me.lblPrintStart4.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart4.TabIndex = 4
        Me.lblPrintStart4.Tag = "4"
        '
        'lblPrintStart5
        '
        Me.lblPrintStart5.BackColor = System.Drawing.Color.White
        Me.lblPrintStart5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart5.Location = New System.Drawing.Point(308, 33)
        Me.lblPrintStart5.Name = "lblPrintStart5"
        Me.lblPrintStart5.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart5.TabIndex = 4
        Me.lblPrintStart5.Tag = "5"
        '
        'lblPrintStart10
        '
        Me.lblPrintStart10.BackColor = System.Drawing.Color.White
        Me.lblPrintStart10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart10.Location = New System.Drawing.Point(308, 69)
        Me.lblPrintStart10.Name = "lblPrintStart10"
        Me.lblPrintStart10.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart10.TabIndex = 9
        Me.lblPrintStart10.Tag = "10"
        '
        'lblPrintStart9
        '
        Me.lblPrintStart9.BackColor = System.Drawing.Color.White
        Me.lblPrintStart9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart9.Location = New System.Drawing.Point(234, 69)
        Me.lblPrintStart9.Name = "lblPrintStart9"
        Me.lblPrintStart9.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart9.TabIndex = 8
        Me.lblPrintStart9.Tag = "9"
        '
        'lblPrintStart8
        '
        Me.lblPrintStart8.BackColor = System.Drawing.Color.White
        Me.lblPrintStart8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart8.Location = New System.Drawing.Point(160, 69)
        Me.lblPrintStart8.Name = "lblPrintStart8"
        Me.lblPrintStart8.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart8.TabIndex = 7
        Me.lblPrintStart8.Tag = "8"
        '
        'lblPrintStart7
        '
        Me.lblPrintStart7.BackColor = System.Drawing.Color.White
        Me.lblPrintStart7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart7.Location = New System.Drawing.Point(86, 69)
        Me.lblPrintStart7.Name = "lblPrintStart7"
        Me.lblPrintStart7.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart7.TabIndex = 6
        Me.lblPrintStart7.Tag = "7"
        '
        'lblPrintStart6
        '
        Me.lblPrintStart6.BackColor = System.Drawing.Color.White
        Me.lblPrintStart6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart6.Location = New System.Drawing.Point(12, 69)
        Me.lblPrintStart6.Name = "lblPrintStart6"
        Me.lblPrintStart6.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart6.TabIndex = 5
        Me.lblPrintStart6.Tag = "6"
        '
        'lblPrintStart15
        '
        Me.lblPrintStart15.BackColor = System.Drawing.Color.White
        Me.lblPrintStart15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart15.Location = New System.Drawing.Point(308, 105)
        Me.lblPrintStart15.Name = "lblPrintStart15"
        Me.lblPrintStart15.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart15.TabIndex = 14
        Me.lblPrintStart15.Tag = "15"
        '
        'lblPrintStart14
        '
        Me.lblPrintStart14.BackColor = System.Drawing.Color.White
        Me.lblPrintStart14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart14.Location = New System.Drawing.Point(234, 105)
        Me.lblPrintStart14.Name = "lblPrintStart14"
        Me.lblPrintStart14.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart14.TabIndex = 13
        Me.lblPrintStart14.Tag = "14"
        '
        'lblPrintStart13
        '
        Me.lblPrintStart13.BackColor = System.Drawing.Color.White
        Me.lblPrintStart13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart13.Location = New System.Drawing.Point(160, 105)
        Me.lblPrintStart13.Name = "lblPrintStart13"
        Me.lblPrintStart13.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart13.TabIndex = 12
        Me.lblPrintStart13.Tag = "13"
        '
        'lblPrintStart12
        '
        Me.lblPrintStart12.BackColor = System.Drawing.Color.White
        Me.lblPrintStart12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart12.Location = New System.Drawing.Point(86, 105)
        Me.lblPrintStart12.Name = "lblPrintStart12"
        Me.lblPrintStart12.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart12.TabIndex = 11
        Me.lblPrintStart12.Tag = "12"
        '
        'lblPrintStart11
        '
        Me.lblPrintStart11.BackColor = System.Drawing.Color.White
        Me.lblPrintStart11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart11.Location = New System.Drawing.Point(12, 105)
        Me.lblPrintStart11.Name = "lblPrintStart11"
        Me.lblPrintStart11.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart11.TabIndex = 10
        Me.lblPrintStart11.Tag = "11"
        '
        'lblPrintStart20
        '
        Me.lblPrintStart20.BackColor = System.Drawing.Color.White
        Me.lblPrintStart20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart20.Location = New System.Drawing.Point(308, 141)
        Me.lblPrintStart20.Name = "lblPrintStart20"
        Me.lblPrintStart20.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart20.TabIndex = 19
        Me.lblPrintStart20.Tag = "20"
        '
        'lblPrintStart19
        '
        Me.lblPrintStart19.BackColor = System.Drawing.Color.White
        Me.lblPrintStart19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart19.Location = New System.Drawing.Point(234, 141)
        Me.lblPrintStart19.Name = "lblPrintStart19"
        Me.lblPrintStart19.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart19.TabIndex = 18
        Me.lblPrintStart19.Tag = "19"
        '
        'lblPrintStart18
        '
        Me.lblPrintStart18.BackColor = System.Drawing.Color.White
        Me.lblPrintStart18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart18.Location = New System.Drawing.Point(160, 141)
        Me.lblPrintStart18.Name = "lblPrintStart18"
        Me.lblPrintStart18.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart18.TabIndex = 17
        Me.lblPrintStart18.Tag = "18"
        '
        'lblPrintStart17
        '
        Me.lblPrintStart17.BackColor = System.Drawing.Color.White
        Me.lblPrintStart17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart17.Location = New System.Drawing.Point(86, 141)
        Me.lblPrintStart17.Name = "lblPrintStart17"
        Me.lblPrintStart17.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart17.TabIndex = 16
        Me.lblPrintStart17.Tag = "17"
        '
        'lblPrintStart16
        '
        Me.lblPrintStart16.BackColor = System.Drawing.Color.White
        Me.lblPrintStart16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart16.Location = New System.Drawing.Point(12, 141)
        Me.lblPrintStart16.Name = "lblPrintStart16"
        Me.lblPrintStart16.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart16.TabIndex = 15
        Me.lblPrintStart16.Tag = "16"
        '
        'lblPrintStart25
        '
        Me.lblPrintStart25.BackColor = System.Drawing.Color.White
        Me.lblPrintStart25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart25.Location = New System.Drawing.Point(308, 177)
        Me.lblPrintStart25.Name = "lblPrintStart25"
        Me.lblPrintStart25.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart25.TabIndex = 24
        Me.lblPrintStart25.Tag = "25"
        '
        'lblPrintStart24
        '
        Me.lblPrintStart24.BackColor = System.Drawing.Color.White
        Me.lblPrintStart24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart24.Location = New System.Drawing.Point(234, 177)
        Me.lblPrintStart24.Name = "lblPrintStart24"
        Me.lblPrintStart24.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart24.TabIndex = 23
        Me.lblPrintStart24.Tag = "24"
        '
        'lblPrintStart23
        '
        Me.lblPrintStart23.BackColor = System.Drawing.Color.White
        Me.lblPrintStart23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart23.Location = New System.Drawing.Point(160, 177)
        Me.lblPrintStart23.Name = "lblPrintStart23"
        Me.lblPrintStart23.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart23.TabIndex = 22
        Me.lblPrintStart23.Tag = "23"
        '
        'lblPrintStart22
        '
        Me.lblPrintStart22.BackColor = System.Drawing.Color.White
        Me.lblPrintStart22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart22.Location = New System.Drawing.Point(86, 177)
        Me.lblPrintStart22.Name = "lblPrintStart22"
        Me.lblPrintStart22.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart22.TabIndex = 21
        Me.lblPrintStart22.Tag = "22"
        '
        'lblPrintStart21
        '
        Me.lblPrintStart21.BackColor = System.Drawing.Color.White
        Me.lblPrintStart21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart21.Location = New System.Drawing.Point(12, 177)
        Me.lblPrintStart21.Name = "lblPrintStart21"
        Me.lblPrintStart21.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart21.TabIndex = 20
        Me.lblPrintStart21.Tag = "21"
        '
        'lblPrintStart30
        '
        Me.lblPrintStart30.BackColor = System.Drawing.Color.White
        Me.lblPrintStart30.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart30.Location = New System.Drawing.Point(308, 213)
        Me.lblPrintStart30.Name = "lblPrintStart30"
        Me.lblPrintStart30.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart30.TabIndex = 29
        Me.lblPrintStart30.Tag = "30"
        '
        'lblPrintStart29
        '
        Me.lblPrintStart29.BackColor = System.Drawing.Color.White
        Me.lblPrintStart29.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart29.Location = New System.Drawing.Point(234, 213)
        Me.lblPrintStart29.Name = "lblPrintStart29"
        Me.lblPrintStart29.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart29.TabIndex = 28
        Me.lblPrintStart29.Tag = "29"
        '
        'lblPrintStart28
        '
        Me.lblPrintStart28.BackColor = System.Drawing.Color.White
        Me.lblPrintStart28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart28.Location = New System.Drawing.Point(160, 213)
        Me.lblPrintStart28.Name = "lblPrintStart28"
        Me.lblPrintStart28.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart28.TabIndex = 27
        Me.lblPrintStart28.Tag = "28"
        '
        'lblPrintStart27
        '
        Me.lblPrintStart27.BackColor = System.Drawing.Color.White
        Me.lblPrintStart27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart27.Location = New System.Drawing.Point(86, 213)
        Me.lblPrintStart27.Name = "lblPrintStart27"
        Me.lblPrintStart27.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart27.TabIndex = 26
        Me.lblPrintStart27.Tag = "27"
        '
        'lblPrintStart26
        '
        Me.lblPrintStart26.BackColor = System.Drawing.Color.White
        Me.lblPrintStart26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart26.Location = New System.Drawing.Point(12, 213)
        Me.lblPrintStart26.Name = "lblPrintStart26"
        Me.lblPrintStart26.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart26.TabIndex = 25
        Me.lblPrintStart26.Tag = "26"
        '
        'lblPrintStart35
        '
        Me.lblPrintStart35.BackColor = System.Drawing.Color.White
        Me.lblPrintStart35.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart35.Location = New System.Drawing.Point(308, 249)
        Me.lblPrintStart35.Name = "lblPrintStart35"
        Me.lblPrintStart35.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart35.TabIndex = 34
        Me.lblPrintStart35.Tag = "35"
        '
        'lblPrintStart34
        '
        Me.lblPrintStart34.BackColor = System.Drawing.Color.White
        Me.lblPrintStart34.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart34.Location = New System.Drawing.Point(234, 249)
        Me.lblPrintStart34.Name = "lblPrintStart34"
        Me.lblPrintStart34.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart34.TabIndex = 33
        Me.lblPrintStart34.Tag = "34"
        '
        'lblPrintStart33
        '
        Me.lblPrintStart33.BackColor = System.Drawing.Color.White
        Me.lblPrintStart33.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart33.Location = New System.Drawing.Point(160, 249)
        Me.lblPrintStart33.Name = "lblPrintStart33"
        Me.lblPrintStart33.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart33.TabIndex = 32
        Me.lblPrintStart33.Tag = "33"
        '
        'lblPrintStart32
        '
        Me.lblPrintStart32.BackColor = System.Drawing.Color.White
        Me.lblPrintStart32.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart32.Location = New System.Drawing.Point(86, 249)
        Me.lblPrintStart32.Name = "lblPrintStart32"
        Me.lblPrintStart32.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart32.TabIndex = 31
        Me.lblPrintStart32.Tag = "32"
        '
        'lblPrintStart31
        '
        Me.lblPrintStart31.BackColor = System.Drawing.Color.White
        Me.lblPrintStart31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart31.Location = New System.Drawing.Point(12, 249)
        Me.lblPrintStart31.Name = "lblPrintStart31"
        Me.lblPrintStart31.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart31.TabIndex = 30
        Me.lblPrintStart31.Tag = "31"
        '
        'lblPrintStart40
        '
        Me.lblPrintStart40.BackColor = System.Drawing.Color.White
        Me.lblPrintStart40.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart40.Location = New System.Drawing.Point(308, 285)
        Me.lblPrintStart40.Name = "lblPrintStart40"
        Me.lblPrintStart40.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart40.TabIndex = 39
        Me.lblPrintStart40.Tag = "40"
        '
        'lblPrintStart39
        '
        Me.lblPrintStart39.BackColor = System.Drawing.Color.White
        Me.lblPrintStart39.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart39.Location = New System.Drawing.Point(234, 285)
        Me.lblPrintStart39.Name = "lblPrintStart39"
        Me.lblPrintStart39.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart39.TabIndex = 38
        Me.lblPrintStart39.Tag = "39"
        '
        'lblPrintStart38
        '
        Me.lblPrintStart38.BackColor = System.Drawing.Color.White
        Me.lblPrintStart38.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart38.Location = New System.Drawing.Point(160, 285)
        Me.lblPrintStart38.Name = "lblPrintStart38"
        Me.lblPrintStart38.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart38.TabIndex = 37
        Me.lblPrintStart38.Tag = "38"
        '
        'lblPrintStart37
        '
        Me.lblPrintStart37.BackColor = System.Drawing.Color.White
        Me.lblPrintStart37.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart37.Location = New System.Drawing.Point(86, 285)
        Me.lblPrintStart37.Name = "lblPrintStart37"
        Me.lblPrintStart37.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart37.TabIndex = 36
        Me.lblPrintStart37.Tag = "37"
        '
        'lblPrintStart36
        '
        Me.lblPrintStart36.BackColor = System.Drawing.Color.White
        Me.lblPrintStart36.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart36.Location = New System.Drawing.Point(12, 285)
        Me.lblPrintStart36.Name = "lblPrintStart36"
        Me.lblPrintStart36.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart36.TabIndex = 35
        Me.lblPrintStart36.Tag = "36"
        '
        'lblPrintStart45
        '
        Me.lblPrintStart45.BackColor = System.Drawing.Color.White
        Me.lblPrintStart45.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart45.Location = New System.Drawing.Point(308, 321)
        Me.lblPrintStart45.Name = "lblPrintStart45"
        Me.lblPrintStart45.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart45.TabIndex = 44
        Me.lblPrintStart45.Tag = "45"
        '
        'lblPrintStart44
        '
        Me.lblPrintStart44.BackColor = System.Drawing.Color.White
        Me.lblPrintStart44.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart44.Location = New System.Drawing.Point(234, 321)
        Me.lblPrintStart44.Name = "lblPrintStart44"
        Me.lblPrintStart44.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart44.TabIndex = 43
        Me.lblPrintStart44.Tag = "44"
        '
        'lblPrintStart43
        '
        Me.lblPrintStart43.BackColor = System.Drawing.Color.White
        Me.lblPrintStart43.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart43.Location = New System.Drawing.Point(160, 321)
        Me.lblPrintStart43.Name = "lblPrintStart43"
        Me.lblPrintStart43.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart43.TabIndex = 42
        Me.lblPrintStart43.Tag = "43"
        '
        'lblPrintStart42
        '
        Me.lblPrintStart42.BackColor = System.Drawing.Color.White
        Me.lblPrintStart42.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart42.Location = New System.Drawing.Point(86, 321)
        Me.lblPrintStart42.Name = "lblPrintStart42"
        Me.lblPrintStart42.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart42.TabIndex = 41
        Me.lblPrintStart42.Tag = "42"
        '
        'lblPrintStart41
        '
        Me.lblPrintStart41.BackColor = System.Drawing.Color.White
        Me.lblPrintStart41.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart41.Location = New System.Drawing.Point(12, 321)
        Me.lblPrintStart41.Name = "lblPrintStart41"
        Me.lblPrintStart41.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart41.TabIndex = 40
        Me.lblPrintStart41.Tag = "41"
        '
        'lblPrintStart50
        '
        Me.lblPrintStart50.BackColor = System.Drawing.Color.White
        Me.lblPrintStart50.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart50.Location = New System.Drawing.Point(308, 357)
        Me.lblPrintStart50.Name = "lblPrintStart50"
        Me.lblPrintStart50.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart50.TabIndex = 49
        Me.lblPrintStart50.Tag = "50"
        '
        'lblPrintStart49
        '
        Me.lblPrintStart49.BackColor = System.Drawing.Color.White
        Me.lblPrintStart49.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart49.Location = New System.Drawing.Point(234, 357)
        Me.lblPrintStart49.Name = "lblPrintStart49"
        Me.lblPrintStart49.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart49.TabIndex = 48
        Me.lblPrintStart49.Tag = "49"
        '
        'lblPrintStart48
        '
        Me.lblPrintStart48.BackColor = System.Drawing.Color.White
        Me.lblPrintStart48.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart48.Location = New System.Drawing.Point(160, 357)
        Me.lblPrintStart48.Name = "lblPrintStart48"
        Me.lblPrintStart48.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart48.TabIndex = 47
        Me.lblPrintStart48.Tag = "48"
        '
        'lblPrintStart47
        '
        Me.lblPrintStart47.BackColor = System.Drawing.Color.White
        Me.lblPrintStart47.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart47.Location = New System.Drawing.Point(86, 357)
        Me.lblPrintStart47.Name = "lblPrintStart47"
        Me.lblPrintStart47.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart47.TabIndex = 46
        Me.lblPrintStart47.Tag = "47"
        '
        'lblPrintStart46
        '
        Me.lblPrintStart46.BackColor = System.Drawing.Color.White
        Me.lblPrintStart46.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart46.Location = New System.Drawing.Point(12, 357)
        Me.lblPrintStart46.Name = "lblPrintStart46"
        Me.lblPrintStart46.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart46.TabIndex = 45
        Me.lblPrintStart46.Tag = "46"
        '
        'lblPrintStart55
        '
        Me.lblPrintStart55.BackColor = System.Drawing.Color.White
        Me.lblPrintStart55.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart55.Location = New System.Drawing.Point(308, 393)
        Me.lblPrintStart55.Name = "lblPrintStart55"
        Me.lblPrintStart55.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart55.TabIndex = 54
        Me.lblPrintStart55.Tag = "55"
        '
        'lblPrintStart54
        '
        Me.lblPrintStart54.BackColor = System.Drawing.Color.White
        Me.lblPrintStart54.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart54.Location = New System.Drawing.Point(234, 393)
        Me.lblPrintStart54.Name = "lblPrintStart54"
        Me.lblPrintStart54.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart54.TabIndex = 53
        Me.lblPrintStart54.Tag = "54"
        '
        'lblPrintStart53
        '
        Me.lblPrintStart53.BackColor = System.Drawing.Color.White
        Me.lblPrintStart53.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart53.Location = New System.Drawing.Point(160, 393)
        Me.lblPrintStart53.Name = "lblPrintStart53"
        Me.lblPrintStart53.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart53.TabIndex = 52
        Me.lblPrintStart53.Tag = "53"
        '
        'lblPrintStart52
        '
        Me.lblPrintStart52.BackColor = System.Drawing.Color.White
        Me.lblPrintStart52.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart52.Location = New System.Drawing.Point(86, 393)
        Me.lblPrintStart52.Name = "lblPrintStart52"
        Me.lblPrintStart52.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart52.TabIndex = 51
        Me.lblPrintStart52.Tag = "52"
        '
        'lblPrintStart51
        '
        Me.lblPrintStart51.BackColor = System.Drawing.Color.White
        Me.lblPrintStart51.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart51.Location = New System.Drawing.Point(12, 393)
        Me.lblPrintStart51.Name = "lblPrintStart51"
        Me.lblPrintStart51.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart51.TabIndex = 50
        Me.lblPrintStart51.Tag = "51"
        '
        'lblPrintStart60
        '
        Me.lblPrintStart60.BackColor = System.Drawing.Color.White
        Me.lblPrintStart60.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart60.Location = New System.Drawing.Point(308, 429)
        Me.lblPrintStart60.Name = "lblPrintStart60"
        Me.lblPrintStart60.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart60.TabIndex = 59
        Me.lblPrintStart60.Tag = "60"
        '
        'lblPrintStart59
        '
        Me.lblPrintStart59.BackColor = System.Drawing.Color.White
        Me.lblPrintStart59.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart59.Location = New System.Drawing.Point(234, 429)
        Me.lblPrintStart59.Name = "lblPrintStart59"
        Me.lblPrintStart59.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart59.TabIndex = 58
        Me.lblPrintStart59.Tag = "59"
        '
        'lblPrintStart58
        '
        Me.lblPrintStart58.BackColor = System.Drawing.Color.White
        Me.lblPrintStart58.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart58.Location = New System.Drawing.Point(160, 429)
        Me.lblPrintStart58.Name = "lblPrintStart58"
        Me.lblPrintStart58.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart58.TabIndex = 57
        Me.lblPrintStart58.Tag = "58"
        '
        'lblPrintStart57
        '
        Me.lblPrintStart57.BackColor = System.Drawing.Color.White
        Me.lblPrintStart57.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart57.Location = New System.Drawing.Point(86, 429)
        Me.lblPrintStart57.Name = "lblPrintStart57"
        Me.lblPrintStart57.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart57.TabIndex = 56
        Me.lblPrintStart57.Tag = "57"
        '
        'lblPrintStart56
        '
        Me.lblPrintStart56.BackColor = System.Drawing.Color.White
        Me.lblPrintStart56.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart56.Location = New System.Drawing.Point(12, 429)
        Me.lblPrintStart56.Name = "lblPrintStart56"
        Me.lblPrintStart56.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart56.TabIndex = 55
        Me.lblPrintStart56.Tag = "56"
        '
        'lblPrintStart65
        '
        Me.lblPrintStart65.BackColor = System.Drawing.Color.White
        Me.lblPrintStart65.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart65.Location = New System.Drawing.Point(308, 465)
        Me.lblPrintStart65.Name = "lblPrintStart65"
        Me.lblPrintStart65.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart65.TabIndex = 64
        Me.lblPrintStart65.Tag = "65"
        '
        'lblPrintStart64
        '
        Me.lblPrintStart64.BackColor = System.Drawing.Color.White
        Me.lblPrintStart64.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart64.Location = New System.Drawing.Point(234, 465)
        Me.lblPrintStart64.Name = "lblPrintStart64"
        Me.lblPrintStart64.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart64.TabIndex = 63
        Me.lblPrintStart64.Tag = "64"
        '
        'lblPrintStart63
        '
        Me.lblPrintStart63.BackColor = System.Drawing.Color.White
        Me.lblPrintStart63.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart63.Location = New System.Drawing.Point(160, 465)
        Me.lblPrintStart63.Name = "lblPrintStart63"
        Me.lblPrintStart63.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart63.TabIndex = 62
        Me.lblPrintStart63.Tag = "63"
        '
        'lblPrintStart62
        '
        Me.lblPrintStart62.BackColor = System.Drawing.Color.White
        Me.lblPrintStart62.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart62.Location = New System.Drawing.Point(86, 465)
        Me.lblPrintStart62.Name = "lblPrintStart62"
        Me.lblPrintStart62.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart62.TabIndex = 61
        Me.lblPrintStart62.Tag = "62"
        '
        'lblPrintStart61
        '
        Me.lblPrintStart61.BackColor = System.Drawing.Color.White
        Me.lblPrintStart61.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrintStart61.Location = New System.Drawing.Point(12, 465)
        Me.lblPrintStart61.Name = "lblPrintStart61"
        Me.lblPrintStart61.Size = New System.Drawing.Size(63, 24)
        Me.lblPrintStart61.TabIndex = 60
        Me.lblPrintStart61.Tag = "61"
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(12, 500)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(84, 31)
        Me.btnPrint.TabIndex = 65
        Me.btnPrint.Text = "印刷(&P)"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(287, 500)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(84, 31)
        Me.btnClose.TabIndex = 66
        Me.btnClose.Text = "閉じる(ESC)"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 500
        '
        'btnPreview
        '
        Me.btnPreview.Location = New System.Drawing.Point(102, 500)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(84, 31)
        Me.btnPreview.TabIndex = 67
        Me.btnPreview.Text = "プレビュー(&V)"
        Me.btnPreview.UseVisualStyleBackColor = True
        '
        'chkMeisyo
        '
        Me.chkMeisyo.AutoSize = True
        Me.chkMeisyo.Checked = True
        Me.chkMeisyo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMeisyo.Enabled = False
        Me.chkMeisyo.Location = New System.Drawing.Point(12, 12)
        Me.chkMeisyo.Name = "chkMeisyo"
        Me.chkMeisyo.Size = New System.Drawing.Size(72, 16)
        Me.chkMeisyo.TabIndex = 68
        Me.chkMeisyo.Text = "名称印字"
        Me.chkMeisyo.UseVisualStyleBackColor = True
        '
        'F_BarCodePrt5
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(383, 543)
        Me.Controls.Add(Me.chkMeisyo)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.lblPrintStart65)
        Me.Controls.Add(Me.lblPrintStart64)
        Me.Controls.Add(Me.lblPrintStart63)
        Me.Controls.Add(Me.lblPrintStart62)
        Me.Controls.Add(Me.lblPrintStart61)
        Me.Controls.Add(Me.lblPrintStart60)
        Me.Controls.Add(Me.lblPrintStart59)
        Me.Controls.Add(Me.lblPrintStart58)
        Me.Controls.Add(Me.lblPrintStart57)
        Me.Controls.Add(Me.lblPrintStart56)
        Me.Controls.Add(Me.lblPrintStart55)
        Me.Controls.Add(Me.lblPrintStart54)
        Me.Controls.Add(Me.lblPrintStart53)
        Me.Controls.Add(Me.lblPrintStart52)
        Me.Controls.Add(Me.lblPrintStart51)
        Me.Controls.Add(Me.lblPrintStart50)
        Me.Controls.Add(Me.lblPrintStart49)
        Me.Controls.Add(Me.lblPrintStart48)
        Me.Controls.Add(Me.lblPrintStart47)
        Me.Controls.Add(Me.lblPrintStart46)
        Me.Controls.Add(Me.lblPrintStart45)
        Me.Controls.Add(Me.lblPrintStart44)
        Me.Controls.Add(Me.lblPrintStart43)
        Me.Controls.Add(Me.lblPrintStart42)
        Me.Controls.Add(Me.lblPrintStart41)
        Me.Controls.Add(Me.lblPrintStart40)
        Me.Controls.Add(Me.lblPrintStart39)
        Me.Controls.Add(Me.lblPrintStart38)
        Me.Controls.Add(Me.lblPrintStart37)
        Me.Controls.Add(Me.lblPrintStart36)
        Me.Controls.Add(Me.lblPrintStart35)
        Me.Controls.Add(Me.lblPrintStart34)
        Me.Controls.Add(Me.lblPrintStart33)
        Me.Controls.Add(Me.lblPrintStart32)
        Me.Controls.Add(Me.lblPrintStart31)
        Me.Controls.Add(Me.lblPrintStart30)
        Me.Controls.Add(Me.lblPrintStart29)
        Me.Controls.Add(Me.lblPrintStart28)
        Me.Controls.Add(Me.lblPrintStart27)
        Me.Controls.Add(Me.lblPrintStart26)
        Me.Controls.Add(Me.lblPrintStart25)
        Me.Controls.Add(Me.lblPrintStart24)
        Me.Controls.Add(Me.lblPrintStart23)
        Me.Controls.Add(Me.lblPrintStart22)
        Me.Controls.Add(Me.lblPrintStart21)
        Me.Controls.Add(Me.lblPrintStart20)
        Me.Controls.Add(Me.lblPrintStart19)
        Me.Controls.Add(Me.lblPrintStart18)
        Me.Controls.Add(Me.lblPrintStart17)
        Me.Controls.Add(Me.lblPrintStart16)
        Me.Controls.Add(Me.lblPrintStart15)
        Me.Controls.Add(Me.lblPrintStart14)
        Me.Controls.Add(Me.lblPrintStart13)
        Me.Controls.Add(Me.lblPrintStart12)
        Me.Controls.Add(Me.lblPrintStart11)
        Me.Controls.Add(Me.lblPrintStart10)
        Me.Controls.Add(Me.lblPrintStart9)
        Me.Controls.Add(Me.lblPrintStart8)
        Me.Controls.Add(Me.lblPrintStart7)
        Me.Controls.Add(Me.lblPrintStart6)
        Me.Controls.Add(Me.lblPrintStart5)
        Me.Controls.Add(Me.lblPrintStart4)
        Me.Controls.Add(Me.lblPrintStart3)
        Me.Controls.Add(Me.lblPrintStart2)
        Me.Controls.Add(Me.lblPrintStart1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "F_BarCodePrt5"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "印字位置指定"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblPrintStart1 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart2 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart3 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart4 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart5 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart10 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart9 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart8 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart7 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart6 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart15 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart14 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart13 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart12 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart11 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart20 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart19 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart18 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart17 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart16 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart25 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart24 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart23 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart22 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart21 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart30 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart29 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart28 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart27 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart26 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart35 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart34 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart33 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart32 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart31 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart40 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart39 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart38 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart37 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart36 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart45 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart44 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart43 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart42 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart41 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart50 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart49 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart48 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart47 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart46 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart55 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart54 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart53 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart52 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart51 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart60 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart59 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart58 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart57 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart56 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart65 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart64 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart63 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart62 As System.Windows.Forms.Label
    Friend WithEvents lblPrintStart61 As System.Windows.Forms.Label
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents chkMeisyo As System.Windows.Forms.CheckBox
End Class
