' A single shared instance of this form shows order-detail rows from the DataTable set through Dt,
' in a read-only grid. The barcode button collects the flagged rows whose kind is 1, 2, 7 or 17.
' It fills each one with price, model and JAN data from the product master table, then passes the
' collected table to the barcode print form. Dt must be assigned before the form loads, or the
' grid stays empty.
Imports System.Data.OleDb
Imports Common

Public Class FrmDaijinHatcyuuMei

    Private Shared instance As FrmDaijinHatcyuuMei = Nothing
    ''' <summary>
    ''' Returns the shared form, creating it on first use or after the previous one was disposed.
    ''' </summary>
    Public Shared Function GetInstance() As FrmDaijinHatcyuuMei
        If instance Is Nothing Then
            instance = New FrmDaijinHatcyuuMei()
        End If
        Return instance
    End Function
    ''' <summary>
    ''' Clearing the reference on dispose stops GetInstance from returning a closed form.
    ''' </summary>
    Private Sub Form_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        '１回呼ばれれば作成させるｲﾝｽﾀﾝｽをクリア（再度コンストラクタ生成）
        instance = Nothing
    End Sub


    ''' <summary>
    ''' Read once when the form is constructed, so a later settings change affects only new
    ''' instances.
    ''' </summary>
    Private dbPath As String = Common.SettingsMain.Setting.strConnectLink    'DBファイルパス取得


    Private gDt As DataTable

    Public Property Dt() As DataTable
        Get
            Return gDt
        End Get
        Set(ByVal Value As DataTable)
            gDt = Value
        End Set
    End Property


    'コンストラクタ
    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    Private Sub FrmDaijinHatcyuuMei_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' Column settings below assume the table yields at least ten columns (indexes 0 to 9);
        ' fewer would throw here.
        If Not gDt Is Nothing Then
            '明細表示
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

            ' Format "c" renders the amount as currency in the current culture.
            gridMeisai.Columns(7).DefaultCellStyle.Format = "c"
            gridMeisai.Columns(8).DefaultCellStyle.Format = "c"

        End If
    End Sub
    Private Sub BtnClose_Click(sender As System.Object, e As System.EventArgs) Handles BtnClose.Click
        '閉じる
        Me.Close()
    End Sub

    Private Sub BtnBc_Click(sender As System.Object, e As System.EventArgs) Handles BtnBc.Click
        'バーコード発行
        BcPrint()
    End Sub

    Private Sub BcPrint()
        'バーコード印刷処理
        Dim i As Integer
        Dim lineNo As Integer
        Dim Shncd As String
        Dim Shnnm As String
        Dim HyojyunPrice As Decimal = 0
        Dim Price As Decimal = 0
        Dim Katn As String = String.Empty
        Dim Jan As String = String.Empty
        Dim Suryo As Integer

        Dim Dt_prt As New DataTable

        Try
            Dt_prt.Columns.Add("商品コード", GetType(System.String))
            Dt_prt.Columns.Add("商品名", GetType(System.String))
            Dt_prt.Columns.Add("標準単価", GetType(System.Decimal))
            Dt_prt.Columns.Add("売価", GetType(System.Decimal))
            Dt_prt.Columns.Add("型番", GetType(System.String))
            Dt_prt.Columns.Add("JAN", GetType(System.String))
            Dt_prt.Columns.Add("枚数", GetType(System.Int32))

            Dim GrdMeisaiDt As DataTable = gridMeisai.DataSource

            ' Rows with an empty product code are excluded; if none remain, the message below is
            ' shown instead of printing.
            Dim MeisaiDr() As DataRow = GrdMeisaiDt.Select("商品コード<>''")

            If MeisaiDr.Length > 0 Then
                For i = 0 To MeisaiDr.Length - 1
                    ' lineNo is the grid row for this data row; every following Item lookup reads
                    ' cells from it.
                    lineNo = gridMeisai.RowIndexOf(MeisaiDr(i))

                    ' Only rows whose column 10 cell is true go to print; column 10 is not among
                    ' those sized at load.
                    If gridMeisai.Item(10, lineNo).Value Then  'BC発行

                        ' The empty Case branches fall through to the code after End Select; any
                        ' other kind, e.g. 3, skips to the next row.
                        Select Case CInt(gridMeisai.Item(1, lineNo).Value)
                            Case 1
                            Case 2
                            Case 7
                            Case 17
                            Case Else
                                Continue For
                        End Select

                        Shncd = gridMeisai.Item(2, lineNo).Value
                        Shnnm = gridMeisai.Item(3, lineNo).Value
                        Suryo = gridMeisai.Item(5, lineNo).Value

                        '商品マスタより取得
                        Dim sql_select As String
                        ' Doubling quotes keeps a code such as A'1 as the literal 'A''1' in the
                        ' query.
                        sql_select = "SELECT * FROM MST_SYOHIN WHERE 商品コード='" & Replace(Shncd, "'", "''") & "'"

                        ' A new connection is opened and released for each printed row.
                        Using MstsyoDb As New JetDbAccess(dbPath)
                            If MstsyoDb.QueryAndRead(sql_select) Then
                                HyojyunPrice = MstsyoDb.GetDecimal("標準単価")     '標準単価
                                Price = MstsyoDb.GetDecimal("売価1")         '売価1取得
                                Katn = MstsyoDb.GetValue("名称2")      '名称2取得 型番
                                Jan = MstsyoDb.GetValue("名称3")       '名称3取得 JAN
                            Else
                                HyojyunPrice = Nothing
                                Price = 0
                                Katn = String.Empty
                                Jan = String.Empty
                            End If
                        End Using
                        ' Argument order must match the column order added to Dt_prt above.
                        Dt_prt.Rows.Add(Shncd, Shnnm, HyojyunPrice, Price, Katn, Jan, Suryo)
                    End If
                Next

                ' If flagged rows existed but none qualified, nothing is printed and no message is
                ' shown.
                If Dt_prt.Rows.Count > 0 Then
                    Dim str_form As New frmbarcodeprt
                    str_form.prtdata = Dt_prt
                    str_form.ShowDialog()
                    str_form.Dispose()
                End If

            Else
                MsgBox("バーコード印刷できるデータがありません", MsgBoxStyle.Information)
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        Finally
            ' The print table is released only after the modal print form has closed.
            Dt_prt.Dispose()
        End Try

    End Sub

End Class
