' Reads sales, order, purchase-order and purchase slips through the HBDENLib.Denpyo objects held
' on HbObj, and copies their header and detail fields into DataTables, a ConsignJyucyuu, or
' arrays. Most methods clear the shared object's buffer and/or conditions, set new conditions and
' sort keys, and call GetFirst. They then call GetNext in a loop until it throws, which is taken
' as the end of the data. Because each Denpyo object is reused across calls, the order of
' clearing, then setting conditions, then reading matters. Long reads report progress through
' frmMain's status strip or a frmProgress form. The one deleting method runs inside
' BeginTrans/CommitTrans and rolls back and rethrows on failure.
Option Strict Off
Option Explicit On

Imports HBDENLib
Imports HBSHMEILib
Imports HBSHOLib
Imports HBSHILib
Imports HBZAILib
Imports Common

Partial Public Class HbOdds
    Implements IDisposable

#Region "敏速系ODBCを使用するプロパティ..."

#Region "売上伝票..."

    ''' <summary>
    ''' Appends one row per detail line of each sales slip for customer tCode dated stDate to
    ''' edDate, and returns buf's total row count, including rows it held before the call. buf must
    ''' take eleven values in this order: date, slip number, lMshu text, code, name, dSuu, cyTank,
    ''' cyKg, 0, cySkg and note. The first slip's lines are read after GetFirst, and each later
    ''' slip's lines after a GetNext.
    ''' </summary>
    Function GetHbUriageDenMeiEx(ByVal tCode As String, ByVal stDate As DateTime, ByVal edDate As DateTime, ByRef buf As DataTable) As Integer
        Dim objApl As HBDENLib.Denpyo
        Dim obj As HBUJMEILib.IUjmei
        Dim i, j, maxline As Integer
        Dim strSuu As String
        Dim denmei As HBUJMEILib.IUjmeiS
        Dim intSuu2 As Integer
        Dim index As Integer = 1

        ' Uriden is shared, so ClearBuffer and ClearJoken below remove conditions and data left by
        ' an earlier call before the new ones are set.
        objApl = HbObj.Uriden

        Try
            With objApl
                .ClearBuffer()
                .ClearJoken()
                .SetJokenNoFlg(0)
                .SetJokenTokShi(tCode)
                .SetJokenDenDate(stDate, edDate)
                .SetSort1(3, 1)
                .GetFirst()
                ' GetMaxLine gives the line count of the current slip, and Mei.Item is indexed
                ' from 1 to that count.
                maxline = .GetMaxLine()
                For i = 1 To maxline
                    denmei = objApl.Mei
                    obj = denmei.Item(i)
                    ' Lines whose lMshu is 0 produce no row.
                    If obj.lMshu <> 0 Then
                        intSuu2 = obj.lMshu
                        strSuu = intSuu2.ToString()
                        ' When the slip's lDshu is 52, the lMshu text is wrapped in parentheses,
                        ' so an lMshu of 3 is written as "(3)".
                        If objApl.lDshu = 52 Then
                            strSuu = "(" & strSuu & ")"
                        End If
                        buf.Rows.Add(objApl.dateDenDate, objApl.lNo, strSuu, Trim(obj.strSho), Trim(obj.strName), obj.dSuu, obj.cyTank, obj.cyKg, 0, obj.cySkg, Trim(obj.strBikou))
                    End If
                Next
                ' The loop has no other exit: any exception from GetNext or from reading the next
                ' slip's lines ends it, and rows already added stay in buf.
                Do
                    Try
                        .GetNext()
                        ' DoEvents lets the window repaint while many slips are walked.
                        Application.DoEvents()
                        maxline = .GetMaxLine()
                        For j = 1 To maxline
                            denmei = objApl.Mei
                            obj = denmei.Item(j)
                            If obj.lMshu <> 0 Then
                                intSuu2 = obj.lMshu
                                strSuu = intSuu2.ToString()
                                If objApl.lDshu = 52 Then
                                    strSuu = "(" & strSuu & ")"
                                End If
                                buf.Rows.Add(objApl.dateDenDate, objApl.lNo, strSuu, Trim(obj.strSho), Trim(obj.strName), obj.dSuu, obj.cyTank, obj.cyKg, 0, obj.cySkg, Trim(obj.strBikou))
                            End If
                        Next
                    Catch
                        Exit Do
                    End Try
                Loop
            End With
        Catch ex As Exception
            ' Under Option Strict Off, False converts to 0 for this Integer result; rows added
            ' before the exception remain in buf.
            Return False
        End Try
        Return buf.Rows.Count
    End Function

    '売上伝票
    Public Function GetHbUriageDennoALL(ByVal tCode As String, ByRef buf As DataTable) As Integer
        ' Builds the sales slip history, limited to customer tCode when it is non-empty, as rows
        ' of (index, lNo, date, strTokShi). It stops at the configured count or when GetNext
        ' throws, then replaces buf with a copy in descending index order.
        Dim objApl As HBDENLib.Denpyo


        objApl = HbObj.Uriden

        Dim index As Integer

        index = 0
        Try
            With objApl
                frmMain.toolStripMessage.Text = "伝票履歴を取得します"

                .ClearJoken()
                ' An empty tCode sets no customer condition; because ClearJoken ran first, all
                ' customers are then read.
                If tCode.Length > 0 Then
                    .SetJokenTokShi(tCode)
                End If

                .SetSort1(2, 2)
                '読み込み条件を設定する
                .SetSort2(3, 2)

                .GetFirst()

                ' The row for GetFirst gets index 0; if GetFirst throws, nothing is added and the
                ' Catch returns.
                buf.Rows.Add(index, .lNo, .dateDenDate, .strTokShi)


                index += 1

                Do
                    Try

                        .GetNext()
                        buf.Rows.Add(index, .lNo, .dateDenDate, .strTokShi)
                        index += 1
                        frmMain.toolStripMessage.Text = "伝票履歴を取得しています:" + index.ToString() + "件"

                    Catch ex As Exception
                        Exit Do
                    End Try

                    ' The count is checked only after a GetNext. With a setting of 50, rows 0 to
                    ' 49 are kept, because index reaches 50 right after row 49 is added. A setting
                    ' below 2 still keeps the first two slips when they exist.
                    If index >= SettingsMain.Setting().GetDenRirekiGetCnt Then
                        Exit Do
                    End If

                Loop

                '降順に変換
                Dim b As DataTable = buf.Clone()
                ' The sort needs buf to have a column named "index"; rows 0..49 come out as 49..0,
                ' so the last slip read is first.
                Dim dv As New DataView(buf)
                dv.Sort = "index DESC"
                For Each r As DataRowView In dv
                    b.ImportRow(r.Row)
                Next
                ' Because buf is ByRef, the caller's variable now holds the reversed copy, while
                ' the table first passed in keeps the rows in read order.
                buf = b.Copy

            End With

        Catch ex As Exception
            Return False
        End Try
        ' The status text is cleared only on the success path; after an exception the last
        ' progress message stays shown.
        frmMain.toolStripMessage.Text = ""
        Return buf.Rows.Count
    End Function

    '受注伝票
    Public Function GetHbJyucyuuDennoALL(ByVal tCode As String, ByRef buf As DataTable) As Integer
        ' Builds the order slip history on Jyuden, with the same conditions, sorting, limit, row
        ' layout and reversal as the sales history method above.
        Dim objApl As HBDENLib.Denpyo


        objApl = HbObj.Jyuden

        Dim index As Integer

        index = 0
        Try
            With objApl
                frmMain.toolStripMessage.Text = "伝票履歴を取得します"

                .ClearJoken()
                If tCode.Length > 0 Then
                    .SetJokenTokShi(tCode)
                End If

                .SetSort1(2, 2)
                '読み込み条件を設定する
                .SetSort2(3, 2)

                .GetFirst()

                buf.Rows.Add(index, .lNo, .dateDenDate, .strTokShi)


                index += 1

                Do
                    Try

                        .GetNext()
                        buf.Rows.Add(index, .lNo, .dateDenDate, .strTokShi)
                        index += 1
                        frmMain.toolStripMessage.Text = "伝票履歴を取得しています:" + index.ToString() + "件"
                    Catch ex As Exception
                        Exit Do
                    End Try

                    ' The same GetDenRirekiGetCnt setting caps both the order and the sales
                    ' history.
                    If index >= SettingsMain.Setting().GetDenRirekiGetCnt Then
                        Exit Do
                    End If

                Loop

                '降順に変換
                Dim b As DataTable = buf.Clone()
                Dim dv As New DataView(buf)
                dv.Sort = "index DESC"
                For Each r As DataRowView In dv
                    b.ImportRow(r.Row)
                Next
                buf = b.Copy

            End With

        Catch ex As Exception
            Return False
        End Try
        frmMain.toolStripMessage.Text = ""
        Return buf.Rows.Count
    End Function

    '受注伝票
    Function GetHbJyucyuuDen(ByVal dno As Integer, ByVal tCode As String, ByVal stDate As DateTime, ByRef buf As ConsignJyucyuu) As Boolean
        ' Loads the single order slip numbered dno dated stDate, also filtered by customer when
        ' tCode is non-empty, into buf's header fields and its parallel detail lists; returns True
        ' on success and False on any exception.
        Dim objApl As HBDENLib.Denpyo
        Dim obj As HBUJMEILib.IUjmei
        Dim i, j, maxline As Integer
        Dim denmei As HBUJMEILib.IUjmeiS

        objApl = HbObj.Jyuden
        Try
            With objApl

                .ClearBuffer()
                .ClearJoken()
                .SetJokenNoFlg(0)
                .SetJokenNo(dno)

                If tCode.Length > 0 Then
                    .SetJokenTokShi(tCode)
                End If

                ' stDate is passed as both the start and the end of the range, so only that one
                ' day matches.
                .SetJokenDenDate(stDate, stDate)
                '単一伝票読み込み
                .GetFirst()

                ' Only the slip found by GetFirst is read; no GetNext follows.
                buf.DenNo = .lNo
                buf.DenDate = .dateDenDate
                buf.Nouki = .dateSei
                buf.TokuiCode = .strTokShi
                buf.TokuiName = Trim(.strNm1)
                ' A zero lTan becomes an empty string, and any other value is stored as is; for
                ' example, 0 gives "" and 12 gives 12. lSouko on the next line follows the same
                ' rule.
                buf.ManagerCode = IIf(CInt(.lTan.ToString) = 0, "", .lTan)
                buf.SoukoCode = IIf(CInt(.lSouko.ToString) = 0, "", .lSouko)
                buf.Note1 = Trim(.strTek)
                buf.Note2 = Trim(.strDumBuf)

                maxline = .GetMaxLine()
                For i = 1 To maxline
                    denmei = objApl.Mei
                    obj = denmei.Item(i)
                    If obj.lMshu <> 0 Then
                        buf.SlipDetailNo.Add(i)
                        buf.LineNo.Add(i)
                        buf.DetailCategory.Add(obj.lMshu)
                        buf.ItemCode.Add(Trim(obj.strSho))
                        buf.ItemName.Add(Trim(obj.strName))
                        buf.Unit.Add(Trim(obj.strTani))
                        buf.UnitId.Add(obj.lTani)
                        buf.Kingaku.Add(obj.cyKg)
                        ' CInt rounds half to even, so a dSuu of 2.5 is stored as 2 and 3.5 as 4.
                        buf.Quantity.Add(CInt(obj.dSuu))
                        buf.Tanka.Add(obj.cyTank)
                        buf.DetailNote.Add(Trim(obj.strBikou))

                    End If
                Next

            End With


        Catch ex As Exception
            ' Entries added to the lists before the exception are kept in buf.
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' 伝票を削除する
    ''' </summary>
    Function DeleteHbJyuDenEx(ByVal tCode As String, ByVal stDate As DateTime, ByVal dno As Integer) As Boolean
        ' Deletes the order slip matching dno, tCode and the single day stDate inside a
        ' transaction, returns True after commit, and otherwise rolls back and passes the
        ' exception to the caller.
        Dim objApl As HBDENLib.Denpyo

        objApl = HbObj.Jyuden
        Dim denmei As HBUJMEILib.UjmeiS = objApl.Mei
        Console.WriteLine("売上伝票削除開始")
        Try
            With objApl
                'トランザクション開始
                BeginTrans()
                .ClearBuffer()

                '抽出のとき
                .SetJokenKbn(3)
                .SetJokenNo(dno)
                .SetJokenTokShi(tCode)
                .SetJokenDenDate(stDate, stDate)
                ' GetFirst positions the object on the matching slip, and Delete removes that
                ' current slip; if GetFirst throws, nothing is deleted and the Catch rolls back.
                .GetFirst()
                .Delete()
                'コミット
                CommitTrans()

                ' True is reached only after CommitTrans succeeds.
                Return True
            End With
        Catch ex As Exception
            '失敗したのでロールバック
            RollbackTrans()
            ' Unlike the reading methods, this method lets the failure reach the caller, so
            ' callers must catch it.
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' 該当期間の受注伝票を全部読み込む
    ''' </summary>
    ''' <param name="stDate"></param> 開始日
    ''' <param name="edDate"></param> 終了日
    ''' <param name="buf"></param> データ領域
    ''' <param name="tCode"></param> 得意先コード 省略可能
    Function GetHbJyucyuuDenByDate(ByVal stDate As DateTime, ByVal edDate As DateTime, ByRef buf As Array, Optional ByVal tCode As String = "") As Integer

        ' Reads the order slips dated stDate to edDate, filtered by customer when tCode is
        ' non-empty, into buf through Read(1), and returns buf.Length, or 0 on any exception.
        Dim objApl As HBDENLib.Denpyo

        objApl = HbObj.Jyuden

        Try
            With objApl

                .ClearBuffer()
                .ClearJoken()

                .SetJokenDenDate(stDate, edDate)

                If tCode.Length > 0 Then
                    .SetJokenTokShi(tCode)
                End If

                .SetSort1(3, 1)

                '伝票データを読み込み
                buf = .Read(1)

                ' The form is always created and disposed, but shown only when _ShowProgressBar is
                ' set; Value and Canceled are still used when it is hidden.
                Using f As New frmProgress(_ProgressBaseForm)

                    If _ShowProgressBar Then
                        f.ShowCancelButton = True
                        f.StatusText = stDate.ToString("yyyy/MM/dd") + "から" + edDate.ToString("yyyy/MM/dd") + "の売上伝票を検索中です...."
                        f.Show()
                        With f
                            ' The length of the array from the first Read(1), made before
                            ' GetFirst, becomes the progress bar maximum.
                            .Maximum = buf.Length
                        End With
                    End If

                    Dim i As Integer = 1
                    .GetFirst()

                    Application.DoEvents()
                    ' The loop ends when GetNext or Read throws.
                    Do
                        Try
                            .GetNext()
                            buf = .Read(1)
                            f.Value = i
                            i += 1
                            Application.DoEvents()
                        Catch
                            Exit Do
                        End Try
                        ' A cancel is checked after each step; CancelException leaves the Using
                        ' block, which disposes the form, and the outer Catch turns it into a
                        ' return of 0.
                        If f.Canceled Then
                            Throw New CancelException("キャンセルされました。")
                        End If
                    Loop
                End Using
            End With
        Catch ex As Exception
            Return 0
        End Try

        Return buf.Length
    End Function

#End Region

#Region "発注伝票..."

    ''' <summary>
    ''' 該当期間の発注伝票を全部読み込む
    ''' </summary>
    ''' <param name="stDate"></param> 開始日
    ''' <param name="edDate"></param> 終了日
    ''' <param name="buf"></param> データ領域
    Function GetHbHaccyuuDen(ByVal stDate As DateTime, ByVal edDate As DateTime, ByRef buf As Array) As Integer

        ' Reads purchase-order slips dated stDate to edDate from Hatden through Read(1), with the
        ' same progress, cancel and end-of-data handling as the order method, but without a
        ' customer condition.
        Dim objApl As HBDENLib.Denpyo

        objApl = HbObj.Hatden

        Try
            With objApl

                .ClearBuffer()
                .ClearJoken()

                .SetJokenDenDate(stDate, edDate)

                .SetSort1(3, 1)

                '伝票データを読み込み
                buf = .Read(1)

                Using f As New frmProgress(_ProgressBaseForm)

                    If _ShowProgressBar Then
                        f.ShowCancelButton = True
                        f.StatusText = stDate.ToString("yyyy/MM/dd") + "から" + edDate.ToString("yyyy/MM/dd") + "の発注伝票を検索中です...."
                        f.Show()
                        With f
                            .Maximum = buf.Length
                        End With
                    End If

                    Dim i As Integer = 1
                    .GetFirst()

                    Application.DoEvents()
                    Do
                        Try
                            .GetNext()
                            buf = .Read(1)
                            f.Value = i
                            i += 1
                            Application.DoEvents()
                        Catch
                            Exit Do
                        End Try
                        If f.Canceled Then
                            Throw New CancelException("キャンセルされました。")
                        End If
                    Loop
                End Using
            End With
        Catch ex As Exception
            ' Cancel and read failures alike give 0.
            Return 0
        End Try

        Return buf.Length

    End Function

    ''' <summary>
    ''' 指定された伝票の発注伝票の明細を返す　データテーブルになる
    ''' </summary>
    Function GetHbHaccyuuDenMei(ByVal denDate As DateTime, ByVal denno As Integer, ByRef buf As DataTable) As Integer

        ' Adds one row per purchase-order detail line of slip denno whose lMshu is non-zero, and
        ' returns buf's total row count. buf must take eleven values, the last always False.
        Dim objApl As HBDENLib.Denpyo
        Dim i, maxline As Integer
        Dim denmei As HBSHMEILib.IShmeiS
        Dim index As Integer = 1

        objApl = HbObj.Hatden
        Try
            With objApl

                .ClearBuffer()
                .ClearJoken()
                .SetJokenNoFlg(0)
                .SetJokenNo(denno)

                .SetSort1(3, 1)
                .GetFirst()

                maxline = .GetMaxLine()
                For i = 1 To maxline
                    denmei = objApl.Mei
                    Dim obj As HBSHMEILib.IShmei = denmei.Item(i)
                    If obj.lMshu <> 0 Then
                        buf.Rows.Add(index, obj.lMshu, Trim(obj.strSho), Trim(obj.strName), Trim(obj.strName2), obj.dSuu, Trim(obj.strTani), obj.cyTank, obj.cyKg, Trim(obj.strBikou), False)
                        index += 1
                    End If
                Next

            End With
        Catch ex As Exception
            ' False becomes 0 for the Integer result; rows already added stay in buf.
            Return False
        End Try
        Return buf.Rows.Count
    End Function

