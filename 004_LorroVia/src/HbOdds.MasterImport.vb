' Part of the HbOdds class that finds the installed HSERP.EXE through a per-user registry key,
' records its product version in SettingsHbVer, and copies one master table from that system into
' the LINK.dat Jet database. GetHbMaster drives the import: it fetches the source rows with
' GetHbMastertable, can check product codes for duplicates, then builds one SQL statement per row
' with GetHbMasterSql and runs them all in a single JetDbAccess transaction. A frmProgress dialog
' owned by _ProgressBaseForm tracks the rows, is shown only when _ShowProgressBar is set, and lets
' the user cancel between rows. After a commit, WriteMasterEditDate stamps the import time for
' that master type through EditToXmlFile and in the in-memory HbMstLastDate.Setting.
Imports System.IO
Imports Common
Imports Microsoft.Win32
Imports Common.SettingsBase(Of Common.SettingsMain)
Imports System.Data.OleDb
Partial Public Class HbOdds
    Implements IDisposable


    ''' <summary>
    ''' Reads one column from the first row of a DataRow array, such as the result of
    ''' DataTable.Select, and returns its text. It returns an empty string when the array has no
    ''' rows, so callers cannot tell an empty match from an empty value. A DBNull cell also converts
    ''' to an empty string through ToString.
    ''' </summary>
    Private Function RecordValue(ByVal row() As DataRow, _
                                 ByVal columnName As String) As String


        ' Only element 0 is read; any further matching rows are ignored.
        If row.Length > 0 Then
            Return row(0)(columnName).ToString()
        Else
            Return ""
        End If


    End Function

    ''' <summary>
    ''' バージョン
    ''' </summary>
    Public Function GetBasePath(ByVal version As String) As String
        ' Builds HKEY_CURRENT_USER\Software\OHKEN\<version>\, reads its ServerLongPath value and
        ' appends \BIN\HSERP.EXE. For example, ServerLongPath C:\HP gives C:\HP\BIN\HSERP.EXE. The
        ' returned path is not checked for existence here; GetHbExeInfo does that.
        Try
            Dim dirPath As String
            Dim regKey As String
            Dim reg As String

            'HOMEPRO稼働フォルダを取得
            regKey = "Software\OHKEN\" & version & "\"

            '稼働管理キーから稼働フォルダ名取得
            Dim regkey1 As Microsoft.Win32.RegistryKey

            ' The key is opened read-only (writable = False).
            regkey1 = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(regKey, False)

            dirPath = Nothing
            If regkey1 IsNot Nothing Then
                ' If the value is absent, GetValue returns the "" default, and the result is then
                ' just \BIN\HSERP.EXE.
                reg = regkey1.GetValue("ServerLongPath", "").ToString
                dirPath = reg & "\BIN\HSERP.EXE"
            End If

            regkey1.Close()

            Return dirPath

        Catch ex As Exception
            ' Any exception raised while opening, reading or closing the key makes the method
            ' return an empty string instead of propagating.
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Returns True when filePath exists, after storing a two-part version number from the file's
    ''' product version in SettingsHbVer.Setting.HbVersion. Returns False and sets HbVersion to 0
    ''' when the file is missing. Exceptions from reading the version info are rethrown unchanged.
    ''' </summary>
    Public Function GetHbExeInfo(ByVal filePath As String) As Boolean


        Try
            If File.Exists(filePath) Then
                Dim info As FileVersionInfo = FileVersionInfo.GetVersionInfo(filePath)
                ' The Console.WriteLine calls only dump version fields for diagnostics; they do
                ' not affect the result or any setting.
                Console.WriteLine("FileVersion:{0}", info.FileVersion)

                ' Concatenates the product major part with the first digit of the minor part
                ' before NumConv converts it. For example, product version 8.12 gives "8" & "1" =
                ' "81", and 8.5 gives "85".
                Common.SettingsHbVer.Setting.HbVersion = Common.CommonUtil.NumConv(info.ProductMajorPart.ToString & Common.CommonUtil.Left(info.ProductMinorPart.ToString, 1))

                Console.WriteLine("FileMajorPart:{0}", info.FileMajorPart)
                Console.WriteLine("FileMinorPart:{0}", info.FileMinorPart)
                Console.WriteLine("FilePrivatePart:{0}", info.FilePrivatePart)
                Console.WriteLine("FileBuildPart:{0}", info.FileBuildPart)
                Console.WriteLine("PrivateBuild:{0}", info.PrivateBuild)
                Console.WriteLine("SpecialBuild:{0}", info.SpecialBuild)
                Console.WriteLine("FileDescription:{0}", info.FileDescription)
                Console.WriteLine("LegalCopyright:{0}", info.LegalCopyright)
                Console.WriteLine("CompanyName:{0}", info.CompanyName)
                Console.WriteLine("Comments:{0}", info.Comments)
                Console.WriteLine("InternalName:{0}", info.InternalName)
                Console.WriteLine("Language:{0}", info.Language)
                Console.WriteLine("LegalTrademarks:{0}", info.LegalTrademarks)
                Console.WriteLine("OriginalFilename:{0}", info.OriginalFilename)
                Console.WriteLine("ProductName:{0}", info.ProductName)
                Console.WriteLine("ProductVersion:{0}", info.ProductVersion)
                Console.WriteLine("ProductMajorPart:{0}", info.ProductMajorPart)
                Console.WriteLine("ProductMinorPart:{0}", info.ProductMinorPart)
                Console.WriteLine("ProductPrivatePart:{0}", info.ProductPrivatePart)
                Console.WriteLine("ProductBuildPart:{0}", info.ProductBuildPart)

            Else
                ' Resetting to 0 ensures that a stale version from an earlier successful call does
                ' not survive a missing file.
                Common.SettingsHbVer.Setting.HbVersion = 0
                Return False
            End If

            Return True

        Catch ex As Exception
            Throw
        End Try


    End Function

