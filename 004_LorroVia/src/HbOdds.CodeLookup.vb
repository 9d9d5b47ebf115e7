' Works out which code string a product, customer or supplier record should carry, looks up stock,
' product and other master data, copies flagged calculation records into the local MST_TSSYO
' table, and posts consignment slips as warehouse-transfer slips. The three Get…UseCode functions
' share one pattern, driven by SettingsMain: an optional replacement number is read from a chosen
' column, and then an optional digit rule is applied. Most lookup helpers return False or a fixed
' default when a lookup throws, so callers never see the exception; ExistTokuiBun1 and HtItakuToHb
' let exceptions through. Helpers that query an HbObj record object call ClearJoken before setting
' new conditions, so conditions from an earlier lookup are dropped. GetTokShohin and HtItakuToHb
' report to a frmProgress and stop when its Canceled flag is set.
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.FileIO
Imports DatabaseAccess
Imports Common
Partial Public Class HbOdds
    Implements IDisposable

    ''' <summary>
    ''' Returns the product code to use for a row, either strCode or a number taken from a column
    ''' chosen by ReplaceSyoCode, with the digit rule from DigitMethod.Syohin then applied.
    ''' </summary>
    Private Function GetSyohinUseCode(ByVal strCode As String, ByVal row As DataRow) As String
        Dim num As Double
        ' Setting 0 reads no column, so num stays 0 and strCode is kept. Settings 1 and 2 read
        ' text columns, and setting 3 reads a numeric column.
        Select Case SettingsMain.Setting().ReplaceSyoCode
            Case 0
            Case 1
                ' A text value is used only when it is numeric or blank. Blank gives 0, and
                ' non-numeric text such as "A-1" also leaves num at 0, so the original code is
                ' kept in both cases.
                If IsNumeric(row.Item("商品摘要")) OrElse String.IsNullOrEmpty(RTrim(row.Item("商品摘要"))) Then
                    If String.IsNullOrEmpty(RTrim(row.Item("商品摘要"))) Then
                        num = 0
                    Else
                        num = Convert.ToDouble(CommonUtil.NumConv(row.Item("商品摘要")))
                    End If
                End If
            Case 2
                If IsNumeric(row.Item("商品予備摘要1")) OrElse String.IsNullOrEmpty(RTrim(row.Item("商品予備摘要1"))) Then
                    If String.IsNullOrEmpty(RTrim(row.Item("商品予備摘要1"))) Then
                        num = 0
                    Else
                        num = Convert.ToDouble(CommonUtil.NumConv(row.Item("商品予備摘要1")))
                    End If
                End If
            Case 3
                num = Convert.ToDouble(row.Item("商品予備数値1"))
        End Select
        Dim strSCode As String
        ' A Double converts to True when it is nonzero, so a replacement of 0 falls back to
        ' strCode. For example, a column value of "123" gives num 123 and the code "123".
        If num Then
            strSCode = Convert.ToString(num)
        Else
            strSCode = strCode
        End If
        ' ReplaceSyoCode converts to True when it is nonzero, so the digit rule applies whenever a
        ' replacement column is configured, even if that column gave 0. Otherwise it applies only
        ' when the product code type is _4桁.
        If SettingsMain.Setting().ReplaceSyoCode OrElse HbInfo.SyohinCodeType = HbInfo.CodeType._4桁 Then
            Select Case SettingsMain.Setting().DigitMethod.Syohin
                Case CommonValue.DigitMethod.LeftZero
                    ' PadLeft only lengthens the code. With Digit.Syohin = 6, "123" becomes
                    ' "000123", but a code that is already 8 characters long is returned
                    ' unchanged.
                    Return strSCode.PadLeft(SettingsMain.Setting().Digit.Syohin, "0")
                Case CommonValue.DigitMethod.LeftDelete
                    ' Drops the first Digit.Syohin characters, e.g. "000123" with 3 gives "123". A
                    ' code shorter than that count gives an empty string.
                    Return strSCode.Remove(0, Math.Min(strSCode.Length, SettingsMain.Setting().Digit.Syohin))
                Case Else
                    Return strSCode
            End Select
        Else
            Return strSCode
        End If
    End Function

    ''' <summary>
    ''' Works like GetSyohinUseCode but for customer codes. It uses ReplaceTokuiCode, the customer
    ''' columns, TokuiCodeType, and the Tokui entries of DigitMethod and Digit, so a change to one
    ''' of these functions usually needs the same change in the other two.
    ''' </summary>
    Private Function GetTokuiUseCode(ByVal strCode As String, ByVal row As DataRow) As String
        Dim num As Double
        Select Case SettingsMain.Setting().ReplaceTokuiCode
            Case 0
            Case 1
                If IsNumeric(row.Item("得意先摘要")) OrElse String.IsNullOrEmpty(RTrim(row.Item("得意先摘要"))) Then
                    If String.IsNullOrEmpty(RTrim(row.Item("得意先摘要"))) Then
                        num = 0
                    Else
                        num = Convert.ToDouble(CommonUtil.NumConv(row.Item("得意先摘要")))
                    End If
                End If
            Case 2
                If IsNumeric(row.Item("得意先予備摘要1")) OrElse String.IsNullOrEmpty(RTrim(row.Item("得意先予備摘要1"))) Then
                    If String.IsNullOrEmpty(RTrim(row.Item("得意先予備摘要1"))) Then
                        num = 0
                    Else
                        num = Convert.ToDouble(CommonUtil.NumConv(row.Item("得意先予備摘要1")))
                    End If
                End If
            Case 3
                num = Convert.ToDouble(row.Item("得意先予備数値1"))
        End Select
        Dim strTCode As String
        If num Then
            strTCode = Convert.ToString(num)
        Else
            strTCode = strCode
        End If
        If SettingsMain.Setting().ReplaceTokuiCode OrElse HbInfo.TokuiCodeType = HbInfo.CodeType._4桁 Then
            Select Case SettingsMain.Setting().DigitMethod.Tokui
                Case CommonValue.DigitMethod.LeftZero
                    Return strTCode.PadLeft(SettingsMain.Setting().Digit.Tokui, "0")
                Case CommonValue.DigitMethod.LeftDelete
                    Return strTCode.Remove(0, Math.Min(strTCode.Length, SettingsMain.Setting().Digit.Tokui))
                Case Else
                    Return strTCode
            End Select
        Else
            Return strTCode
        End If
    End Function

    ''' <summary>
    ''' Works like GetSyohinUseCode but for supplier codes. It uses ReplaceShiireCode, the supplier
    ''' columns, ShiireCodeType, and the Shiire entries of DigitMethod and Digit.
    ''' </summary>
    Private Function GetShiireUseCode(ByVal strCode As String, ByVal row As DataRow) As String
        Dim num As Double
        Select Case SettingsMain.Setting().ReplaceShiireCode
            Case 0
            Case 1
                If IsNumeric(row.Item("仕入先摘要")) OrElse String.IsNullOrEmpty(RTrim(row.Item("仕入先摘要"))) Then
                    If String.IsNullOrEmpty(RTrim(row.Item("仕入先摘要"))) Then
                        num = 0
                    Else
                        num = Convert.ToDouble(CommonUtil.NumConv(row.Item("仕入先摘要")))
                    End If
                End If
            Case 2
                If IsNumeric(row.Item("仕入先予備摘要1")) OrElse String.IsNullOrEmpty(RTrim(row.Item("仕入先予備摘要1"))) Then
                    If String.IsNullOrEmpty(RTrim(row.Item("仕入先予備摘要1"))) Then
                        num = 0
                    Else
                        num = Convert.ToDouble(CommonUtil.NumConv(row.Item("仕入先予備摘要1")))
                    End If
                End If
            Case 3
                num = Convert.ToDouble(row.Item("仕入先予備数値1"))
        End Select
        Dim strSCode As String
        If num Then
            strSCode = Convert.ToString(num)
        Else
            strSCode = strCode
        End If
        If SettingsMain.Setting().ReplaceShiireCode OrElse HbInfo.ShiireCodeType = HbInfo.CodeType._4桁 Then
            Select Case SettingsMain.Setting().DigitMethod.Shiire
                Case CommonValue.DigitMethod.LeftZero
                    Return strSCode.PadLeft(SettingsMain.Setting().Digit.Shiire, "0")
                Case CommonValue.DigitMethod.LeftDelete
                    Return strSCode.Remove(0, Math.Min(strSCode.Length, SettingsMain.Setting().Digit.Shiire))
                Case Else
                    Return strSCode
            End Select
        Else
            Return strSCode
        End If
    End Function

    ''' <summary>
    ''' Returns the cyTanaSuu value of the first HbObj.Zai record that matches both the warehouse
    ''' and the product code.
    ''' </summary>
    Public Function GetZenTanaSu(ByVal intSouko As Integer, ByVal strSCode As String) As Double
        Try
            With HbObj.Zai
                ' ClearJoken drops conditions left by an earlier lookup, so that GetFirst filters
                ' only on the two conditions set next.
                .ClearJoken()
                .SetJokenSouko(intSouko)
                .SetJokenShohin(strSCode)
                .GetFirst()
                Return .cyTanaSuu
            End With
        Catch
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Copies HbObj.Tokshokou records that have at least one calculation field in use into
    ''' MST_TSSYO, keyed by 区分 = 1, code and product code. It updates an existing row and inserts a
    ''' new one otherwise. It returns -1 when the user cancels and 0 in every other case.
    ''' </summary>
    Public Function GetTokShohin(ByVal prg As frmProgress) As Integer
        Dim bolFirst As Boolean = True
        Dim intKbn As Integer
        Dim strCode, strSCode, sql As String
        Dim bolUpdate As Boolean
        ' ClearBuffer resets the record object before the first GetFirst call. The loop then walks
        ' the records in the order that GetFirst and GetNext return them.
        With HbObj.Tokshokou
            .ClearBuffer()
            Using mdb As New DatabaseAccess.MsMdb(SettingsMain.Setting().strConnectLink)
                mdb.BeginTransaction()
                ' The loop has no end test of its own. It stops only when an exception is caught,
                ' such as one raised by GetNext or by a database call, or when the user cancels.
                While True
                    Try
                        If bolFirst Then
                            bolFirst = False
                            .GetFirst()
                        Else
                            .GetNext()
                        End If
                        ' A record is copied only when at least one numeric, date or text use flag
                        ' equals 1. Continue While skips the progress update, so the bar counts
                        ' only records that reach the write step.
                        If Not (.lUseNumCalc1 = 1 OrElse .lUseNumCalc2 = 1 OrElse .lUseNumCalc3 = 1 OrElse .lUseNumCalc4 = 1 OrElse .lUseNumCalc5 = 1 OrElse .lUseNumCalc6 = 1 OrElse .lUseNumCalc7 = 1 OrElse .lUseNumCalc8 = 1 OrElse .lUseNumCalc8 = 1 OrElse .lUseNumCalc9 = 1 OrElse .lUseNumCalc10 = 1 OrElse .lUseNumCalc11 = 1 OrElse .lUseNumCalc12 = 1 OrElse .lUseDateCalc1 = 1 OrElse .lUseDateCalc2 = 1 OrElse .lUseDateCalc3 = 1 OrElse .lUseDateCalc4 = 1 OrElse .lUseDateCalc5 = 1 OrElse .lUseDateCalc6 = 1 OrElse .lUseDateCalc7 = 1 OrElse .lUseDateCalc8 = 1 OrElse .lUseStrCalc1 = 1 OrElse .lUseStrCalc2 = 1 OrElse .lUseStrCalc3 = 1 OrElse .lUseStrCalc4 = 1 OrElse .lUseStrCalc5 = 1 OrElse .lUseStrCalc6 = 1 OrElse .lUseStrCalc7 = 1 OrElse .lUseStrCalc8 = 1) Then
                            Continue While
                        End If
                        intKbn = 1
                        strCode = RTrim(.strMas1Code)
                        strSCode = RTrim(.strMas2Code)
                        ' This count chooses between UPDATE and INSERT, so one source record never
                        ' adds a second row with the same 区分, コード and 商品コード key.
                        sql = "SELECT COUNT(*) FROM MST_TSSYO WHERE 区分=1 AND コード=? AND 商品コード=?"
                        mdb.Parameters.Clear()
                        mdb.Parameters.Add("@コード", OleDbType.VarChar).Value = strCode
                        mdb.Parameters.Add("@商品コード", OleDbType.VarChar).Value = strSCode
                        ' Any count above zero means the row already exists, so the UPDATE
                        ' statement with its three extra key parameters is chosen.
                        If Convert.ToInt32(CommonUtil.Nz(mdb.ExecuteScalar(sql), Nothing)) > 0 Then
                            bolUpdate = True
                            sql = "UPDATE MST_TSSYO SET 区分=?,コード=?,商品コード=?,計算式ID=?,計算数値項目1=?,計算数値項目2=?,計算数値項目3=?,計算数値項目4=?,計算数値項目5=?,計算数値項目6=?,計算数値項目7=?,計算数値項目8=?,計算数値項目9=?,計算数値項目10=?,計算数値項目11=?,計算数値項目12=?, 計算日付項目1=?,計算日付項目2=?,計算日付項目3=?,計算日付項目4=?,計算日付項目5=?,計算日付項目6=?,計算日付項目7=?,計算文字項目1=?,計算文字項目2=?,計算文字項目3=?,計算文字項目4=?,計算文字項目5=?,計算文字項目6=?,計算文字項目7=?,計算文字項目8=?,予備日付1=?,予備日付2=?,予備日付3=?,予備日付4=?,予備日付5=?,予備数値1=?,予備数値2=?,予備数値3=?,予備数値4=?,予備数値5=?,予備数値1区分=?,予備数値2区分=?,予備数値3区分=?,予備数値4区分=?,予備数値5区分=?,予備摘要1=?,予備摘要2=?,予備摘要3=?,予備摘要4=?,予備摘要5=?,更新日=? WHERE 区分=? AND コード=? AND 商品コード=?"
                        Else
                            bolUpdate = False
                            sql = "INSERT INTO MST_TSSYO(区分,コード,商品コード,計算式ID,計算数値項目1,計算数値項目2,計算数値項目3,計算数値項目4,計算数値項目5,計算数値項目6,計算数値項目7,計算数値項目8,計算数値項目9,計算数値項目10,計算数値項目11,計算数値項目12, 計算日付項目1,計算日付項目2,計算日付項目3,計算日付項目4,計算日付項目5,計算日付項目6,計算日付項目7,計算文字項目1,計算文字項目2,計算文字項目3,計算文字項目4,計算文字項目5,計算文字項目6,計算文字項目7,計算文字項目8,予備日付1,予備日付2,予備日付3,予備日付4,予備日付5,予備数値1,予備数値2,予備数値3,予備数値4,予備数値5,予備数値1区分,予備数値2区分,予備数値3区分,予備数値4区分,予備数値5区分,予備摘要1,予備摘要2,予備摘要3,予備摘要4,予備摘要5,更新日) VALUES(?,?,?,?,?,?,?,?,?,?, ?,?,?,?,?,?,?,?,?,?, ?,?,?,?,?,?,?,?,?,?, ?,?,?,?,?,?,?,?,?,?, ?,?,?,?,?,?,?,?,?,?, ?,?)"
                        End If
                        ' OLE DB binds "?" placeholders by position, not by name. The order of the
                        ' Add calls below must therefore match the column order in both the UPDATE
                        ' and the INSERT statement, and a column added to the SQL needs a
                        ' parameter added at the same position.
                        mdb.Parameters.Clear()
                        mdb.Parameters.Add("@区分", OleDbType.VarChar).Value = intKbn
                        mdb.Parameters.Add("@コード", OleDbType.VarChar).Value = strCode
                        mdb.Parameters.Add("@商品コード", OleDbType.VarChar).Value = strSCode
                        mdb.Parameters.Add("@計算式ID", OleDbType.Integer).Value = .lCalc
                        mdb.Parameters.Add("@計算数値項目1", OleDbType.Decimal).Value = .dNumCalc1
                        mdb.Parameters.Add("@計算数値項目2", OleDbType.Decimal).Value = .dNumCalc2
                        mdb.Parameters.Add("@計算数値項目3", OleDbType.Decimal).Value = .dNumCalc3
                        mdb.Parameters.Add("@計算数値項目4", OleDbType.Decimal).Value = .dNumCalc4
                        mdb.Parameters.Add("@計算数値項目5", OleDbType.Decimal).Value = .dNumCalc5
                        mdb.Parameters.Add("@計算数値項目6", OleDbType.Decimal).Value = .dNumCalc6
                        mdb.Parameters.Add("@計算数値項目7", OleDbType.Decimal).Value = .dNumCalc7
                        mdb.Parameters.Add("@計算数値項目8", OleDbType.Decimal).Value = .dNumCalc8
                        mdb.Parameters.Add("@計算数値項目9", OleDbType.Decimal).Value = .dNumCalc9
                        mdb.Parameters.Add("@計算数値項目10", OleDbType.Decimal).Value = .dNumCalc10
                        mdb.Parameters.Add("@計算数値項目11", OleDbType.Decimal).Value = .dNumCalc11
                        mdb.Parameters.Add("@計算数値項目12", OleDbType.Decimal).Value = .dNumCalc12
                        mdb.Parameters.Add("@計算日付項目1", OleDbType.Date).Value = .dateDateCalc1
                        mdb.Parameters.Add("@計算日付項目2", OleDbType.Date).Value = .dateDateCalc2
                        mdb.Parameters.Add("@計算日付項目3", OleDbType.Date).Value = .dateDateCalc3
                        mdb.Parameters.Add("@計算日付項目4", OleDbType.Date).Value = .dateDateCalc4
                        mdb.Parameters.Add("@計算日付項目5", OleDbType.Date).Value = .dateDateCalc5
                        mdb.Parameters.Add("@計算日付項目6", OleDbType.Date).Value = .dateDateCalc6
                        mdb.Parameters.Add("@計算日付項目7", OleDbType.Date).Value = .dateDateCalc7
                        mdb.Parameters.Add("@計算文字項目1", OleDbType.VarChar).Value = RTrim(.strStrCalc1)
                        mdb.Parameters.Add("@計算文字項目2", OleDbType.VarChar).Value = RTrim(.strStrCalc2)
                        mdb.Parameters.Add("@計算文字項目3", OleDbType.VarChar).Value = RTrim(.strStrCalc3)
                        mdb.Parameters.Add("@計算文字項目4", OleDbType.VarChar).Value = RTrim(.strStrCalc4)
                        mdb.Parameters.Add("@計算文字項目5", OleDbType.VarChar).Value = RTrim(.strStrCalc5)
                        mdb.Parameters.Add("@計算文字項目6", OleDbType.VarChar).Value = RTrim(.strStrCalc6)
                        mdb.Parameters.Add("@計算文字項目7", OleDbType.VarChar).Value = RTrim(.strStrCalc7)
                        mdb.Parameters.Add("@計算文字項目8", OleDbType.VarChar).Value = RTrim(.strStrCalc8)
                        mdb.Parameters.Add("@予備日付1", OleDbType.Date).Value = .dateDumDat
                        mdb.Parameters.Add("@予備日付2", OleDbType.Date).Value = .dateDumDat2
                        mdb.Parameters.Add("@予備日付3", OleDbType.Date).Value = .dateDumDat3
                        mdb.Parameters.Add("@予備日付4", OleDbType.Date).Value = .dateDumDat4
                        mdb.Parameters.Add("@予備日付5", OleDbType.Date).Value = .dateDumDat5
                        mdb.Parameters.Add("@予備数値1", OleDbType.Decimal).Value = .dDumKg
                        mdb.Parameters.Add("@予備数値2", OleDbType.Decimal).Value = .dDumKg2
                        mdb.Parameters.Add("@予備数値3", OleDbType.Decimal).Value = .dDumKg3
                        mdb.Parameters.Add("@予備数値4", OleDbType.Decimal).Value = .dDumKg4
                        mdb.Parameters.Add("@予備数値5", OleDbType.Decimal).Value = .dDumKg5
                        mdb.Parameters.Add("@予備数値1区分", OleDbType.Integer).Value = .lDumKgKbn
                        mdb.Parameters.Add("@予備数値2区分", OleDbType.Integer).Value = .lDumKg2Kbn
                        mdb.Parameters.Add("@予備数値3区分", OleDbType.Integer).Value = .lDumKg3Kbn
                        mdb.Parameters.Add("@予備数値4区分", OleDbType.Integer).Value = .lDumKg4Kbn
                        mdb.Parameters.Add("@予備数値5区分", OleDbType.Integer).Value = .lDumKg5Kbn
                        mdb.Parameters.Add("@予備摘要1", OleDbType.VarChar).Value = RTrim(.strDumBuf)
                        mdb.Parameters.Add("@予備摘要2", OleDbType.VarChar).Value = RTrim(.strDumBuf2)
                        mdb.Parameters.Add("@予備摘要3", OleDbType.VarChar).Value = RTrim(.strDumBuf3)
                        mdb.Parameters.Add("@予備摘要4", OleDbType.VarChar).Value = RTrim(.strDumBuf4)
                        mdb.Parameters.Add("@予備摘要5", OleDbType.VarChar).Value = RTrim(.strDumBuf5)
                        mdb.Parameters.Add("@更新日", OleDbType.Date).Value = Now
                        ' Only the UPDATE statement has a WHERE clause. Its three placeholders
                        ' come after 更新日, so these parameters are appended last. They match the
                        ' key values that were just checked by COUNT(*).
                        If bolUpdate Then
                            mdb.Parameters.Add("@条件区分", OleDbType.Integer).Value = intKbn
                            mdb.Parameters.Add("@条件コード", OleDbType.VarChar).Value = strCode
                            mdb.Parameters.Add("@条件商品コード", OleDbType.VarChar).Value = strSCode
                        End If
                        If mdb.Execute(sql) < 0 Then
                            mdb.RollbackTransaction()
                            Exit Try
                        End If
                        mdb.CommitTransaction()
                    Catch ex As Exception
                        Exit While
                    End Try
                    ' DoEvents lets the form repaint and handle the cancel button between records.
                    ' Canceled is checked only here, after a record has been written.
                    prg.Value += 1
                    Application.DoEvents()
                    If prg.Canceled Then
                        Return -1
                    End If
                End While
            End Using
        End With
        ' Reached only after the loop exits through an exception, because this loop has no normal
        ' exit.
        Return 0
    End Function

    ''' <summary>
    ''' The record counts as existing when GetByCode for this warehouse and product code does not
    ''' throw. Any failure, including a lost connection, is reported as False.
    ''' </summary>
    Public Function ExistZaiData(ByVal intSokCode As Integer, ByVal strSCode As String) As Boolean
        Try
            HbObj.Zai.ClearJoken()
            HbObj.Zai.GetByCode(intSokCode, strSCode)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Looks up the product by code in HbObj.Sho. Any exception during the lookup is reported as
    ''' False.
    ''' </summary>
    Public Function ExistShohinData(ByVal strSCode As String) As Boolean
        Try
            HbObj.Sho.ClearJoken()
            HbObj.Sho.GetByCode(strSCode)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Integer overload that looks up the product by ID through GetByID instead of by code. It has
    ''' the same rule that any exception means False.
    ''' </summary>
    Public Function ExistShohinData(ByVal intSCode As Integer) As Boolean
        Try
            HbObj.Sho.ClearJoken()
            HbObj.Sho.GetByID(intSCode)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns lIriSuu for the product. When the lookup throws, it returns 1 so that callers using
    ''' the value as a multiplier or divisor still get a usable number.
    ''' </summary>
    Public Function GetIriSu(ByVal strSCode As String) As Integer
        Try
            HbObj.Sho.ClearJoken()
            HbObj.Sho.GetByCode(strSCode)
            Return HbObj.Sho.lIriSuu
        Catch ex As Exception
            Return 1
        End Try
    End Function

    ''' <summary>
    ''' Returns lKgHasuShori for the product, and 1 when the lookup throws. The fallback is the same
    ''' 1 as in GetIriSu, whatever that value stands for in the rounding setting.
    ''' </summary>
    Public Function GetHasuKbn(ByVal strSCode As String) As Integer
        Try
            HbObj.Sho.ClearJoken()
            HbObj.Sho.GetByCode(strSCode)
            Return HbObj.Sho.lKgHasuShori
        Catch ex As Exception
            Return 1
        End Try
    End Function

    ''' <summary>
    ''' Looks up the record by code in HbObj.Nou. The result is True only when GetByCode completes
    ''' without throwing.
    ''' </summary>
    Public Function ExistNounyuData(ByVal code As Integer) As Boolean
        Try
            HbObj.Nou.ClearJoken()
            HbObj.Nou.GetByCode(code)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 販売大臣の得意先マスタに得意先コードがあるか。検索の失敗は「なし」とする。
    ''' </summary>
    Public Function ExistTokuiData(ByVal code As String) As Boolean
        Try
            ' Each call opens its own connection to HbSqlServerConnectionString. The Using block
            ' closes that connection, even when the query throws and the Catch returns False.
            Using da As New SqlDbAccess(HbSqlServerConnectionString)
                da.Parameters.AddWithValue("@CODE", code)
                Return Convert.ToInt32(CommonUtil.Nz(da.ExecuteScalar("SELECT COUNT(*) FROM TOKUI WHERE CODE=@CODE;"), Nothing)) > 0
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 販売大臣の担当者マスタに担当者コードがあるか。検索の失敗は「なし」とする。
    ''' </summary>
    Public Function ExistTantoData(ByVal code As Integer) As Boolean
        Try
            Using da As New SqlDbAccess(HbSqlServerConnectionString)
                da.Parameters.AddWithValue("@CODE", code)
                Return Convert.ToInt32(CommonUtil.Nz(da.ExecuteScalar("SELECT COUNT(*) FROM TANTOU WHERE CODE=@CODE;"), Nothing)) > 0
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 取り込み済みの得意先分類1マスタ(MST_TOKUIBUN1)に分類コードがあるか。
    ''' </summary>
    Public Function ExistTokuiBun1(ByVal code As Integer) As Boolean
        ' This function has no Try, unlike the other Exist functions. A failure to open the
        ' connection or to run the query reaches the caller as an exception instead of False.
        Using mdb As New JetDbAccess(SettingsMain.Setting().strConnectLink)
            mdb.Parameters.Add("@コード", OleDbType.Integer).Value = code
            Return Convert.ToInt32(CommonUtil.Nz(mdb.ExecuteScalar("SELECT COUNT(*) FROM MST_TOKUIBUN1 WHERE コード=?"), Nothing)) > 0
        End Using
    End Function

    ''' <summary>
    ''' t_ItakuDen / t_ItakuDenMei の委託伝票を、委託元倉庫から委託先倉庫への倉庫移動伝票として販売大臣に
    ''' 追加する。金額は数量×単価。伝票が無ければ NothingDataException、キャンセルは CancelException
    ''' （どちらも全件ロールバック）。
    ''' </summary>
    Public Function HtItakuToHb(ByVal ds As DataSet) As Boolean
        Dim dtDen As DataTable = ds.Tables("t_ItakuDen")
        Dim dtMei As DataTable = ds.Tables("t_ItakuDenMei")
        ' The check runs before any transaction begins, so throwing here needs no rollback. A null
        ' or empty slip table is treated the same way.
        If dtDen Is Nothing OrElse dtDen.Rows.Count = 0 Then
            Throw New NothingDataException("データが1件もありませんでした。")
        End If

        ' All slips are written through the single HbObj.Souden object. ClearBuffer resets it at
        ' the start of each slip, so no field carries over from the previous slip.
        Dim sDenpyo As HBDENLib.Denpyo = HbObj.Souden
        Try
            Using cn As New JetDbAccess(SettingsMain.Setting().strConnectLink)
                Using f As New frmProgress(_ProgressBaseForm)
                    If _ShowProgressBar Then
                        f.ShowCancelButton = True
                        f.StatusText = "委託伝票を販売大臣に転送中です...."
                        f.Show()
                        f.Maximum = dtDen.Rows.Count
                    End If

                    ' One transaction covers every slip. A failure or cancel on any slip rolls
                    ' back the slips already added in this call as well.
                    Call BeginTrans()
                    With sDenpyo
                        For i As Integer = 0 To dtDen.Rows.Count - 1
                            Dim row As DataRow = dtDen.Rows(i)
                            .ClearBuffer()
                            .lNo = 0
                            ' Warehouse and staff codes pass through NumConv before
                            ' Convert.ToInt32. A value that NumConv cannot turn into a whole
                            ' number throws here and rolls back the whole batch.
                            .dateDenDate = Convert.ToDateTime(row("伝票日付"))
                            .lTan = Convert.ToInt32(CommonUtil.NumConv(Convert.ToString(row("担当者コード"))))
                            .lSouko = Convert.ToInt32(CommonUtil.NumConv(Convert.ToString(row("委託元コード"))))
                            .lNyuSouko = Convert.ToInt32(CommonUtil.NumConv(Convert.ToString(row("委託先コード"))))
                            .strTek = Convert.ToString(row("備考1"))
                            .strDumBuf = Convert.ToString(row("備考2"))

                            Dim mei As HBUJMEILib.UjmeiS = .Mei
                            Dim line As Integer = 1
                            ' Detail rows are linked to the slip by 伝票登録番号 = the slip's 登録番号 and
                            ' sorted by 行. The number is converted to an integer first, so the
                            ' filter string holds a numeric literal such as "伝票登録番号=15".
                            For Each meiRow As DataRow In dtMei.Select("伝票登録番号=" & Convert.ToInt32(row("登録番号")), "行")
                                Dim udMei As HBUJMEILib.Ujmei = mei.Item(line)
                                udMei.lMshu = Convert.ToInt32(Nz(meiRow("明細区分"), 0))
                                udMei.strSho = GetHbCode(cn, "MST_SYOHIN", "商品コード", Convert.ToString(meiRow("商品コード")))
                                udMei.strName = Convert.ToString(meiRow("商品名"))
                                udMei.dSuu = Convert.ToDouble(Nz(meiRow("数量"), 0))
                                udMei.cyTank = Convert.ToDecimal(Nz(meiRow("単価"), 0))
                                ' The amount is quantity times unit price, computed in Decimal.
                                ' For example, 3 × 120 gives 360, and a missing quantity or price
                                ' counts as 0, which gives 0.
                                udMei.cyKg = udMei.cyTank * CDec(udMei.dSuu)
                                udMei.strBikou = Convert.ToString(meiRow("備考"))
                                line += 1
                            Next
                            ' The slip is added before the cancel check, so the slip being
                            ' processed when the user cancels is already written. RollbackTrans in
                            ' the Catch removes it along with the earlier slips.
                            .AddNew()

                            f.Value = i + 1
                            Application.DoEvents()
                            ' Maximum is set only when the bar is shown, but Value and Canceled
                            ' are used in every case.
                            If f.Canceled Then Throw New CancelException("キャンセルされました。")
                        Next
                    End With
                    Call CommitTrans()
                End Using
            End Using
            Return True
        Catch ex As Exception
            Call RollbackTrans()
            Throw
        End Try
    End Function

End Class