#End Region

#Region "仕入伝票..."

    ''' <summary>
    ''' 該当期間の仕入伝票を全部読み込む
    ''' </summary>
    ''' <param name="stDate"></param> 開始日
    ''' <param name="edDate"></param> 終了日
    ''' <param name="buf"></param> データ領域
    Function GetHbShiireDenByDate(ByVal stDate As DateTime, ByVal edDate As DateTime, ByRef buf As Array) As Integer

        ' Reads purchase slips dated stDate to edDate from Shiden through Read(1), with the same
        ' progress, cancel and end-of-data handling as the purchase-order method.
        Dim objApl As HBDENLib.Denpyo

        objApl = HbObj.Shiden

        Try
            With objApl

                .ClearBuffer()
                .ClearJoken()

                .SetJokenDenDate(stDate, edDate)

                .SetSort1(3, 1)

                '伝票データを読み込み
                buf = .Read(1)

                Using f As New frmProgress(_ProgressBaseForm)

                    If _ShowProgressBar Then
                        f.ShowCancelButton = True
                        f.StatusText = stDate.ToString("yyyy/MM/dd") + "から" + edDate.ToString("yyyy/MM/dd") + "の仕入伝票を検索中です...."
                        f.Show()
                        With f
                            .Maximum = buf.Length
                        End With
                    End If

                    Dim i As Integer = 1
                    .GetFirst()

                    Application.DoEvents()
                    Do
                        Try
                            .GetNext()
                            buf = .Read(1)
                            f.Value = i
                            i += 1
                            Application.DoEvents()
                        Catch
                            Exit Do
                        End Try
                        If f.Canceled Then
                            Throw New CancelException("キャンセルされました。")
                        End If
                    Loop
                End Using
            End With
        Catch ex As Exception
            ' Cancel and read failures alike give 0.
            Return 0
        End Try

        Return buf.Length

    End Function

    ''' <summary>
    ''' 指定された伝票の仕入伝票の明細を返す　データテーブルになる
    ''' </summary>
    Function GetHbShiireDenMei(ByVal denDate As DateTime, ByVal denno As Integer, ByRef buf As DataTable) As Integer
        ' Adds the purchase slip detail lines of slip denno from Shiden, using the same row layout
        ' and running numbering as the purchase-order detail method.
        Dim objApl As HBDENLib.Denpyo
        Dim i, maxline As Integer
        Dim denmei As HBSHMEILib.IShmeiS
        Dim index As Integer = 1

        objApl = HbObj.Shiden
        Try
            With objApl

                .ClearBuffer()
                .ClearJoken()
                .SetJokenNoFlg(0)
                .SetJokenNo(denno)

                .SetSort1(3, 1)
                .GetFirst()

                maxline = .GetMaxLine()
                For i = 1 To maxline
                    denmei = objApl.Mei
                    Dim obj As HBSHMEILib.IShmei = denmei.Item(i)
                    If obj.lMshu <> 0 Then
                        buf.Rows.Add(index, obj.lMshu, Trim(obj.strSho), Trim(obj.strName), Trim(obj.strName2), obj.dSuu, Trim(obj.strTani), obj.cyTank, obj.cyKg, Trim(obj.strBikou), False)
                        index += 1
                    End If
                Next

            End With
        Catch ex As Exception
            ' False becomes 0 for the Integer result; rows already added stay in buf.
            Return False
        End Try
        Return buf.Rows.Count
    End Function

#End Region

#End Region

End Class
