' Works with the COM objects held in HbObj to delete deposit slips (入金伝票) over a date range in one
' transaction, to read Seikyu and Shihar data for a single code, and to append deposit rows to a
' caller's DataTable. Each COM reader follows the same order: clear the conditions, set conditions
' and sort keys, then Read or GetFirst, and call GetNext until it throws, because the loops have
' no other end test. The deleting method rolls back and rethrows, while the readers swallow errors
' and signal them through their return value. It also writes product codes into the Access
' MST_SYOHIN table and compares them with SQL Server SHOHIN to list changed and missing codes.
' Dispose releases HbObj until its COM reference count reaches zero.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.ControlChars
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Text
Imports Common
Imports DatabaseAccess

Partial Public Class HbOdds
    Implements IDisposable

    ''' <summary>
    ''' 入金伝票を削除する
    ''' </summary>
    ''' <param name="stDate">対象期間(開始)</param>
    ''' <param name="edDate">対象期間(終了)</param>
    ''' <param name="delItem">削除条件項目</param>
    ''' <param name="value">削除する値</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DeleteHbNyukinDen(ByVal stDate As Date, ByVal edDate As Date, ByVal delItem As CommonValue.DeleteConditionItem, ByVal value As String) As Boolean

        Dim Data As Array
        Dim delCount As Long
        Dim st As Integer


        Dim myNhden As HBNHDENLib.Nhden
        myNhden = HbObj.Nyuden
        '******************************************
        '時間を測る
        st = System.Environment.TickCount
        '******************************************
        Call Console.WriteLine("入金伝票削除開始")
        Try
            With myNhden
                Call BeginTrans()


                Call .ClearBuffer()
                ' 種類区分　3: 入金伝票
                Call .SetJokenKbn(3)
                ' Only one extra filter is applied, chosen by delItem; an unmatched value leaves
                ' just the kind 3 and date-range conditions.
                Select Case delItem
                    Case CommonValue.DeleteConditionItem.Tokui
                        ' The customer condition is passed as a string, while the staff and
                        ' department conditions below are passed as Int32.
                        Call .SetJokenTokShi(System.Convert.ToString(Nz(CommonUtil.NumConv(value), Nothing)))
                    Case CommonValue.DeleteConditionItem.Tanto
                        Call .SetJokenTan(System.Convert.ToInt32(Nz(CommonUtil.NumConv(value), Nothing)))

                    Case CommonValue.DeleteConditionItem.Bumon1
                        Call .SetJokenBmn1(System.Convert.ToInt32(Nz(CommonUtil.NumConv(value), Nothing)))
                    Case CommonValue.DeleteConditionItem.Bumon2
                        Call .SetJokenBmn2(System.Convert.ToInt32(Nz(CommonUtil.NumConv(value), Nothing)))
                    Case CommonValue.DeleteConditionItem.bumon3
                        Call .SetJokenBmn3(System.Convert.ToInt32(Nz(CommonUtil.NumConv(value), Nothing)))
                    Case CommonValue.DeleteConditionItem.Tekiyo
                        ' Tekiyo and YobiTeki pass the caller's text unchanged, with no numeric
                        ' conversion.
                        Call .SetJokenTek(value, 1)
                    Case CommonValue.DeleteConditionItem.YobiTeki
                        Call .SetJokenDumBuf(value, 1)

                End Select

                ' ソート1; 3:入金日付
                Call .SetSort1(3, 1)

                ' 日付
                Call .SetJokenDenDate(stDate, edDate)
                ' データ読み込み　Data変数に（）で囲われた値が読み込まれる
                Data = .Read(1)

                ' The form is created even when no progress bar is shown, because Value and
                ' Canceled are used unconditionally; only its settings and Show depend on
                ' _ShowProgressBar.
                Dim frm As New frmProgress(_ProgressBaseForm)
                delCount = 1
                Try
                    'プログレスバーを表示する場合
                    If _ShowProgressBar Then
                        'キャンセルボタンを表示する
                        frm.ShowCancelButton = True
                        'ステータス表示をする
                        frm.StatusText = stDate.ToString("yyyy/MM/dd") & "から" & edDate.ToString("yyyy/MM/dd") & "の入金伝票(ODDS)を削除中です...."
                        '表示する
                        frm.Show()
                        '最大値を設定する
                        frm.Maximum = Data.Length
                    End If
                    ' The first record is deleted outside the loop, so the cancel check first runs
                    ' after the second deletion.
                    Call .GetFirst()

                    ' 削除
                    Call .Delete()
                    ' delCount starts at 1. With three matching records the bar shows 1, 2 and 3
                    ' and delCount ends at 4.
                    frm.Value = delCount
                    delCount += 1

                    ' DoEvents keeps the form painting and lets a click on the cancel button set
                    ' Canceled during the loop.
                    System.Windows.Forms.Application.DoEvents()

                    ' The loop ends only when GetNext or Delete throws; every deletion made up to
                    ' that point is then committed.
                    While (True)
                        Try
                            Call .GetNext()
                            ' 削除
                            Call .Delete()
                            frm.Value = delCount
                            delCount += 1

                            System.Windows.Forms.Application.DoEvents()
                        Catch
                            Exit While
                        End Try
                        ' The CancelException skips CommitTrans and reaches the outer Catch, so
                        ' every deletion in this run is rolled back.
                        If frm.Canceled Then
                            Throw New CancelException("キャンセルされました。")
                        End If

                    End While

                Finally
                    ' The form is disposed before the commit or rollback runs.
                    If Not frm Is Nothing Then
                        CType(frm, IDisposable).Dispose()
                    End If
                End Try


                Call CommitTrans()

                DeleteHbNyukinDen = True

            End With
        Catch ex As Exception
            ' Any failure, including cancellation, undoes the transaction and then reaches the
            ' caller.
            Call RollbackTrans()

            Throw ex

        End Try
    End Function



    ''' <summary>
    ''' Reads Seikyu data for one code and date range, then hands element 1 of the returned array
    ''' back through buf. It returns False on any exception, and buf then keeps whatever value it
    ''' had before.
    ''' </summary>
    Public Function GetHbUrikake(ByVal tCode As String, stDate As System.DateTime, edDate As System.DateTime, ByRef buf As HBSEIKYULib.arrayReadData) As Boolean

        Dim Data As Array

        Dim myuriken As HBSEIKYULib.Seikyu
        myuriken = HbObj.Seikyu

        '***********************************************************
        'ＯＤＤＳから売り帳よりデータを取得する
        Try
            With myuriken
                ' アレイデータのクリア
                Call .ClearJoken()
                Call .SetJokenSei(tCode)
                Call .SetKeishikiGenkin(1)

                Data = .Read(stDate, edDate)
                ' Option Strict Off lets the late-bound Array be indexed as Data(1).
                buf = Data(1)
            End With
        Catch ex As Exception
            Return False
        End Try
        Return True

    End Function


    ''' <summary>
    ''' Same sequence as GetHbUrikake, but on the Shihar object, with SetJokenShiHar as the filter.
    ''' </summary>
    Public Function GetHbKaikake(ByVal tCode As String, stDate As Date, edDate As Date, ByRef buf As HBSHIHARLib.arrayReadData) As Boolean

        Dim Data As Array

        Dim myShihar As HBSHIHARLib.Shihar
        myShihar = HbObj.Shihar

        '***********************************************************
        'ＯＤＤＳから支払データを取得する
        Try
            With myShihar
                ' アレイデータのクリア
                Call .ClearJoken()
                Call .SetJokenShiHar(tCode)
                Call .SetKeishikiGenkin(1)

                Data = .Read(stDate, edDate)

                buf = Data(1)
            End With
        Catch ex As Exception
            Return False
        End Try
        Return True

    End Function


    ''' <summary>
    ''' Appends one row per deposit record for tCode within the dates to the caller's table. buf
    ''' must already hold 11 compatible columns in this order.
    ''' </summary>
    Public Function GetHbNyukinDenMeiEx(ByVal tCode As String, stDate As Date, edDate As Date, ByRef buf As System.Data.DataTable) As Integer

        Dim myNyukin As HBNHDENLib.Nhden
        Dim cy As Decimal
        myNyukin = HbObj.Nyuden

        '***********************************************************
        'ＯＤＤＳから入金伝票のデータを取得する
        Try

            With myNyukin
                ' アレイデータのクリア

                Call .ClearBuffer()
                Call .ClearJoken()
                Call .SetJokenTokShi(tCode)
                Call .SetJokenDenDate(stDate, edDate)


                ' ソート1; 
                Call .SetSort1(1, 1)
                ' ソート 2; 
                Call .SetSort2(2, 1)
                Call .GetFirst()

                ' cy totals seven amount fields. For example, 10000 in cyFurikomiKg plus 500 in
                ' cyGenkinKg with the rest zero gives 10500, which goes into the ninth column.
                cy = myNyukin.cyFurikomiKg
                cy += myNyukin.cyGenkinKg
                cy += myNyukin.cyKogitteKg
                cy += myNyukin.cyNebikiKg
                cy += myNyukin.cySonotaKg
                cy += myNyukin.cySosaiKg
                cy += myNyukin.cyTegataKg

                buf.Rows.Add(myNyukin.dateDenDate, myNyukin.lNo, "入", "", "入金", 0, 0, 0, cy, 0, Trim(.strTek))


                ' As in the delete loop, the loop stops on the first exception from GetNext or the
                ' row building.
                While (True)
                    Try
                        Call .GetNext()
                        System.Windows.Forms.Application.DoEvents()


                        cy = myNyukin.cyFurikomiKg
                        cy += myNyukin.cyGenkinKg
                        cy += myNyukin.cyKogitteKg
                        cy += myNyukin.cyNebikiKg
                        cy += myNyukin.cySonotaKg
                        cy += myNyukin.cySosaiKg
                        cy += myNyukin.cyTegataKg

                        buf.Rows.Add(myNyukin.dateDenDate, myNyukin.lNo, "入", "", "入金", 0, 0, 0, cy, 0, Trim(.strTek))

                    Catch
                        Exit While
                    End Try
                End While
            End With
            ' The count includes rows that were in buf before the call. Two existing rows plus
            ' three records returns 5.
            Return buf.Rows.Count

        Catch ex As Exception
            ' Rows added before a failure stay in buf even though 0 is returned.
            Return 0
        End Try

    End Function


    ''' <summary>
    ''' ODDSの解放
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub HbDispose()
        Try
            ' Exceptions during release are ignored, and HbObj is cleared only if the release
            ' succeeded.
            FinalReleaseComObject(HbObj)
            HbObj = Nothing
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' ODDSオブジェクトの解放
    ''' </summary>
    ''' <param name="obj"></param>
    ''' <remarks></remarks>
    Private Sub FinalReleaseComObject(obj As Object)
        If obj IsNot Nothing Then
            ' ReleaseComObject returns the remaining reference count, so a count of 3 takes three
            ' calls (returning 2, 1, 0) and prints two blank lines.
            While (System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)) > 0
                Console.WriteLine("")
            End While
        End If
    End Sub

    ' IDisposable
    Protected Sub Dispose(ByVal disposing As Boolean)
        ' HbObj is released only on the first call, and only when disposing is True.
        If Not Me.disposedValue Then
            If disposing Then
                If Me.HbObj IsNot Nothing Then
                    Call Me.HbDispose()
                End If
            End If
        End If
        ' The object is marked disposed even when disposing is False, so any later call releases
        ' nothing.
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    Public Sub Dispose() Implements IDisposable.Dispose
        ' このコードは変更しないでください。クリーンアップ コードを上記の Dispose(ByVal disposing As Boolean) に記述します。
        Dispose(True)
        ' Nothing is left for a finalizer to do, so finalization is suppressed.
        GC.SuppressFinalize(Me)
    End Sub

    Public Sub GetDenpyo()
        Dim Data As Array
        Dim dennyo As HBDENLib.Denpyo
        dennyo = HbObj.Uriden
        With dennyo
            Call .SetJokenNo(1577335)
            Data = .Read02(2)
        End With

    End Sub

