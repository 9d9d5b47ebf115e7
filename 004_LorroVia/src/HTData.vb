' Loads a comma-separated file into the database in two stages. ToDB parses the file into a
' DataTable through TxtToDatatable and picks one of five record kinds by comparing the file's name
' with the configured HtRecvFiles names. It then opens that kind's Temp object, calls Delete and
' adds every row inside one transaction. AddTmpData does not read the file; its name only selects
' a TMP_ table, which is merged into the matching t_Ht table in the LINK.dat Jet database. The
' merge is a grouped bulk insert when the target is empty, otherwise an update of matching rows
' followed by an insert of the rest. In the tanaorosi application type both stages force each
' quantity to 1.
Imports Common

Public Class HTData
    ''' <summary>
    ''' Only the FilePath setter writes this field, so it always holds a path that existed at the
    ''' moment it was set.
    ''' </summary>
    Private _FilePath As String
    ''' <summary>
    ''' When False, the first line is data and the columns are named F1, F2 and so on; ToDB reads
    ''' every column by those names.
    ''' </summary>
    Private _IsHeaderTitle As Boolean = False

    ''' <summary>
    ''' 取得するデータがあるファイルのパス
    ''' </summary>
    Public Property FilePath() As String
        Get
            Return _FilePath
        End Get
        Set(ByVal value As String)
            ' Existence is checked only here; a file removed afterwards makes the TextFieldParser
            ' constructor throw at read time instead.
            If System.IO.File.Exists(value) Then
                _FilePath = value
            Else
                Throw New ApplicationException("不正なパスが指定されました。")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Read only inside TxtToDatatable, so it must be set before ToDB is called to have any effect.
    ''' </summary>
    Public Property IsHeaderTitle() As Boolean
        Get
            Return _IsHeaderTitle
        End Get
        Set(ByVal value As Boolean)
            _IsHeaderTitle = value
        End Set
    End Property

    '初期化メソッド
    Public Sub New(ByVal filePath As String)
        ' Assigning through the property means a missing file throws ApplicationException here and
        ' no instance is returned.
        Me.FilePath = filePath
    End Sub

    ''' <summary>
    ''' Csvファイルをインポートする
    ''' </summary>
    ''' <remarks>
    ''' TextFieldParserオブジェクトは、コンストラクタの２番目の引数を省略した場合、UTF-8と判断する
    ''' </remarks>
    Private Function TxtToDatatable() As DataTable

        ' Builds an all-string table. The first line sets the column count and becomes either the
        ' column names (header mode) or the first row, and each later line becomes one row. Code
        ' page 932 is the Japanese Shift-JIS encoding. An empty file returns a table with no
        ' columns and no rows, which ToDB treats as nothing to import.
        Dim dt As New DataTable
        '第二引数にファイルのエンコーディングを指定する
        Using parser As New Microsoft.VisualBasic.FileIO.TextFieldParser(Me.FilePath, System.Text.Encoding.GetEncoding(932))
            'フィールドが文字で区切られているとする
            parser.TextFieldType = FileIO.FieldType.Delimited
            'デリミタは","とする
            parser.Delimiters = New String() {","}
            'フィールドが引用符で囲まれているか調べる
            parser.HasFieldsEnclosedInQuotes = True
            ' Fields are trimmed, so a padded value such as " A1 " arrives as "A1". Quoted fields
            ' may contain commas without being split.
            parser.TrimWhiteSpace = True

            'Fieldsを読込み
            Dim Fields As String() = parser.ReadFields()
            ' ReadFields gives Nothing when there is no line left, so an empty file ends here with
            ' a column-less table.
            If Fields Is Nothing Then
                Return dt
            End If

            '１行目はタイトル行として扱う場合
            If Me.IsHeaderTitle = True Then
                'フィールドをカラムとし列を追加
                For Each column As String In Fields
                    ' Each header text becomes a column name; a repeated name makes Columns.Add
                    ' throw DuplicateNameException, and header names other than F1, F2… leave ToDB
                    ' unable to find the columns it reads.
                    dt.Columns.Add(column)

                Next

            Else
                'フィールドをカラムとし列追加　数値カウンタにしておく
                For i As Integer = 1 To Fields.Length
                    ' Numbering starts at 1: a first line of 11 fields gives F1 to F11, the width
                    ' the Uri and Shi branches of ToDB read outside tanaorosi mode.
                    dt.Columns.Add("F" & i)

                Next

                ' Without a header the first line is real data, so it is stored as the first row
                ' rather than dropped.
                dt.Rows.Add(Fields)
            End If

            'フラグ
            Dim isFirst As Boolean = True

            'データ行をデータテーブルへ追加
            While Not parser.EndOfData
                'フラグが真なら、行の読込みをスルーする
                If isFirst = True Then
                    ' This first pass only clears the flag and reads nothing, so EndOfData is
                    ' unchanged and the next pass reads the line after the first; no line is lost.
                    isFirst = False
                Else
                    Fields = parser.ReadFields()
                    ' A line with fewer fields than columns leaves the remaining columns DBNull,
                    ' which ToDB's IsNull checks turn into Nothing; a line with more fields than
                    ' columns makes Rows.Add throw ArgumentException.
                    dt.Rows.Add(Fields)
                End If
            End While
            ' Returning from inside Using still disposes the parser and closes the file.
            Return dt
        End Using

    End Function

    ''' <summary>
    ''' データをtmpへ登録する
    ''' </summary>
    Public Function ToDB() As Boolean
        ' Returns True when the file has no rows or all of its rows were added and committed.
        ' Returns False when a non-empty file's name matches none of the five configured names.
        ' Every failure, including a missing column and conversion or database errors, reaches the
        ' caller as an exception through the Catch below.
        Try

            Dim dt As New DataTable
            dt = TxtToDatatable()

            ' The culture matters for the "yyyy/MM/dd" parse: "/" in a custom format stands for
            ' the culture's date separator, so under a culture whose separator is not "/" that
            ' parse returns False and DenDate gets Nothing.
            Dim ci As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture

            '行が存在する場合
            If dt.Rows.Count > 0 Then

                ' Only the name part is compared, so the folder holding the file has no effect on
                ' which branch runs.
                Dim fName As String = System.IO.Path.GetFileName(Me.FilePath)

                '売上データの場合
                If fName = SettingsMain.Setting.HtRecvFiles.Uri Then

                    ' Delete runs before BeginTransaction, outside the transaction that the Add
                    ' calls share; an exception inside the loop skips Commit and leaves the object
                    ' to Dispose at the end of the Using.
                    Using uriage As New HtUriage(HtUriage.TableType.Temp)
                        uriage.Delete()
                        'トランザクション開始
                        uriage.BeginTransaction()
                        '伝票ヘッダーテーブル明細クラスへ追加
                        Dim dr As DataRow
                        Dim dd As Date
                        For Each dr In dt.Rows
                            ' F1, F2 and F3 are joined before parsing, so together they must form
                            ' exactly 14 digits; for example pieces of 8, 4 and 2 characters join
                            ' into one 14-character string. Any other length or a non-digit makes
                            ' TryParseExact return False and InputDate gets Nothing.
                            If Date.TryParseExact(dr("F1").ToString() & dr("F2").ToString() & dr("F3").ToString(), "yyyyMMddHHmmss", ci, Globalization.DateTimeStyles.None, dd) = True Then
                                uriage.InputDate = dd
                            Else
                                uriage.InputDate = Nothing
                            End If
                            ' Codes stay as strings; a DBNull left by a short line becomes Nothing
                            ' rather than an empty string.
                            uriage.TerminalNo = If(dr.IsNull("F4"), Nothing, Convert.ToString(dr("F4")))
                            If Date.TryParseExact(dr("F5").ToString(), "yyyy/MM/dd", ci, Globalization.DateTimeStyles.None, dd) = True Then
                                uriage.DenDate = dd
                            Else
                                uriage.DenDate = Nothing
                            End If
                            ' DenNo is always 0 in this branch; no slip number is taken from the
                            ' file.
                            uriage.DenNo = 0
                            uriage.TantoCode = If(dr.IsNull("F6"), Nothing, Convert.ToString(dr("F6")))
                            uriage.SoukoCode = If(dr.IsNull("F7"), Nothing, Convert.ToString(dr("F7")))
                            uriage.TokuiCode = If(dr.IsNull("F8"), Nothing, Convert.ToString(dr("F8")))
                            uriage.SyohinCode = If(dr.IsNull("F9"), Nothing, Convert.ToString(dr("F9")))

                            ' The field layout shifts with the application type: in tanaorosi mode
                            ' F10 is the unit price and the quantity is fixed at 1; otherwise F10
                            ' is the quantity and F11 the unit price.
                            If SettingsMain.Setting.AppType = SettingsMain.ApplicationType.tanaorosi Then
                                uriage.Suryo = 1
                                ' If with Nothing and an Integer has type Integer, so a DBNull
                                ' field becomes 0. An empty or non-numeric string makes
                                ' Convert.ToInt32 throw FormatException, which aborts the whole
                                ' import before Commit.
                                uriage.Tanka = If(dr.IsNull("F10"), Nothing, Convert.ToInt32(dr("F10")))
                            Else
                                uriage.Suryo = If(dr.IsNull("F10"), Nothing, Convert.ToInt32(dr("F10")))
                                uriage.Tanka = If(dr.IsNull("F11"), Nothing, Convert.ToInt32(dr("F11")))
                            End If
                            ' The amount is derived, not read: F10 of 3 and F11 of 150 give 3 ×
                            ' 150 = 450; in tanaorosi mode F10 of 150 gives 1 × 150 = 150. A
                            ' missing field gives 0 and so an amount of 0.
                            uriage.Kingaku = uriage.Suryo * uriage.Tanka


                            ' Every property is assigned on each pass before Add, including the
                            ' Nothing branches, so no value carries over from the previous row.
                            uriage.Add()
                        Next
                        'コミット
                        uriage.Commit()
                    End Using

                ElseIf fName = SettingsMain.Setting.HtRecvFiles.Shi Then
                    ' Same layout and steps as the Uri branch, except that F8 goes to ShiireCode
                    ' instead of TokuiCode.
                    Using shiire As New HtShiire(HtShiire.TableType.Temp)

                        shiire.Delete()
                        'トランザクション開始
                        shiire.BeginTransaction()
                        '伝票ヘッダーテーブル明細クラスへ追加
                        Dim dr As DataRow
                        Dim dd As Date
                        For Each dr In dt.Rows
                            If Date.TryParseExact(dr("F1").ToString() & dr("F2").ToString() & dr("F3").ToString(), "yyyyMMddHHmmss", ci, Globalization.DateTimeStyles.None, dd) = True Then
                                shiire.InputDate = dd
                            Else
                                shiire.InputDate = Nothing
                            End If
                            shiire.TerminalNo = If(dr.IsNull("F4"), Nothing, Convert.ToString(dr("F4")))
                            If Date.TryParseExact(dr("F5").ToString(), "yyyy/MM/dd", ci, Globalization.DateTimeStyles.None, dd) = True Then
                                shiire.DenDate = dd
                            Else
                                shiire.DenDate = Nothing
                            End If
                            shiire.DenNo = 0
                            shiire.TantoCode = If(dr.IsNull("F6"), Nothing, Convert.ToString(dr("F6")))
                            shiire.SoukoCode = If(dr.IsNull("F7"), Nothing, Convert.ToString(dr("F7")))
                            shiire.ShiireCode = If(dr.IsNull("F8"), Nothing, Convert.ToString(dr("F8")))
                            shiire.SyohinCode = If(dr.IsNull("F9"), Nothing, Convert.ToString(dr("F9")))

                            If SettingsMain.Setting.AppType = SettingsMain.ApplicationType.tanaorosi Then
                                shiire.Suryo = 1
                                shiire.Tanka = If(dr.IsNull("F10"), Nothing, Convert.ToInt32(dr("F10")))
                            Else
                                shiire.Suryo = If(dr.IsNull("F10"), Nothing, Convert.ToInt32(dr("F10")))
                                shiire.Tanka = If(dr.IsNull("F11"), Nothing, Convert.ToInt32(dr("F11")))
                            End If

                            shiire.Kingaku = shiire.Suryo * shiire.Tanka
                            shiire.Add()
                        Next
                        'コミット
                        shiire.Commit()
                    End Using
                ElseIf fName = SettingsMain.Setting.HtRecvFiles.Furi Then
                    ' Furi rows carry two warehouse codes, F7 as SyuSoukoCode and F8 as
                    ' NyuSoukoCode. They have no unit price, amount or DenNo, and F10 is the
                    ' quantity outside tanaorosi mode.
                    Using furi As New HtFurikae(HtFurikae.TableType.Temp)

                        furi.Delete()
                        'トランザクション開始
                        furi.BeginTransaction()
                        '伝票ヘッダーテーブル明細クラスへ追加
                        Dim dr As DataRow
                        Dim dd As Date
                        For Each dr In dt.Rows
                            If Date.TryParseExact(dr("F1").ToString() & dr("F2").ToString() & dr("F3").ToString(), "yyyyMMddHHmmss", ci, Globalization.DateTimeStyles.None, dd) = True Then
                                furi.InputDate = dd
                            Else
                                furi.InputDate = Nothing
                            End If
                            furi.TerminalNo = If(dr.IsNull("F4"), Nothing, Convert.ToString(dr("F4")))
                            If Date.TryParseExact(dr("F5").ToString(), "yyyy/MM/dd", ci, Globalization.DateTimeStyles.None, dd) = True Then
                                furi.DenDate = dd
                            Else
                                furi.DenDate = Nothing
                            End If
                            furi.TantoCode = If(dr.IsNull("F6"), Nothing, Convert.ToString(dr("F6")))
                            furi.SyuSoukoCode = If(dr.IsNull("F7"), Nothing, Convert.ToString(dr("F7")))
                            furi.NyuSoukoCode = If(dr.IsNull("F8"), Nothing, Convert.ToString(dr("F8")))
                            furi.SyohinCode = If(dr.IsNull("F9"), Nothing, Convert.ToString(dr("F9")))
                            If SettingsMain.Setting.AppType = SettingsMain.ApplicationType.tanaorosi Then
                                furi.Suryo = 1
                            Else
                                furi.Suryo = If(dr.IsNull("F10"), Nothing, Convert.ToInt32(dr("F10")))
                            End If

                            furi.Add()
                        Next
                        'コミット
                        furi.Commit()
                    End Using
                ElseIf fName = SettingsMain.Setting.HtRecvFiles.Tana Then
                    ' Tana rows are one field shorter: F7 is the warehouse, F8 the product and F9
                    ' the quantity, with no price, amount or DenNo.
                    Using Tana As New HtTana(HtTana.TableType.Temp)
                        Tana.Delete()
                        'トランザクション開始
                        Tana.BeginTransaction()
                        '伝票ヘッダーテーブル明細クラスへ追加
                        Dim dr As DataRow
                        Dim dd As Date
                        For Each dr In dt.Rows
                            If Date.TryParseExact(dr("F1").ToString() & dr("F2").ToString() & dr("F3").ToString(), "yyyyMMddHHmmss", ci, Globalization.DateTimeStyles.None, dd) = True Then
                                Tana.InputDate = dd
                            Else
                                Tana.InputDate = Nothing
                            End If
                            Tana.TerminalNo = If(dr.IsNull("F4"), Nothing, Convert.ToString(dr("F4")))
                            If Date.TryParseExact(dr("F5").ToString(), "yyyy/MM/dd", ci, Globalization.DateTimeStyles.None, dd) = True Then
                                Tana.DenDate = dd
                            Else
                                Tana.DenDate = Nothing
                            End If
                            Tana.TantoCode = If(dr.IsNull("F6"), Nothing, Convert.ToString(dr("F6")))
                            Tana.SoukoCode = If(dr.IsNull("F7"), Nothing, Convert.ToString(dr("F7")))
                            Tana.SyohinCode = If(dr.IsNull("F8"), Nothing, Convert.ToString(dr("F8")))
                            If SettingsMain.Setting.AppType = SettingsMain.ApplicationType.tanaorosi Then
                                Tana.Suryo = 1
                            Else
                                Tana.Suryo = If(dr.IsNull("F9"), Nothing, Convert.ToInt32(dr("F9")))
                            End If

                            Tana.Add()
                        Next
                        'コミット
                        Tana.Commit()
                    End Using

                ElseIf fName = SettingsMain.Setting.HtRecvFiles.Itaku Then
                    ' Itaku rows use the same field layout as the Furi branch: F7 and F8 are the
                    ' two warehouse codes and F10 the quantity.
                    Using Itaku As New HtItaku(HtItaku.TableType.Temp)
                        Itaku.Delete()
                        'トランザクション開始
                        Itaku.BeginTransaction()
                        '伝票ヘッダーテーブル明細クラスへ追加
                        Dim dr As DataRow
                        Dim dd As Date
                        For Each dr In dt.Rows
                            If Date.TryParseExact(dr("F1").ToString() & dr("F2").ToString() & dr("F3").ToString(), "yyyyMMddHHmmss", ci, Globalization.DateTimeStyles.None, dd) = True Then
                                Itaku.InputDate = dd
                            Else
                                Itaku.InputDate = Nothing
                            End If
                            Itaku.TerminalNo = If(dr.IsNull("F4"), Nothing, Convert.ToString(dr("F4")))
                            If Date.TryParseExact(dr("F5").ToString(), "yyyy/MM/dd", ci, Globalization.DateTimeStyles.None, dd) = True Then
                                Itaku.DenDate = dd
                            Else
                                Itaku.DenDate = Nothing
                            End If
                            Itaku.TantoCode = If(dr.IsNull("F6"), Nothing, Convert.ToString(dr("F6")))
                            Itaku.SyuSoukoCode = If(dr.IsNull("F7"), Nothing, Convert.ToString(dr("F7")))
                            Itaku.NyuSoukoCode = If(dr.IsNull("F8"), Nothing, Convert.ToString(dr("F8")))
                            Itaku.SyohinCode = If(dr.IsNull("F9"), Nothing, Convert.ToString(dr("F9")))
                            If SettingsMain.Setting.AppType = SettingsMain.ApplicationType.tanaorosi Then
                                Itaku.Suryo = 1
                            Else
                                Itaku.Suryo = If(dr.IsNull("F10"), Nothing, Convert.ToInt32(dr("F10")))

                            End If

                            Itaku.Add()
                        Next
                        'コミット
                        Itaku.Commit()
                    End Using

                Else
                    ' A file with rows whose name matches none of the five settings leaves the
                    ' database untouched and is reported as False.
                    Return False
                End If

            End If

            ' Also reached when the table has no rows, so an empty file counts as success without
            ' opening any Temp object.
            Return True
        Catch ex As Exception
            ' The exception is thrown again, so callers never see False for a failure and must
            ' catch exceptions themselves.
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Merges the TMP_ table of the file's kind into its t_Ht table; only the file name is used, to
    ''' pick the tables. Returns True after a merge. When the name matches no branch, no Return runs
    ''' and the function yields the Boolean default False. A negative result from any Execute is
    ''' raised as ApplicationException.
    ''' </summary>
    Public Function AddTmpData() As Boolean
        '読込用データテーブル
        Dim dtread As New DataTable
        Dim s_sql As String
        Dim sinsert As String
        Dim A_suryo As String

        ' A_suryo is used only by the bulk inserts on an empty target; the later inserts choose
        ' between "1" and Sum inline.
        If SettingsMain.Setting.AppType = SettingsMain.ApplicationType.tanaorosi Then
            A_suryo = "1"
        Else
            A_suryo = "Sum(数量) AS 数量計"
        End If
        ' The statements of one call all go through this one object and no transaction is opened
        ' here, so the UPDATE and the following INSERT are separate steps.
        Using jd As New JetDbAccess(SettingsMain.Setting.DBFolder & "LINK.dat")
            Dim fName As String = System.IO.Path.GetFileName(Me.FilePath)
            If fName = SettingsMain.Setting.HtRecvFiles.Uri Then
                s_sql = "SELECT ID, 伝票番号, 日付, 担当CD, 倉庫CD, 得意先CD, 商品CD, 数量, 単価, 金額 FROM t_HtUri "
                ' The rows are only counted; an empty t_HtUri selects the single bulk insert.
                dtread = jd.GetDataTable(s_sql, "")
                If dtread.Rows.Count = 0 Then
                    '売上データ
                    sinsert = "INSERT INTO t_HtUri ( INPUTDATE, 端末ID, 伝票番号, 日付, 担当CD, 倉庫CD, 得意先CD, 商品CD, 数量, 単価 ) SELECT Last(INPUTDATE) AS INPUTDATEの最後, 端末ID, 伝票番号, 日付, 担当CD, 倉庫CD, 得意先CD, 商品CD, " & _
                             A_suryo & ", 単価 FROM TMP_URIAGE " & _
                             "GROUP BY 端末ID, 伝票番号, 日付, 担当CD, 倉庫CD, 得意先CD, 商品CD, 単価;"
                    ' The GROUP BY collapses TMP rows that agree on every listed column into one.
                    ' Two rows with quantities 2 and 3 become one row of 5, or of 1 in tanaorosi
                    ' mode, and Last keeps one of their INPUTDATE values.
                    If jd.Execute(sinsert) < 0 Then
                        Throw New ApplicationException("データの追加に失敗しました。(ALLINSERT)")
                    End If
                    ' Returning here skips the update and insert pair, which would have nothing to
                    ' match in an empty table.
                    Return True
                End If


                'UPDATEを行う
                sinsert = "UPDATE t_HtUri INNER JOIN TMP_URIAGE ON (t_HtUri.単価 = TMP_URIAGE.単価) AND (t_HtUri.商品CD = TMP_URIAGE.商品CD) AND (t_HtUri.得意先CD = TMP_URIAGE.得意先CD) AND (t_HtUri.倉庫CD = TMP_URIAGE.倉庫CD) AND (t_HtUri.担当CD = TMP_URIAGE.担当CD) AND (t_HtUri.日付 = TMP_URIAGE.日付) AND (IIF(ISNULL(t_HtUri.伝票番号),'',t_HtUri.伝票番号) = IIF(ISNULL(TMP_URIAGE.伝票番号),'',TMP_URIAGE.伝票番号)) SET t_HtUri.INPUTDATE = TMP_URIAGE.INPUTDATE, "

                ' Rows already in t_HtUri that match on price, product, customer, warehouse,
                ' person, date and slip number (a NULL slip number compared as "") take the TMP
                ' INPUTDATE. Their quantity is raised, for example 5 plus 3 gives 8, or set to 1
                ' in tanaorosi mode. This update must run before the insert: rows inserted first
                ' would be matched here and have the TMP quantity added a second time.
                If SettingsMain.Setting.AppType = SettingsMain.ApplicationType.tanaorosi Then
                    sinsert &= "t_HtUri.数量 = 1 "
                Else
                    sinsert &= "t_HtUri.数量 = t_HtUri.数量+TMP_URIAGE.数量 "
                End If


                ' Only a negative result counts as failure; zero updated rows is normal when no
                ' TMP row matches.
                If jd.Execute(sinsert) < 0 Then
                    Throw New ApplicationException("Tempデータ追加に失敗しました。(1)")
                End If
                'INSERTする
                sinsert = "INSERT INTO t_HtUri ( INPUTDATE, 端末ID, 伝票番号, 日付, 担当CD, 倉庫CD, 得意先CD, 商品CD, 数量, 単価 ) SELECT Last(TMP_URIAGE.INPUTDATE) AS INPUTDATEの最後, TMP_URIAGE.端末ID, TMP_URIAGE.伝票番号, TMP_URIAGE.日付, TMP_URIAGE.担当CD, TMP_URIAGE.倉庫CD, TMP_URIAGE.得意先CD, TMP_URIAGE.商品CD, " & _
                          If(SettingsMain.Setting.AppType = SettingsMain.ApplicationType.tanaorosi, "1", "Sum(TMP_URIAGE.数量)") & _
                          ", TMP_URIAGE.単価 FROM TMP_URIAGE LEFT JOIN t_HtUri ON (TMP_URIAGE.単価 = t_HtUri.単価) AND (TMP_URIAGE.日付 = t_HtUri.日付) AND (TMP_URIAGE.担当CD = t_HtUri.担当CD) AND (TMP_URIAGE.倉庫CD = t_HtUri.倉庫CD) AND (TMP_URIAGE.得意先CD = t_HtUri.得意先CD) AND (TMP_URIAGE.商品CD = t_HtUri.商品CD) WHERE (((t_HtUri.日付) Is Null) AND ((t_HtUri.担当CD) Is Null) AND ((t_HtUri.倉庫CD) Is Null) AND ((t_HtUri.得意先CD) Is Null) AND ((t_HtUri.商品CD) Is Null) AND ((t_HtUri.単価) Is Null)) " & _
                          "GROUP BY TMP_URIAGE.端末ID, TMP_URIAGE.伝票番号, TMP_URIAGE.日付, TMP_URIAGE.担当CD, TMP_URIAGE.倉庫CD, TMP_URIAGE.得意先CD, TMP_URIAGE.商品CD, TMP_URIAGE.単価;"
                ' The insert adds only TMP groups with no t_HtUri row on the same date, person,
                ' warehouse, customer, product and price. For those, the LEFT JOIN leaves the
                ' t_HtUri columns NULL, which the WHERE tests. Slip number and terminal take part
                ' in the grouping but not in this match.
                If jd.Execute(sinsert) < 0 Then
                    Throw New ApplicationException("Tempデータ追加に失敗しました。(2)")
                End If
                Return True
            ElseIf fName = SettingsMain.Setting.HtRecvFiles.Shi Then
                ' Same three-step merge as the Uri branch on t_HtShi and TMP_SHIIRE, with 仕入先CD in
                ' place of 得意先CD.
                s_sql = "SELECT ID, 日付, 担当CD, 倉庫CD, 仕入先CD, 商品CD, 数量, 単価, 金額 FROM t_HtShi "
                dtread = jd.GetDataTable(s_sql, "")
                If dtread.Rows.Count = 0 Then
                    '仕入データ
                    sinsert = "INSERT INTO t_HtShi ( INPUTDATE, 端末ID, 伝票番号, 日付, 担当CD, 倉庫CD, 仕入先CD, 商品CD, 数量, 単価 ) SELECT Last(INPUTDATE) AS INPUTDATEの最後, 端末ID, 伝票番号, 日付, 担当CD, 倉庫CD, 仕入先CD, 商品CD, " & _
                             A_suryo & ", 単価 FROM TMP_SHIIRE " & _
                             "GROUP BY 端末ID, 伝票番号, 日付, 担当CD, 倉庫CD, 仕入先CD, 商品CD, 単価;"
                    If jd.Execute(sinsert) < 0 Then
                        Throw New ApplicationException("データの追加に失敗しました。(ALLINSERT)")
                    End If
                    Return True
                End If

                'UPDATEを行う
                sinsert = "UPDATE t_HtShi INNER JOIN TMP_SHIIRE ON (t_HtShi.単価 = TMP_SHIIRE.単価) AND (t_HtShi.商品CD = TMP_SHIIRE.商品CD) AND (t_HtShi.仕入先CD = TMP_SHIIRE.仕入先CD) AND (t_HtShi.倉庫CD = TMP_SHIIRE.倉庫CD) AND (t_HtShi.担当CD = TMP_SHIIRE.担当CD) AND (t_HtShi.日付 = TMP_SHIIRE.日付) AND (IIF(ISNULL(t_HtShi.伝票番号),'',t_HtShi.伝票番号) = IIF(ISNULL(TMP_SHIIRE.伝票番号),'',TMP_SHIIRE.伝票番号)) SET t_HtShi.INPUTDATE = TMP_SHIIRE.INPUTDATE, "

                If SettingsMain.Setting.AppType = SettingsMain.ApplicationType.tanaorosi Then
                    sinsert &= "t_HtShi.数量 = 1 "
                Else
                    sinsert &= "t_HtShi.数量 = t_HtShi.数量+TMP_SHIIRE.数量 "
                End If


                If jd.Execute(sinsert) < 0 Then
                    Throw New ApplicationException("Tempデータ追加に失敗しました。(1)")
                End If
                'INSERTする
                sinsert = "INSERT INTO t_HtShi ( INPUTDATE, 端末ID, 伝票番号, 日付, 担当CD, 倉庫CD, 仕入先CD, 商品CD, 数量, 単価 ) SELECT Last(TMP_SHIIRE.INPUTDATE) AS INPUTDATEの最後, TMP_SHIIRE.端末ID, TMP_SHIIRE.伝票番号, TMP_SHIIRE.日付, TMP_SHIIRE.担当CD, TMP_SHIIRE.倉庫CD, TMP_SHIIRE.仕入先CD, TMP_SHIIRE.商品CD, " & _
                          If(SettingsMain.Setting.AppType = SettingsMain.ApplicationType.tanaorosi, "1", "Sum(TMP_SHIIRE.数量)") & _
                          ", TMP_SHIIRE.単価 FROM TMP_SHIIRE LEFT JOIN t_HtShi ON (TMP_SHIIRE.単価 = t_HtShi.単価) AND (TMP_SHIIRE.日付 = t_HtShi.日付) AND (TMP_SHIIRE.担当CD = t_HtShi.担当CD) AND (TMP_SHIIRE.倉庫CD = t_HtShi.倉庫CD) AND (TMP_SHIIRE.仕入先CD = t_HtShi.仕入先CD) AND (TMP_SHIIRE.商品CD = t_HtShi.商品CD) WHERE (((t_HtShi.日付) Is Null) AND ((t_HtShi.担当CD) Is Null) AND ((t_HtShi.倉庫CD) Is Null) AND ((t_HtShi.仕入先CD) Is Null) AND ((t_HtShi.商品CD) Is Null) AND ((t_HtShi.単価) Is Null)) " & _
                          "GROUP BY TMP_SHIIRE.端末ID, TMP_SHIIRE.伝票番号, TMP_SHIIRE.日付, TMP_SHIIRE.担当CD, TMP_SHIIRE.倉庫CD, TMP_SHIIRE.仕入先CD, TMP_SHIIRE.商品CD, TMP_SHIIRE.単価;"
                If jd.Execute(sinsert) < 0 Then
                    Throw New ApplicationException("Tempデータ追加に失敗しました。(4)")
                End If
                Return True
            ElseIf fName = SettingsMain.Setting.HtRecvFiles.Furi Then
                '振替データ
                s_sql = "SELECT ID, 日付, 担当CD, 出庫倉庫CD, 入庫倉庫CD, 商品CD, 数量 FROM t_HtFuri "
                ' In this branch the match key has no unit price or slip number: date, person,
                ' both warehouse codes and product.
                dtread = jd.GetDataTable(s_sql, "")
                If dtread.Rows.Count = 0 Then
                    'ALLINSERT
                    sinsert = "INSERT INTO t_HtFuri (INPUTDATE, 端末ID,日付, 担当CD, 出庫倉庫CD, 入庫倉庫CD, 商品CD, 数量 ) SELECT Last(INPUTDATE) AS INPUTDATEの最後, 端末ID, 日付, 担当CD, 出庫倉庫CD, 入庫倉庫CD, 商品CD, " & _
                              A_suryo & " FROM TMP_FURIKAE" & _
                              " GROUP BY 端末ID, 日付, 担当CD, 出庫倉庫CD, 入庫倉庫CD, 商品CD;"
                    If jd.Execute(sinsert) < 0 Then
                        Throw New ApplicationException("データの追加に失敗しました。(ALLINSERT)")
                    End If
                    Return True
                End If

                'UPDATEを行う
                sinsert = "UPDATE t_HtFuri INNER JOIN TMP_FURIKAE ON (t_HtFuri.商品CD = TMP_FURIKAE.商品CD) And (t_HtFuri.出庫倉庫CD = TMP_FURIKAE.出庫倉庫CD) AND (t_HtFuri.入庫倉庫CD = TMP_FURIKAE.入庫倉庫CD) AND (t_HtFuri.担当CD = TMP_FURIKAE.担当CD) AND (t_HtFuri.日付 = TMP_FURIKAE.日付) SET t_HtFuri.INPUTDATE = TMP_FURIKAE.INPUTDATE, "
                ' Outside tanaorosi mode, quantities accumulate: an existing 4 plus a TMP 2
                ' becomes 6.
                If SettingsMain.Setting.AppType = SettingsMain.ApplicationType.tanaorosi Then
                    sinsert &= "t_HtFuri.数量 = 1 "
                Else
                    sinsert &= "t_HtFuri.数量 = t_HtFuri.数量+TMP_FURIKAE.数量 "
                End If

                If jd.Execute(sinsert) < 0 Then
                    Throw New ApplicationException("Tempデータ追加に失敗しました。(1)")
                End If

                'INSERTする
                sinsert = "INSERT INTO t_HtFuri ( INPUTDATE, 端末ID, 日付, 担当CD, 出庫倉庫CD, 入庫倉庫CD, 商品CD, 数量 ) SELECT Last(TMP_FURIKAE.INPUTDATE) AS INPUTDATEの最後, TMP_FURIKAE.端末ID, TMP_FURIKAE.日付, TMP_FURIKAE.担当CD, TMP_FURIKAE.出庫倉庫CD, TMP_FURIKAE.入庫倉庫CD, TMP_FURIKAE.商品CD, " & _
                          If(SettingsMain.Setting.AppType = SettingsMain.ApplicationType.tanaorosi, "1", "Sum(TMP_FURIKAE.数量)") & _
                          " FROM TMP_FURIKAE LEFT JOIN t_HtFuri ON (TMP_FURIKAE.日付 = t_HtFuri.日付) AND (TMP_FURIKAE.担当CD = t_HtFuri.担当CD) AND (TMP_FURIKAE.出庫倉庫CD = t_HtFuri.出庫倉庫CD) AND (TMP_FURIKAE.入庫倉庫CD = t_HtFuri.入庫倉庫CD) AND (TMP_FURIKAE.商品CD = t_HtFuri.商品CD) WHERE (((t_HtFuri.日付) Is Null) AND ((t_HtFuri.担当CD) Is Null) AND ((t_HtFuri.出庫倉庫CD) Is Null) AND ((t_HtFuri.入庫倉庫CD) Is Null) AND ((t_HtFuri.商品CD) Is Null)) " & _
                          "GROUP BY TMP_FURIKAE.端末ID, TMP_FURIKAE.日付, TMP_FURIKAE.担当CD, TMP_FURIKAE.出庫倉庫CD, TMP_FURIKAE.入庫倉庫CD, TMP_FURIKAE.商品CD;"
                If jd.Execute(sinsert) < 0 Then
                    Throw New ApplicationException("Tempデータ追加に失敗しました。(4)")
                End If
                Return True
            ElseIf fName = SettingsMain.Setting.HtRecvFiles.Tana Then
                '棚卸データ
                s_sql = "SELECT ID, 日付, 担当CD, 倉庫CD, 商品CD, 数量 FROM t_HtTana "
                ' Here the match key is date, person, warehouse and product only.
                dtread = jd.GetDataTable(s_sql, "")
                If dtread.Rows.Count = 0 Then
                    'ALLINSERT
                    sinsert = "INSERT INTO t_HtTana (INPUTDATE, 端末ID,日付, 担当CD, 倉庫CD,  商品CD, 数量 ) SELECT Last(INPUTDATE) AS INPUTDATEの最後, 端末ID, 日付, 担当CD, 倉庫CD, 商品CD, " & _
                              A_suryo & " FROM TMP_TANA" & _
                              " GROUP BY 端末ID, 日付, 担当CD, 倉庫CD, 商品CD;"
                    If jd.Execute(sinsert) < 0 Then
                        Throw New ApplicationException("データの追加に失敗しました。(ALLINSERT)")
                    End If
                    Return True
                End If

                'UPDATEを行う
                sinsert = "UPDATE t_HtTana INNER JOIN TMP_TANA ON (t_HtTana.商品CD = TMP_TANA.商品CD) And (t_HtTana.倉庫CD = TMP_TANA.倉庫CD) AND (t_HtTana.担当CD = TMP_TANA.担当CD) AND (t_HtTana.日付 = TMP_TANA.日付) SET t_HtTana.INPUTDATE = TMP_TANA.INPUTDATE, "
                If SettingsMain.Setting.AppType = SettingsMain.ApplicationType.tanaorosi Then
                    sinsert &= "t_HtTana.数量 = 1 "
                Else
                    sinsert &= "t_HtTana.数量 = t_HtTana.数量+TMP_TANA.数量 "
                End If

                If jd.Execute(sinsert) < 0 Then
                    Throw New ApplicationException("Tempデータ追加に失敗しました。(1)")
                End If

                'INSERTする
                sinsert = "INSERT INTO t_HtTana ( INPUTDATE, 端末ID, 日付, 担当CD, 倉庫CD, 商品CD, 数量 ) SELECT Last(TMP_TANA.INPUTDATE) AS INPUTDATEの最後, TMP_TANA.端末ID, TMP_TANA.日付, TMP_TANA.担当CD, TMP_TANA.倉庫CD, TMP_TANA.商品CD, " & _
                          If(SettingsMain.Setting.AppType = SettingsMain.ApplicationType.tanaorosi, "1", "Sum(TMP_TANA.数量)") & _
                          " FROM TMP_TANA LEFT JOIN t_HtTana ON (TMP_TANA.日付 = t_HtTana.日付) AND (TMP_TANA.担当CD = t_HtTana.担当CD) AND (TMP_TANA.倉庫CD = t_HtTana.倉庫CD) AND (TMP_TANA.商品CD = t_HtTana.商品CD) WHERE (((t_HtTana.日付) Is Null) AND ((t_HtTana.担当CD) Is Null) AND ((t_HtTana.倉庫CD) Is Null) AND ((t_HtTana.商品CD) Is Null)) " & _
                          "GROUP BY TMP_TANA.端末ID, TMP_TANA.日付, TMP_TANA.担当CD, TMP_TANA.倉庫CD, TMP_TANA.商品CD;"
                If jd.Execute(sinsert) < 0 Then
                    Throw New ApplicationException("Tempデータ追加に失敗しました。(4)")
                End If
                Return True
            ElseIf fName = SettingsMain.Setting.HtRecvFiles.Itaku Then
                '委託データ
                s_sql = "SELECT ID, 日付, 担当CD, 出庫倉庫CD, 入庫倉庫CD, 商品CD, 数量 FROM t_HtItaku "
                ' Same key and steps as the Furi branch, applied to t_HtItaku and TMP_ITAKU.
                dtread = jd.GetDataTable(s_sql, "")
                If dtread.Rows.Count = 0 Then
                    'ALLINSERT
                    sinsert = "INSERT INTO t_HtItaku (INPUTDATE, 端末ID,日付, 担当CD, 出庫倉庫CD, 入庫倉庫CD, 商品CD, 数量 ) SELECT Last(INPUTDATE) AS INPUTDATEの最後, 端末ID, 日付, 担当CD, 出庫倉庫CD, 入庫倉庫CD, 商品CD, " & _
                              A_suryo & " FROM TMP_ITAKU" & _
                              " GROUP BY 端末ID, 日付, 担当CD, 出庫倉庫CD, 入庫倉庫CD, 商品CD;"
                    If jd.Execute(sinsert) < 0 Then
                        Throw New ApplicationException("データの追加に失敗しました。(ALLINSERT)")
                    End If
                    Return True
                End If

                'UPDATEを行う
                sinsert = "UPDATE t_HtItaku INNER JOIN TMP_ITAKU ON (t_HtItaku.商品CD = TMP_ITAKU.商品CD) And (t_HtItaku.出庫倉庫CD = TMP_ITAKU.出庫倉庫CD) AND (t_HtItaku.入庫倉庫CD = TMP_ITAKU.入庫倉庫CD) AND (t_HtItaku.担当CD = TMP_ITAKU.担当CD) AND (t_HtItaku.日付 = TMP_ITAKU.日付) SET t_HtItaku.INPUTDATE = TMP_ITAKU.INPUTDATE, "
                If SettingsMain.Setting.AppType = SettingsMain.ApplicationType.tanaorosi Then
                    sinsert &= "t_HtItaku.数量 = 1 "
                Else
                    sinsert &= "t_HtItaku.数量 = t_HtItaku.数量+TMP_ITAKU.数量 "
                End If

                If jd.Execute(sinsert) < 0 Then
                    Throw New ApplicationException("Tempデータ追加に失敗しました。(1)")
                End If
                'INSERTする
                sinsert = "INSERT INTO t_HtItaku ( INPUTDATE, 端末ID, 日付, 担当CD, 出庫倉庫CD, 入庫倉庫CD, 商品CD, 数量 ) SELECT Last(TMP_ITAKU.INPUTDATE) AS INPUTDATEの最後, TMP_ITAKU.端末ID, TMP_ITAKU.日付, TMP_ITAKU.担当CD, TMP_ITAKU.出庫倉庫CD, TMP_ITAKU.入庫倉庫CD, TMP_ITAKU.商品CD, " & _
                          If(SettingsMain.Setting.AppType = SettingsMain.ApplicationType.tanaorosi, "1", "Sum(TMP_ITAKU.数量)") & _
                          " FROM TMP_ITAKU LEFT JOIN t_HtItaku ON (TMP_ITAKU.日付 = t_HtItaku.日付) AND (TMP_ITAKU.担当CD = t_HtItaku.担当CD) AND (TMP_ITAKU.出庫倉庫CD = t_HtItaku.出庫倉庫CD) AND (TMP_ITAKU.入庫倉庫CD = t_HtItaku.入庫倉庫CD) AND (TMP_ITAKU.商品CD = t_HtItaku.商品CD) WHERE (((t_HtItaku.日付) Is Null) AND ((t_HtItaku.担当CD) Is Null) AND ((t_HtItaku.出庫倉庫CD) Is Null) AND ((t_HtItaku.入庫倉庫CD) Is Null) AND ((t_HtItaku.商品CD) Is Null)) " & _
                          "GROUP BY TMP_ITAKU.端末ID, TMP_ITAKU.日付, TMP_ITAKU.担当CD, TMP_ITAKU.出庫倉庫CD, TMP_ITAKU.入庫倉庫CD, TMP_ITAKU.商品CD;"
                If jd.Execute(sinsert) < 0 Then
                    Throw New ApplicationException("Tempデータ追加に失敗しました。(4)")
                End If
                ' Returning from inside the Using still disposes jd.
                Return True
            End If
        End Using

    End Function

End Class
