''' <summary>
''' Shows a caller-supplied DataTable of detail rows in a read-only grid and prints barcode labels
''' for the rows the user ticks. GetInstance hands out one shared form, and the Disposed handler
''' clears it so the next call builds a new one. The caller must set Dt before the form loads,
''' because Load binds and styles the grid only when Dt is set. The barcode button collects ticked
''' rows of certain kinds, adds price, model and JAN data looked up in MST_SYOHIN, and passes the
''' result to frmBarCodePrt.
''' </summary>
Public Class FrmDaijinShiireMei
    ''' <summary>
    ''' The connection string is read once, when the form is built, and is used by every product
    ''' lookup in BcPrint.
    ''' </summary>
    Dim dbPath As String = Common.SettingsMain.Setting.strConnectLink

    Private Shared instance As FrmDaijinShiireMei = Nothing
    Public Shared Function GetInstance() As FrmDaijinShiireMei

        If instance Is Nothing Then
            instance = New FrmDaijinShiireMei()
        End If
        Return instance
    End Function

    Private Sub Form_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        ' Without this reset, GetInstance would keep returning the disposed form after it is
        ' closed.
        instance = Nothing
    End Sub


#Region "プロパティ"
    Private gDt As DataTable
    Public Property Dt() As DataTable
        Get
            Return gDt
        End Get
        Set(ByVal value As DataTable)
            gDt = value
        End Set
    End Property


#End Region


    Public Sub New()
        InitializeComponent()

    End Sub

    Private Sub FrmDaijinShiireMei_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        ' When Dt was never set, the grid stays unbound and no column layout is applied.
        If Not gDt Is Nothing Then
            ' Columns are set up by position, so Dt needs at least ten columns in this order.
            ' Column 10, the tick column read by BcPrint, is left editable so the user can check
            ' rows.
            gridMeisai.AutoGenerateColumns = True
            gridMeisai.DataSource = gDt
            gridMeisai.Columns(0).Width = 30
            gridMeisai.Columns(1).Width = 30
            gridMeisai.Columns(2).Width = 80
            gridMeisai.Columns(3).Width = 260
            gridMeisai.Columns(4).Width = 140
            gridMeisai.Columns(5).Width = 50
            gridMeisai.Columns(6).Width = 50
            gridMeisai.Columns(7).Width = 80
            gridMeisai.Columns(8).Width = 80

            gridMeisai.Columns(9).Width = 150

            gridMeisai.Columns(0).ReadOnly = True
            gridMeisai.Columns(1).ReadOnly = True
            gridMeisai.Columns(2).ReadOnly = True
            gridMeisai.Columns(3).ReadOnly = True
            gridMeisai.Columns(4).ReadOnly = True
            gridMeisai.Columns(5).ReadOnly = True
            gridMeisai.Columns(6).ReadOnly = True
            gridMeisai.Columns(7).ReadOnly = True
            gridMeisai.Columns(8).ReadOnly = True
            gridMeisai.Columns(9).ReadOnly = True

            gridMeisai.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            gridMeisai.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            gridMeisai.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            gridMeisai.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            gridMeisai.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' The "c" format shows the two price columns as currency in the current culture.
            gridMeisai.Columns(7).DefaultCellStyle.Format = "c"
            gridMeisai.Columns(8).DefaultCellStyle.Format = "c"

        End If

    End Sub

    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub

    '---------------------------------------------------------------------------
    'バーコード発行
    '---------------------------------------------------------------------------


    Private Sub BtnBc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBc.Click
        BcPrint()
    End Sub

    '----------------------------------------------------------------------
    'バーコード印刷
    '----------------------------------------------------------------------
    Private Sub BcPrint()
        Dim i As Integer        '行
        Dim ii As Integer
        Dim syoCd As String
        Dim baika As Decimal
        Dim hinban As String
        Dim Jan As String
        Dim tanka As Decimal
        Dim meisaiDt As DataTable
        Dim rows As DataRow()
        Dim suryo As Integer            '数量
        Dim syoName As String           '商品名
        Dim prtdt As New DataTable      '印刷データ格納用

        tanka = 0
        baika = 0
        hinban = String.Empty
        Jan = String.Empty

        Try
            prtdt.Columns.Add("商品コード", GetType(String))
            prtdt.Columns.Add("商品名", GetType(String))
            prtdt.Columns.Add("標準単価", GetType(Decimal))
            prtdt.Columns.Add("売価", GetType(Decimal))
            prtdt.Columns.Add("型番", GetType(String))
            prtdt.Columns.Add("JAN", GetType(String))
            prtdt.Columns.Add("枚数", GetType(Integer))

            meisaiDt = gridMeisai.DataSource
            ' Only rows whose product code is not empty are candidates for printing.
            rows = meisaiDt.Select("商品コード<>''")

            If rows.Length > 0 Then
                For ii = 0 To rows.Length - 1

                    ' Each matching DataRow is mapped to its grid row, and values are then read
                    ' from the grid cells rather than from the DataRow.
                    i = gridMeisai.RowIndexOf(rows(ii))

                    '行が選択されているか？
                    If CBool(gridMeisai.Item(10, i).Value) Then
                        '種別がチェックされているか？
                        Select Case CInt(gridMeisai.Item(1, i).Value)
                            ' The kinds 1, 2, 7 and 17 have empty bodies and go on to be printed.
                            ' Any other kind, for example 3, skips the row through Continue For.
                            Case 1
                            Case 2
                            Case 7
                            Case 17
                            Case Else
                                Continue For
                        End Select

                        syoCd = CStr(gridMeisai.Item(2, i).Value)
                        syoName = CStr(gridMeisai.Item(3, i).Value)
                        suryo = CInt(gridMeisai.Item(5, i).Value)
                        ' Quotes in the code are doubled, so a code A'B gives the literal 'A''B'
                        ' in the query.
                        Dim sSql As String = "SELECT * FROM MST_SYOHIN WHERE 商品コード='" & Replace(syoCd, "'", "''") & "'"

                        'データ取得できなかった時
                        Using cnSyohin As New JetDbAccess(dbPath)
                            ' Only the first record read is used. When none is found, the values
                            ' are reset so a row does not keep the previous row's prices.
                            If cnSyohin.QueryAndRead(sSql) Then
                                tanka = cnSyohin.GetDecimal("標準単価")
                                baika = cnSyohin.GetDecimal("売価1")
                                hinban = cnSyohin.GetValue("名称2")
                                Jan = cnSyohin.GetValue("名称3")
                            Else
                                tanka = 0
                                baika = 0
                                hinban = String.Empty
                                Jan = String.Empty
                            End If
                        End Using
                        ' The values must follow the column order added to prtdt above.
                        prtdt.Rows.Add(syoCd, _
                                       syoName, _
                                       tanka, _
                                       baika, _
                                       hinban, _
                                       Jan, _
                                       suryo)
                    End If
                Next

                ' If rows have codes but none is ticked or of a printable kind, nothing is shown.
                ' The message below appears only when no row has a product code.
                If prtdt.Rows.Count > 0 Then
                    Dim frmPrt As New frmBarCodePrt
                    frmPrt.prtdata = prtdt
                    frmPrt.ShowDialog()
                    ' ShowDialog does not dispose the form, so it is disposed here once the dialog
                    ' returns.
                    frmPrt.Dispose()

                End If
            Else
                MsgBox("バーコード印刷できるデータがありません", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            ' Any failure, such as a cell that cannot be converted, ends the whole loop and
            ' nothing is printed.
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        Finally
            ' The print table is disposed on every path, including after an error.
            prtdt.Dispose()
        End Try
    End Sub

End Class