#End Region


    ''' <summary>
    ''' Writes the CODE of the given row into Access MST_SYOHIN inside a transaction. For other
    ''' master types it only logs start and end messages before committing.
    ''' </summary>
    Public Function GetHbMaseterDAO(row As DataRow, ByVal master As Common.CommonValue.MasterType) As Boolean

        Dim code As String = ""
        Dim sql As String


        Using myDb As New MsDao(SettingsMain.Setting.DBFolder & "LINK.dat", MsDao.DAOVersion.ACE120)

            Try
                Call myDb.BeginTransaction()

                If master = Common.CommonValue.MasterType.Syohin Then

                    ' The code is right-trimmed, single quotes are doubled for the SQL literal,
                    ' and commas are removed. For example, "A,12  " becomes "A12".
                    code = RTrim(System.Convert.ToString(row("CODE"))).Replace("'", "''").Replace(",", "")
                    sql = "SELECT * FROM MST_SYOHIN WHERE コード ='" & code & "'"
                    Call myDb.OpenRecordSet(sql)
                    ' BOF chooses between AddNew and Edit; either way コード is written and Update is
                    ' called.
                    If myDb.BOF() Then
                        Call myDb.AddNew()
                    Else
                        Call myDb.Edit()
                    End If
                    myDb.Fields("コード").Value = code
                    Call myDb.Update()

                    Call Console.WriteLine("商品マスタ取込終了")

                Else
                    Call Console.WriteLine("得意先マスタ取込開始")

                    Call Console.WriteLine("得意先マスタ取込終了")

                End If
                ' True is returned only after the commit succeeds.
                myDb.CommitTransaction()
                Return True

            Catch ex As Exception
                ' Errors are rolled back and not rethrown; False is returned.
                myDb.RollbackTransaction()
            End Try
        End Using
    End Function


    ''' <summary>
    ''' Returns a table of product code changes and removals found by comparing SQL Server SHOHIN
    ''' with Access MST_SYOHIN. For master types other than Syohin it returns the table with columns
    ''' and no rows.
    ''' </summary>
    Public Function GetChangedAndDeleteMaster(master As CommonValue.MasterType) As DataTable

        Dim SQL As String
        ' 商品コードマスタと変換コードを取得する

        ' 変換コード用
        Dim dtChange As DataTable = New DataTable("変換コードテーブル")
        ' Column order matters, because rows are later added positionally as ID, master kind 1,
        ' old code, new code and delete flag.
        dtChange.Columns.Add(New DataColumn("識別コード", GetType(Integer)))
        dtChange.Columns.Add(New DataColumn("マスタ区分", GetType(Integer)))
        dtChange.Columns.Add(New DataColumn("変換前コード", GetType(String)))
        dtChange.Columns.Add(New DataColumn("変換後コード", GetType(String)))
        ' 店舗コン―ドにない場合１にする(削除区分）
        dtChange.Columns.Add(New DataColumn("削除区分", GetType(Integer)))


        Select Case master
            Case CommonValue.MasterType.Syohin
                ' 商品コードマスタ
                Dim dtTemp As DataTable
                Dim dtTemp2 As DataTable
                Dim dtTemp3 As DataTable
                Using msSql As New MsSql(Me.HbSqlServerConnectionString)
                    ' For changed codes, only SHOHIN rows with ICODE above 0 and DATETIME2 at or
                    ' after the last recorded sync time are read; for missing codes, all IDs above 0.
                    Dim lastDateStr As String = Common.HbMstLastDate.Setting.SyoMstLastDate.ToString("yyyy/MM/dd HH:mm:ss")
                    ' The last sync time is inlined as yyyy/MM/dd HH:mm:ss text, so the server has
                    ' to accept that format when comparing it with DATETIME2.
                    SQL = "SELECT ICODE, RTRIM(CODE) AS CODE FROM SHOHIN WHERE DATETIME2 >='" & lastDateStr & "' AND ICODE >0 ORDER BY ICODE"
                    dtTemp = msSql.GetDataTable(SQL, "")
                    dtTemp3 = msSql.GetDataTable("SELECT ICODE FROM SHOHIN WHERE ICODE >0", "")
                End Using
                ' Access側の変換用コードマスタを読む
                Using myDb As New MsMdb(Common.SettingsMain.Setting.strConnectLink)
                    ' The Access side keeps the ID-to-code mapping that SHOHIN is compared
                    ' against.
                    SQL = "SELECT 識別コード, コード FROM MST_SYOHIN ORDER BY 識別コード"
                    dtTemp2 = myDb.GetDataTable(SQL, "")
                End Using
                ' With an empty MST_SYOHIN no changes are listed, and the second loop finds
                ' nothing either.
                If dtTemp2.Rows.Count > 0 Then
                    ' 変換コードをセットして作る
                    ' 一番目のループ　変換されたものを探す

                    For Each row As DataRow In dtTemp.Rows
                        ' Looks up the Access row with the same ID. For example, ICODE 12 with
                        ' SHOHIN code "A100" and MST_SYOHIN code "A099" yields (12, 1, "A099",
                        ' "A100", 0).
                        Dim cRow() As DataRow = dtTemp2.Select("識別コード=" & System.Convert.ToInt32(Nz(row("ICODE"), Nothing)))
                        If cRow.Length > 0 Then
                            ' Only the SHOHIN code was trimmed by RTRIM; the Access code is
                            ' compared exactly as stored, so trailing spaces there count as a
                            ' change.
                            If Not cRow(0)("コード").ToString = row("CODE").ToString Then
                                ' 変換されたので変換コードテーブルに登録する
                                dtChange.NewRow()
                                dtChange.Rows.Add(System.Convert.ToInt32(Nz(row("ICODE"), Nothing)), 1, cRow(0)("コード"), row("CODE"), 0)
                            End If
                        End If
                    Next
                End If
                ' 二番目のループ　店舗にないコードを探す
                If dtTemp3.Rows.Count > 0 Then
                    ' Each Access ID with no matching ICODE in SHOHIN is listed with the same old
                    ' and new code and delete flag 1. For example, ID 40 gives (40, 1, code, code,
                    ' 1).
                    For Each row As DataRow In dtTemp2.Rows
                        Dim cRow() As DataRow = dtTemp3.Select("ICODE=" & System.Convert.ToInt32(Nz(row("識別コード"), Nothing)))
                        If cRow.Length = 0 Then
                            ' 店舗にないので変換コードに登録する
                            dtChange.NewRow()
                            dtChange.Rows.Add(System.Convert.ToInt32(Nz(row("識別コード"), Nothing)), 1, row("コード"), row("コード"), 1)
                        End If
                    Next
                End If
        End Select

        Return dtChange

    End Function
    ''' <summary>
    ''' Bumon3 to Bumon5 take the values 3, 4 and 5 by continuing on from the explicit 2.
    ''' </summary>
    Public Enum HbBumon As Integer
        Bumon1 = 1
        Bumon2 = 2
        Bumon3
        Bumon4
        Bumon5
    End Enum

End Class