#Region "マスタ取り込み"
    ''' <summary>
    ''' マスタを取得する
    ''' </summary>
    Public Function GetHbMaster(ByVal master As CommonValue.MasterType, _
                                 ByVal isAllUpdate As Boolean, _
                                 ByRef updCnt As Integer) As Integer
        ' Return codes: 1 = all rows written and committed, -1 = cancelled by the user (nothing
        ' kept), -2 = the source table has no rows. updCnt receives the number of rows processed
        ' on success and 0 otherwise.
        Dim sql As String = ""

        Dim title As String
        Dim titles As Dictionary(Of CommonValue.MasterType, String) = GetTitle()
        ' The dictionary indexer throws KeyNotFoundException if GetTitle has no entry for this
        ' master type, before any data is fetched.
        title = titles(master)
        Dim dt As DataTable

        dt = GetHbMastertable(master, isAllUpdate, "")


        ' updCnt is cleared before any early return, so the -2 and -1 paths both leave it at 0.
        updCnt = 0

        If dt IsNot Nothing Then
            If dt.Rows.Count <= 0 Then
                Return -2
            End If
        End If

        ' The same progress form is reused for the duplicate check and for the write pass. Its
        ' Maximum equals the row count in both passes.
        Using msgfrm As New frmProgress(_ProgressBaseForm)
            msgfrm.ShowCancelButton = True
            msgfrm.Maximum = dt.Rows.Count

            If _ShowProgressBar Then
                msgfrm.Show()
            End If

            '重複チェック
            If SettingsMain.Setting.DuplicateCodeCheck _
                AndAlso SettingsMain.Setting.ReplaceSyoCode <> CommonValue.ReplaceSyoCode.AddMark _
                AndAlso master = CommonValue.MasterType.Syohin Then
                ' The duplicate check runs only for the product master, only when
                ' DuplicateCodeCheck is on, and only when ReplaceSyoCode is not AddMark. Its
                ' purpose is to reject the whole import before any SQL runs.
                msgfrm.StatusText = "重複コードをチェック中です...."
                Dim useCodeList As New List(Of String)
                Dim warningCodeList As New List(Of String)
                For Each row As DataRow In dt.Rows

                    Try
                        Dim useCode As String = String.Empty
                        Dim code As String = String.Empty
                        ' CODE is trimmed before conversion, so codes that differ only by
                        ' surrounding spaces are treated as the same source code.
                        code = Trim(Convert.ToString(row.Item("CODE")))
                        If HbInfo.SyohinCodeType = HbInfo.CodeType.Ank OrElse _
                            Not SettingsMain.Setting.CodeGetNumeric Then
                            ' Text codes are compared after the same quoting used for SQL: single
                            ' quotes are doubled and commas removed. So "A,1" and "A1" count as
                            ' duplicates.
                            useCode = GetSyohinUseCode(code, row).Replace("'", "''").Replace(",", "")
                        Else
                            ' Numeric codes are normalised through Decimal, so "007" and "7" both
                            ' become "7" and collide. A non-numeric code throws here and ends the
                            ' whole import.
                            useCode = Convert.ToDecimal(GetSyohinUseCode(code, row)).ToString
                        End If

                        If useCodeList.Contains(useCode) Then
                            '重複
                            warningCodeList.Add(String.Concat(code, "　→　", useCode))
                        Else
                            useCodeList.Add(useCode)
                        End If

                    Catch ex As Exception
                        Throw
                    End Try

                    ' DoEvents after each row keeps the dialog responsive, so a Cancel click is
                    ' seen at the check that follows.
                    msgfrm.Value = msgfrm.Value + 1
                    Application.DoEvents()

                    If msgfrm.Canceled Then
                        Return -1
                    End If
                Next

                ' All duplicates are collected first and reported together, one per line, in the
                ' exception message.
                If warningCodeList.Count > 0 Then
                    '重複が存在する場合はSQL処理を行わない。
                    Throw New DuplicateCodeException(String.Join(vbCrLf, warningCodeList.ToArray))
                End If

            End If

            ' The progress value is reset because the write pass counts the same rows again from
            ' zero.
            msgfrm.Value = 0
            msgfrm.StatusText = title & "を取得中です...."

            '更新作業
            Using Link As New JetDbAccess(SettingsMain.Setting.DBFolder & "LINK.dat")
                Try
                    ' A single transaction wraps every row, so a failure or cancel part-way leaves
                    ' LINK.dat unchanged.
                    Link.BeginTransaction()
                    Dim idx As Integer = 1
                    ' TickCount is sampled only to log the elapsed time after the commit.
                    Dim stm As Integer = Environment.TickCount

                    Dim chkDelim As Boolean = False

                    For Each row As DataRow In dt.Rows
                        Dim value As String = ""
                        ' GetHbMasterSql builds the statement for one row. value carries row text
                        ' that is used only in the error message.
                        sql = GetHbMasterSql(row, master, chkDelim, value)


                        ' When chkDelim is True after the call, this row's SQL is not executed and
                        ' the flag is cleared for the next row. The row is still counted in idx
                        ' and in the progress bar.
                        If chkDelim Then
                            chkDelim = False
                        Else
                            ' A negative result from Execute aborts the import. The
                            ' MasterException message names the 1-based row number, for example
                            ' "3件目", followed by value and Link.myError. The catch below rolls
                            ' back before rethrowing.
                            If Link.Execute(sql) < 0 Then
                                Throw New MasterException(idx & "件目 " & value & vbCrLf & vbCrLf & Link.myError)
                            End If
                        End If

                        ' Cancellation is checked after each row's statement has run. That row is
                        ' discarded by the rollback along with all earlier ones.
                        If msgfrm.Canceled Then
                            Link.RollbackTransaction()
                            updCnt = 0
                            Return -1
                        End If

                        idx = idx + 1
                        msgfrm.Value = msgfrm.Value + 1
                        Application.DoEvents()
                    Next
                    ' Commit happens before WriteMasterEditDate, so an import date is recorded
                    ' only for data that was actually committed.
                    Link.CommitTransaction()

                    ' The elapsed milliseconds are also shown in seconds by letting VB convert the
                    ' string back to a number before dividing. For example, 2500 ms logs
                    ' "2500ミリ秒(2.5秒)".
                    Console.WriteLine("処理時間：" & (Environment.TickCount - stm).ToString & "ミリ秒(" & (Environment.TickCount - stm).ToString / 1000 & "秒)")

                    WriteMasterEditDate(master)
                    ' idx started at 1 and was incremented once per row, so idx - 1 equals the
                    ' number of rows in dt, including rows skipped through chkDelim.
                    updCnt = idx - 1
                    Return 1
                Catch ex As Exception
                    ' Any exception, including a MasterException from this block, rolls back the
                    ' transaction and propagates to the caller. The progress form is disposed by
                    ' its Using block.
                    Link.RollbackTransaction()
                    Throw
                End Try
            End Using
        End Using
    End Function

    ''' <summary>
    ''' For each listed master type, writes the current time as an ISO 8601 sortable string (format
    ''' "s", yyyy-MM-ddTHH:mm:ss) under a type-specific key, and also sets the matching DateTime
    ''' property in memory. Master types with no Case record nothing. DateTime.Now is read
    ''' separately for the file and for the property, so the two values can differ slightly.
    ''' </summary>
    Private Function WriteMasterEditDate(ByVal master As CommonValue.MasterType) As Boolean
        Select Case master
            Case CommonValue.MasterType.Syohin
                ' The key string passed to EditToXmlFile and the property set on the next line
                ' must name the same setting. ReadMasterEditDate looks values up by these same key
                ' strings.
                SettingsBase(Of HbMstLastDate).EditToXmlFile("SyoMstLastDate", DateTime.Now.ToString("s"))
                HbMstLastDate.Setting.SyoMstLastDate = DateTime.Now
            Case CommonValue.MasterType.Shiire
                SettingsBase(Of HbMstLastDate).EditToXmlFile("ShiMstLastDate", DateTime.Now.ToString("s"))
                HbMstLastDate.Setting.ShiMstLastDate = DateTime.Now
            Case CommonValue.MasterType.Tokui
                SettingsBase(Of HbMstLastDate).EditToXmlFile("TokMstLastDate", DateTime.Now.ToString("s"))
                HbMstLastDate.Setting.TokMstLastDate = DateTime.Now
            Case CommonValue.MasterType.Souko
                SettingsBase(Of HbMstLastDate).EditToXmlFile("SoukoMstLastDate", DateTime.Now.ToString("s"))
                HbMstLastDate.Setting.SoukoMstLastDate = DateTime.Now
            Case CommonValue.MasterType.Tanto
                SettingsBase(Of HbMstLastDate).EditToXmlFile("TanMstLastDate", DateTime.Now.ToString("s"))
                HbMstLastDate.Setting.TanMstLastDate = DateTime.Now
            Case CommonValue.MasterType.TantoBun1
                SettingsBase(Of HbMstLastDate).EditToXmlFile("TanBun1LastDate", DateTime.Now.ToString("s"))
                HbMstLastDate.Setting.TanBun1LastDate = DateTime.Now
            Case CommonValue.MasterType.SyohinBun1
                SettingsBase(Of HbMstLastDate).EditToXmlFile("SyoBun1LastDate", DateTime.Now.ToString("s"))
                HbMstLastDate.Setting.SyoBun1LastDate = DateTime.Now
            Case CommonValue.MasterType.SyohinBun2
                SettingsBase(Of HbMstLastDate).EditToXmlFile("SyoBun2LastDate", DateTime.Now.ToString("s"))
                HbMstLastDate.Setting.SyoBun2LastDate = DateTime.Now
            Case CommonValue.MasterType.SyohinBun3
                SettingsBase(Of HbMstLastDate).EditToXmlFile("SyoBun3LastDate", DateTime.Now.ToString("s"))
                HbMstLastDate.Setting.SyoBun3LastDate = DateTime.Now
            Case CommonValue.MasterType.SyohinBun4
                SettingsBase(Of HbMstLastDate).EditToXmlFile("SyoBun4LastDate", DateTime.Now.ToString("s"))
                HbMstLastDate.Setting.SyoBun4LastDate = DateTime.Now
            Case CommonValue.MasterType.SyohinBun5
                SettingsBase(Of HbMstLastDate).EditToXmlFile("SyoBun5LastDate", DateTime.Now.ToString("s"))
                HbMstLastDate.Setting.SyoBun5LastDate = DateTime.Now
            Case CommonValue.MasterType.TokuiBun1
                SettingsBase(Of HbMstLastDate).EditToXmlFile("TokBun1MstLastDate", DateTime.Now.ToString("s"))
                HbMstLastDate.Setting.TokBun1MstLastDate = DateTime.Now
            Case CommonValue.MasterType.TokuiBun2
                SettingsBase(Of HbMstLastDate).EditToXmlFile("TokBun2MstLastDate", DateTime.Now.ToString("s"))
                HbMstLastDate.Setting.TokBun2MstLastDate = DateTime.Now
            Case CommonValue.MasterType.TokuiBun3
                SettingsBase(Of HbMstLastDate).EditToXmlFile("TokBun3MstLastDate", DateTime.Now.ToString("s"))
                HbMstLastDate.Setting.TokBun3MstLastDate = DateTime.Now
            Case CommonValue.MasterType.TokuiBun4
                SettingsBase(Of HbMstLastDate).EditToXmlFile("TokBun4MstLastDate", DateTime.Now.ToString("s"))
                HbMstLastDate.Setting.TokBun4MstLastDate = DateTime.Now
            Case CommonValue.MasterType.TokuiBun5
                SettingsBase(Of HbMstLastDate).EditToXmlFile("TokBun5MstLastDate", DateTime.Now.ToString("s"))
                HbMstLastDate.Setting.TokBun5MstLastDate = DateTime.Now
            Case CommonValue.MasterType.ShiireBun1
                ' The supplier-classification keys are spelled "...MstLasDate". The property names
                ' and ReadMasterEditDate use the same spelling, so any rename must change all
                ' three places together.
                SettingsBase(Of HbMstLastDate).EditToXmlFile("ShiBun1MstLasDate", DateTime.Now.ToString("s"))
                HbMstLastDate.Setting.ShiBun1MstLasDate = DateTime.Now
            Case CommonValue.MasterType.ShiireBun2
                SettingsBase(Of HbMstLastDate).EditToXmlFile("ShiBun2MstLasDate", DateTime.Now.ToString("s"))
                HbMstLastDate.Setting.ShiBun2MstLasDate = DateTime.Now
            Case CommonValue.MasterType.ShiireBun3
                SettingsBase(Of HbMstLastDate).EditToXmlFile("ShiBun3MstLasDate", DateTime.Now.ToString("s"))
                HbMstLastDate.Setting.ShiBun3MstLasDate = DateTime.Now
            Case CommonValue.MasterType.ShiireBun4
                SettingsBase(Of HbMstLastDate).EditToXmlFile("ShiBun4MstLasDate", DateTime.Now.ToString("s"))
                HbMstLastDate.Setting.ShiBun4MstLasDate = DateTime.Now
            Case CommonValue.MasterType.ShiireBun5
                SettingsBase(Of HbMstLastDate).EditToXmlFile("ShiBun5MstLasDate", DateTime.Now.ToString("s"))
                HbMstLastDate.Setting.ShiBun5MstLasDate = DateTime.Now
            Case CommonValue.MasterType.Bumon1
                SettingsBase(Of HbMstLastDate).EditToXmlFile("Bumon1MstLastDate", DateTime.Now.ToString("s"))
                HbMstLastDate.Setting.Bumon1MstLastDate = DateTime.Now
            Case CommonValue.MasterType.Bumon2
                SettingsBase(Of HbMstLastDate).EditToXmlFile("Bumon2MstLastDate", DateTime.Now.ToString("s"))
                HbMstLastDate.Setting.Bumon2MstLastDate = DateTime.Now
            Case CommonValue.MasterType.Bumon3
                SettingsBase(Of HbMstLastDate).EditToXmlFile("Bumon3MstLastDate", DateTime.Now.ToString("s"))
                HbMstLastDate.Setting.Bumon3MstLastDate = DateTime.Now
            Case CommonValue.MasterType.Bumon4
                SettingsBase(Of HbMstLastDate).EditToXmlFile("Bumon4MstLastDate", DateTime.Now.ToString("s"))
                HbMstLastDate.Setting.Bumon4MstLastDate = DateTime.Now
            Case CommonValue.MasterType.Bumon5
                SettingsBase(Of HbMstLastDate).EditToXmlFile("Bumon5MstLastDate", DateTime.Now.ToString("s"))
                HbMstLastDate.Setting.Bumon5MstLastDate = DateTime.Now

                '販売
            Case CommonValue.MasterType.Nounyu
                ' The sales-related masters (delivery, price history, price table) follow the same
                ' pattern: one key per type.
                SettingsBase(Of HbMstLastDate).EditToXmlFile("NouMstLastDate", DateTime.Now.ToString("s"))
                HbMstLastDate.Setting.NouMstLastDate = DateTime.Now
            Case CommonValue.MasterType.TankRireki
                SettingsBase(Of HbMstLastDate).EditToXmlFile("TankRirekiMstLastDate", DateTime.Now.ToString("s"))
                HbMstLastDate.Setting.TankRirekiMstLastDate = DateTime.Now
            Case CommonValue.MasterType.TankHyo
                SettingsBase(Of HbMstLastDate).EditToXmlFile("TankHyoMstLastDate", DateTime.Now.ToString("s"))
                HbMstLastDate.Setting.TankHyoMstLastDate = DateTime.Now
                '在庫
            Case CommonValue.MasterType.Zaiko
                SettingsBase(Of HbMstLastDate).EditToXmlFile("ZaikoMstLastDate", DateTime.Now.ToString("s"))
                HbMstLastDate.Setting.ZaikoMstLastDate = DateTime.Now
            Case CommonValue.MasterType.TokShoCalc
                ' The key is spelled TokSyoCalc, while the enum member is TokShoCalc; the key
                ' string, not the enum name, is what is stored.
                SettingsBase(Of HbMstLastDate).EditToXmlFile("TokSyoCalcMstLastDate", DateTime.Now.ToString("s"))
                HbMstLastDate.Setting.TokSyoCalcMstLastDate = DateTime.Now
            Case CommonValue.MasterType.TokShoYobi
                SettingsBase(Of HbMstLastDate).EditToXmlFile("TokSyoYobiMstLastDate", DateTime.Now.ToString("s"))
                HbMstLastDate.Setting.TokSyoYobiMstLastDate = DateTime.Now
            Case CommonValue.MasterType.Unit
                SettingsBase(Of HbMstLastDate).EditToXmlFile("UnitMstLastDate", DateTime.Now.ToString("s"))
                HbMstLastDate.Setting.UnitMstLastDate = DateTime.Now
        End Select
    End Function

    ''' <summary>
    ''' マスタ更新日付を取得する
    ''' </summary>
    Private Function ReadMasterEditDate(ByVal master As CommonValue.MasterType) As Boolean
        ' Each Case asks ReadToXmlFile for one stored key. Most key names are the same strings
        ' WriteMasterEditDate uses, so a key renamed in one Select must be renamed in the other to
        ' keep reads finding the written value.
        Select Case master
            Case CommonValue.MasterType.Syohin
                SettingsBase(Of HbMstLastDate).ReadToXmlFile("SyoMstLastDate")
            Case CommonValue.MasterType.Shiire
                SettingsBase(Of HbMstLastDate).ReadToXmlFile("ShiMstLastDate")
            Case CommonValue.MasterType.Tokui
                SettingsBase(Of HbMstLastDate).ReadToXmlFile("TokMstLastDate")
            Case CommonValue.MasterType.Souko
                SettingsBase(Of HbMstLastDate).ReadToXmlFile("SyoMstLastDate")
            Case CommonValue.MasterType.Tanto
                SettingsBase(Of HbMstLastDate).ReadToXmlFile("TanMstLastDate")
            Case CommonValue.MasterType.TantoBun1
                SettingsBase(Of HbMstLastDate).ReadToXmlFile("TanBun1LastDate")
            Case CommonValue.MasterType.SyohinBun1
                SettingsBase(Of HbMstLastDate).ReadToXmlFile("SyoBun1LastDate")
            Case CommonValue.MasterType.SyohinBun2
                SettingsBase(Of HbMstLastDate).ReadToXmlFile("SyoBun2LastDate")
            Case CommonValue.MasterType.SyohinBun3
                SettingsBase(Of HbMstLastDate).ReadToXmlFile("SyoBun3LastDate")
            Case CommonValue.MasterType.SyohinBun4
                SettingsBase(Of HbMstLastDate).ReadToXmlFile("SyoBun4LastDate")
            Case CommonValue.MasterType.SyohinBun5
                SettingsBase(Of HbMstLastDate).ReadToXmlFile("SyoBun5LastDate")

            Case CommonValue.MasterType.TokuiBun1
                SettingsBase(Of HbMstLastDate).ReadToXmlFile("TokBun1MstLastDate")
            Case CommonValue.MasterType.TokuiBun2
                SettingsBase(Of HbMstLastDate).ReadToXmlFile("TokBun2MstLastDate")
            Case CommonValue.MasterType.TokuiBun3
                SettingsBase(Of HbMstLastDate).ReadToXmlFile("TokBun3MstLastDate")
            Case CommonValue.MasterType.TokuiBun4
                SettingsBase(Of HbMstLastDate).ReadToXmlFile("TokBun4MstLastDate")
            Case CommonValue.MasterType.TokuiBun5
                SettingsBase(Of HbMstLastDate).ReadToXmlFile("TokBun5MstLastDate")

            Case CommonValue.MasterType.ShiireBun1
                SettingsBase(Of HbMstLastDate).ReadToXmlFile("ShiBun1MstLasDate")
            Case CommonValue.MasterType.ShiireBun2
                SettingsBase(Of HbMstLastDate).ReadToXmlFile("ShiBun2MstLasDate")
            Case CommonValue.MasterType.ShiireBun3
                SettingsBase(Of HbMstLastDate).ReadToXmlFile("ShiBun3MstLasDate")
            Case CommonValue.MasterType.ShiireBun4
                SettingsBase(Of HbMstLastDate).ReadToXmlFile("ShiBun4MstLasDate")
            Case CommonValue.MasterType.ShiireBun5
                SettingsBase(Of HbMstLastDate).ReadToXmlFile("ShiBun5MstLasDate")

            Case CommonValue.MasterType.Bumon1
                SettingsBase(Of HbMstLastDate).ReadToXmlFile("Bumon1MstLastDate")
            Case CommonValue.MasterType.Bumon2
                SettingsBase(Of HbMstLastDate).ReadToXmlFile("Bumon2MstLastDate")
            Case CommonValue.MasterType.Bumon3
                SettingsBase(Of HbMstLastDate).ReadToXmlFile("Bumon3MstLastDate")
            Case CommonValue.MasterType.Bumon4
                SettingsBase(Of HbMstLastDate).ReadToXmlFile("Bumon4MstLastDate")
            Case CommonValue.MasterType.Bumon5
                SettingsBase(Of HbMstLastDate).ReadToXmlFile("Bumon5MstLastDate")

                '販売
            Case CommonValue.MasterType.Nounyu
                ' Sales and inventory masters are looked up by the same keys under which
                ' WriteMasterEditDate stores them.
                SettingsBase(Of HbMstLastDate).ReadToXmlFile("NouMstLastDate")
            Case CommonValue.MasterType.TankRireki
                SettingsBase(Of HbMstLastDate).ReadToXmlFile("TankRirekiMstLastDate")
            Case CommonValue.MasterType.TankHyo
                SettingsBase(Of HbMstLastDate).ReadToXmlFile("TankHyoMstLastDate")
                '在庫
            Case CommonValue.MasterType.Zaiko
                SettingsBase(Of HbMstLastDate).ReadToXmlFile("ZaikoMstLastDate")
            Case CommonValue.MasterType.Unit
                SettingsBase(Of HbMstLastDate).ReadToXmlFile("UnitMstLastDate")
        End Select

    End Function

#End Region

End Class
