Option Strict Off
Option Explicit On
Imports System.IO
Imports System.Data.OleDb
Imports Common.CommonUtil
Imports Common.CommonLogger
Imports DatabaseAccess.JetAccess
Imports DatabaseAccess.SqlServer
Imports System.Runtime.InteropServices
Imports Common

''' <summary>
''' Reads register close dates and sales slips, and writes product, supplier, customer, staff,
''' category, price, stock, delivery and department masters to the register. It does this either as
''' rows in the register's Jet files or as text files under PosCsvPath.
''' </summary>
Public Class Regi
    Implements IDisposable

#Region "定数"

#End Region

#Region "メンバー変数"
    ''' <summary>プログレスバーを表示するフォーム</summary>
    Private _ProgressBaseForm As Form

    ''' <summary>プログレスバー表示判定フラグ</summary>
    Private _ShowProgressBar As Boolean

    ''' <summary>POSマスター名</summary>
    Private _PosName As String

    ''' <summary>POSマスターアドレス</summary>
    Private _PosAddress As System.Net.IPAddress

    ''' <summary>PosデータPath</summary>
    Private _PosDataPath As String

    ''' <summary>PosデータPath</summary>
    Private _PosDataBasePath As String

    ''' <summary>PosテキストCSVPatha</summary>
    Private _PosCsvPath As String

    ''' <summary>重複呼出防止フラグ</summary>
    Private disposedValue As Boolean = False
#End Region

#Region "プロパティー"
    ''' <summary>プログレスバーを表示するフォーム</summary>
    ''' <value>プログレスバーを表示するフォーム</value>
    ''' <remarks>
    ''' プログレスバーを表示するフォームを設定すると、
    ''' 自動的にその時点でプログレスバーが表示されます。
    ''' </remarks>
    Public WriteOnly Property ProgressBaseForm() As Form
        Set(ByVal Value As Form)
            ' The flag is only ever raised here. Assigning Nothing later leaves it as it was.
            If Not Value Is Nothing Then
                _ShowProgressBar = True
            End If
            ' The stored form is passed to every frmProgress that the database exports create.
            ' Whether that progress form is shown depends only on _ShowProgressBar. So once a form
            ' other than Nothing has been set, later exports still show progress even after
            ' Nothing is assigned here.
            _ProgressBaseForm = Value
        End Set
    End Property

    ''' <summary>
    ''' POSマスター名
    ''' </summary>
    ''' <value>POSマスター名</value>
    ''' <returns>POSマスター名</returns>
    ''' <remarks></remarks>
    Public Property PosName() As String
        Get
            ' PosName is only stored and returned by this property. No method in this class reads
            ' _PosName.
            Return _PosName
        End Get
        Set(ByVal value As String)
            _PosName = value
        End Set
    End Property

    ''' <summary>
    ''' POSマスターアドレス
    ''' </summary>
    ''' <value>POSマスターアドレス</value>
    ''' <returns>POSマスターアドレス</returns>
    ''' <remarks></remarks>
    Public Property PosAddress() As System.Net.IPAddress
        Get
            ' Like PosName, the address is kept for callers. The import and export methods in this
            ' class never read _PosAddress.
            Return _PosAddress
        End Get
        Set(ByVal value As System.Net.IPAddress)
            _PosAddress = value
        End Set
    End Property

    ''' <summary>
    ''' POSデータパス
    ''' </summary>
    ''' <value>POSデータパス</value>
    ''' <returns>POSデータパス</returns>
    ''' <remarks>
    ''' 処理呼出元にて、Regiモジュール初期定義の時に設定されます
    ''' セット時に、存在するパスかをチェックして、
    ''' 存在しない場合にはエラーを発生させます
    ''' </remarks>
    Public Property PosDataPath() As String
        Get
            Return _PosDataPath
        End Get
        Set(ByVal value As String)
            ' An unknown folder throws and leaves the previous value in place.
            If IO.Directory.Exists(value) Then
                ' The folder's existence is checked only at assignment. If the folder is removed
                ' later, nothing here notices until some other code uses the path.
                _PosDataPath = value
            Else
                Throw New Exception("指定されたPOSデータフォルダが見つかりません。")
            End If
        End Set
    End Property


    ''' <summary>
    ''' POSデータ・ベースパス
    ''' </summary>
    ''' <value>POSデータ・ベースパス</value>
    ''' <returns>POSデータ・ベースパス</returns>
    ''' <remarks></remarks>
    Public Property PosDataBasePath() As String
        Get
            Return _PosDataBasePath
        End Get
        Set(ByVal value As String)
            ' Directory.Exists returns False for Nothing or an empty string, so those values throw
            ' as well. It accepts a folder path with or without a trailing separator.
            ' GetUriageDataFromDb appends PcUri.dat directly to this value, so the caller has to
            ' supply that separator; this check does not enforce it.
            If IO.Directory.Exists(value) Then
                _PosDataBasePath = value
            Else
                Throw New Exception("指定されたPOSデータベースフォルダが見つかりません。")
            End If
        End Set
    End Property

    ''' <summary>
    ''' POSテキストCSVパス
    ''' </summary>
    ''' <value>POSテキストCSVパス</value>
    ''' <returns>POSテキストCSVパス</returns>
    ''' <remarks>
    ''' 処理呼出元にて、Regiモジュール初期定義の時に設定されます
    ''' セット時に、存在するパスかをチェックして、
    ''' 存在しない場合にはエラーを発生させます
    ''' </remarks>
    Public Property PosCsvPath() As String
        Get
            Return _PosCsvPath
        End Get
        Set(ByVal value As String)
            ' Every text export builds its output path as PosCsvPath followed by a file name from
            ' SendRegiMaster, with nothing between them. The value is therefore expected to end in
            ' a separator, which this existence check does not test.
            If IO.Directory.Exists(value) Then
                _PosCsvPath = value
            Else
                Throw New Exception("指定されたPOSCSVフォルダが見つかりません。")
            End If
        End Set
    End Property

#End Region

#Region "コンストラクタ"

    ''' <summary>
    ''' レジ処理関連全般を行うクラス
    ''' </summary>
    Public Sub New()
    End Sub

#End Region

#Region "レジデータ回収/レジマスタ取込処理"

    ''' <summary>
    ''' システム日付をレジから取得する処理
    ''' </summary>
    ''' <returns>DataTableオブジェクト</returns>
    Public Function GetSysDateFromDb(ByVal IsAllData As Boolean) As DataTable
        ' An empty condition leaves only the 精算フラグ filter. With IsAllData=True, every settled
        ' close in T_システム日付 is listed, however old.
        Dim strSkipCond As String = ""
        ' The empty table is replaced by whatever GetDataTable returns. No Nothing check follows,
        ' so the caller receives the result exactly as the access layer produced it.
        Dim dt As New DataTable
        ' Without IsAllData, only closes from the last three months, counted from Now, are listed.
        If IsAllData = False Then strSkipCond = "AND システム日付 >= #" & Now.AddMonths(-3).ToString("yyyy/MM/dd HH:mm:ss") & "# "
        ' Only rows with 精算フラグ=1 are listed, newest first. 状態 starts empty for the caller to fill.
        Dim sqlstr As String = "SELECT Format([システム日付],'yyyy/mm/dd (aaa) HH:mm:ss') AS 表示用日付,システム日付 AS 日付,レジ番号,'' AS 状態 FROM T_システム日付 WHERE 精算フラグ=1 " & strSkipCond & "ORDER BY システム日付 DESC;"

        ' strConnectPos is a prefix. The register file name is appended to it directly.
        Using access As New JetDbAccess(Common.SettingsMain.Setting().strConnectPos + "PcSys.dat")
            ' The query reads PcSys.dat on the register path, not the link database that the slip
            ' import writes to. AddMonths clamps the day when the target month is shorter, so a
            ' run on the 31st uses that earlier month's last day as the cutoff.
            dt = access.GetDataTable(sqlstr, String.Empty)
        End Using

        ' The columns are 表示用日付, 日付, レジ番号 and 状態. GetSysDateFromText builds a table with the same
        ' names, so a caller can display either source with the same column binding.
        Return dt
    End Function

    ''' <summary>
    ''' Only the top folder is searched. Each result row stands for one header file whose converted
    ''' digit string equals that of a line file, and it carries that close's time and register
    ''' number for a later GetUriageDataFromText call.
    ''' </summary>
    Public Function GetSysDateFromText(ByVal folderPath As String) As DataTable
        Try
            ' "*Uri_*" needs the text "Uri_" in the name, so UriMei_ files are not picked up by
            ' this pattern. The two lists stay disjoint.
            Dim files As String() = Directory.GetFiles(folderPath, "*Uri_*", SearchOption.TopDirectoryOnly)
            ' The line files are listed once, outside the loop. The full list is then scanned
            ' again for every header file, so pairing performs up to headers × line files
            ' comparisons; for example, 30 of each gives up to 900.
            Dim filemei As String() = Directory.GetFiles(folderPath, "*UriMei_*", SearchOption.TopDirectoryOnly)
            ' The four columns mirror the names and order of GetSysDateFromDb's result. 日付 and
            ' レジ番号 are typed so the values can be passed straight to the import methods.
            Dim dt As New DataTable
            dt.Columns.Add("表示用日付", GetType(String))
            dt.Columns.Add("日付", GetType(DateTime))
            dt.Columns.Add("レジ番号", GetType(Integer))
            dt.Columns.Add("状態", GetType(String))
            Dim dr As DataRow
            Dim wkdateuri As String
            ' A header file without a partner is skipped silently. Stray Uri_ files in the folder
            ' therefore never appear in the list and raise no error.
            For uri As Integer = 0 To files.Length - 1
                ' A fresh row is created for every header file, but it is added to the table only
                ' when a match is found. The rows of unmatched headers are simply dropped.
                dr = dt.NewRow
                ' Headers and lines are paired when NumericOnlyConvert returns the same string for
                ' both file names. A header file without a matching line file gets no row.
                wkdateuri = Convert.ToString(CommonUtil.NumericOnlyConvert(IO.Path.GetFileName(files(uri))))

                For mei As Integer = 0 To filemei.Length - 1
                    ' The line file's digit string is recomputed on every pass of the outer loop,
                    ' once per header file, rather than cached.
                    Dim wkdatemei As String = Convert.ToString(CommonUtil.NumericOnlyConvert(IO.Path.GetFileName(filemei(mei))))

                    ' Pairing requires the two converted strings to be identical. Any difference
                    ' in their digits, including a difference in length, means this header gets no
                    ' row.
                    If wkdateuri = wkdatemei Then
                        ' The first 14 characters are read as yyyyMMddHHmmss and the last 3 as the
                        ' register number. For example, a trailing "012" gives register 12.
                        dr.Item("表示用日付") = DateTime.ParseExact(CommonUtil.Left(wkdatemei, 14), "yyyyMMddHHmmss", Nothing).ToString("yyyy/MM/dd (ddd) HH:mm:ss")
                        ' The same 14 characters are parsed twice: once into display text with the
                        ' weekday, and once into the DateTime that the import methods later use as
                        ' システム日付.
                        dr.Item("日付") = DateTime.ParseExact(CommonUtil.Left(wkdatemei, 14), "yyyyMMddHHmmss", Nothing)
                        dr.Item("レジ番号") = Convert.ToInt32(CommonUtil.Right(wkdatemei, 3))
                        ' The column is typed String, so the 0 is stored as "0".
                        dr.Item("状態") = 0
                        ' The row is added only inside the match branch, so each header file
                        ' contributes at most one row to the table.
                        dt.Rows.Add(dr)
                        ' Only the first matching line file is used. A second file with the same
                        ' digits is ignored.
                        Exit For
                    End If
                Next
            Next
            ' Rows follow the order Directory.GetFiles returns, which is not guaranteed to be
            ' sorted.
            Return dt
        Catch ex As System.FormatException
            ' ParseExact and Convert.ToInt32 raise FormatException when a file name does not yield
            ' a valid date or register number. The user is told to delete the file.
            Throw New Exception("不正な売上ファイルが見つかりました。" & vbCrLf & _
                                "ファイルを削除して下さい。")
        Catch ex As Exception
            ' Errors other than FormatException leave through this handler unchanged in type. One
            ' example is the DirectoryNotFoundException that GetFiles raises for a missing folder.
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' レジからのデータを回収する
    ''' </summary>
    Public Function GetUriageDataFromDb(ByVal sysDate As Date, ByVal regiNo As Integer) As Boolean

        Dim dt As DataTable
        Dim dtdetail As DataTable
        Dim strSql As String

        ' strConnectLink opens the link database that holds t_RegiUri. The register's PcUri.dat is
        ' reached over this same connection through the bracketed path form in the SELECTs below,
        ' so no second connection is opened for reading.
        Using access As New JetDbAccess(Common.SettingsMain.Setting().strConnectLink)
            Try
                '１．外部DB接続

                strSql = "DELETE FROM t_RegiUri " & _
                            "WHERE システム日付=#" & sysDate & "# " & _
                            "AND レジ番号=" & regiNo & ";"

                ' Slips already imported for this system date and register are removed first.
                ' Collecting the same register close twice therefore replaces the data instead of
                ' duplicating it.
                If access.Execute(strSql) < 0 Then
                    ' Execute returning a value below zero counts as failure. Zero, which is what
                    ' a first import of a close returns because nothing matches, passes through.
                    Throw New Exception("旧伝票の削除処理に失敗しました。(OldDbDelete)")
                End If

                '2.JOINしてレジからデータを取得
                dt = New DataTable
                dtdetail = New DataTable
                ' The [path + file].[table] form lets the link connection read the register file
                ' directly. PosDataBasePath is concatenated with no separator, so it must end with
                ' one.
                strSql = "SELECT [T_売上伝票].* " & _
                         "FROM [" & PosDataBasePath & "PcUri.dat].[T_売上伝票] " & _
                         "WHERE T_売上伝票.システム日付=#" & sysDate & "# " & _
                         "AND レジ番号=" & regiNo & ";"
                ' sysDate and regiNo are written into the SQL as text. The Date is turned into
                ' text by VB's implicit conversion in the current culture's format, so the filter
                ' only matches when Jet reads that text back as the same instant.
                dt = access.GetDataTable(strSql, String.Empty)

                If dt Is Nothing Then
                    ' Only a Nothing result stops the import. An empty table is accepted, and the
                    ' import then writes no headers after the old slips for that close have
                    ' already been deleted.
                    Throw New Exception("売上伝票の取込処理に失敗しました。(DBCopy)")
                End If

                '売上伝票明細データを取得
                strSql = "SELECT [T_売上伝票明細].* " & _
                         "FROM [" & PosDataBasePath & "PcUri.dat].[T_売上伝票] " & _
                         "INNER JOIN [" & PosDataBasePath & "PcUri.dat].[T_売上伝票明細] " & _
                         "ON T_売上伝票.登録番号 = T_売上伝票明細.売上伝票登録番号 " & _
                         "WHERE システム日付=#" & sysDate & "# " & _
                         "AND レジ番号=" & regiNo & ";"
                ' The date and register filter sits on the header table. The join limits the lines
                ' to slips of that close.
                dtdetail = access.GetDataTable(strSql, String.Empty)

                ' Lines are checked the same way. A close that has headers but no lines still
                ' continues, and each header is then inserted on its own.
                If dtdetail Is Nothing Then
                    Throw New Exception("売上伝票明細の取込処理に失敗しました。(DBCopy)")
                End If

                ' RegiDataImport opens its own JetDbAccess on strConnectLink and runs every insert
                ' inside one transaction there. The DELETE above went through this outer instance,
                ' so it is not part of that transaction.
                RegiDataImport(dt, dtdetail)
                ' True is the only value this method returns. Every failure reaches the caller as
                ' an exception.
                Return True

            Catch ex As Exception
                ' Throw without an argument rethrows the caught exception with its original stack
                ' trace.
                Throw
            End Try

        End Using

    End Function

    ''' <summary>
    ''' uriTextPath names the header CSV and meiTextPath the line CSV. The header file's name
    ''' supplies the keys for the DELETE, while the contents of both files are parsed and imported.
    ''' </summary>
    Public Function GetUriageDataFromText(ByVal uriTextPath As String, ByVal meiTextPath As String) As Boolean

        Try
            ' The system date and register number are taken from the header file's name, never
            ' from its contents. The line file's name is not read for them.
            Dim wkdateuri As String = Convert.ToString(CommonUtil.NumericOnlyConvert(IO.Path.GetFileName(uriTextPath)))
            ' The name is parsed before either file is checked for existence. A malformed name
            ' therefore raises FormatException even when the file does not exist.
            Dim regiDateTime As DateTime = DateTime.ParseExact(CommonUtil.Left(wkdateuri, 14), "yyyyMMddHHmmss", Nothing)
            ' The last three characters of the digit string become the register number used in the
            ' DELETE. The register number inside the CSV rows is imported separately from the rows
            ' themselves.
            Dim regiNo As Integer = Convert.ToInt32(CommonUtil.Right(wkdateuri, 3))
            Dim sqlstr As String = ""

            Dim dtMei As DataTable = New DataTable
            Dim dtUri As DataTable = New DataTable
            ' Existence is tested before any content is read, so a missing line file is reported
            ' before the header file is opened.
            If System.IO.File.Exists(uriTextPath) = False Then
                Throw New Exception("売上伝票ファイルが見つかりませんでした。")
            End If

            If System.IO.File.Exists(meiTextPath) = False Then
                Throw New Exception("売上伝票明細ファイルが見つかりませんでした。")
            End If


            ' Both files are read as code page 932. Fields are matched to columns by position
            ' only, so the CSV field order must follow the Columns.Add order.
            Using uriParser As New FileIO.TextFieldParser(uriTextPath, System.Text.Encoding.GetEncoding(932))
                ' TextFieldParser treats fields in double quotes as quoted by default, so a comma
                ' inside quotes stays within one field instead of shifting the columns.
                uriParser.SetDelimiters(",")
                ' Under GotenOES the file carries three extra fields after 担当者コード. A file exported
                ' for the other application type shifts every later field.
                dtUri.Columns.Add("登録番号", GetType(Integer))
                dtUri.Columns.Add("レジ番号", GetType(Integer))
                dtUri.Columns.Add("売上区分", GetType(Integer))
                dtUri.Columns.Add("システム日付", GetType(DateTime))
                dtUri.Columns.Add("伝票番号", GetType(Integer))
                dtUri.Columns.Add("得意先コード", GetType(Decimal))
                dtUri.Columns.Add("担当者コード", GetType(Decimal))
                ' The same AppType test appears again in RegiDataImport. The two must agree,
                ' because under GotenOES the import reads 得意先名, 納入先コード and 現場コード by name and
                ' expects these columns to exist.
                If Common.SettingsMain.Setting.AppType = SettingsMain.ApplicationType.GotenOES Then
                    dtUri.Columns.Add("得意先名", GetType(String))
                    dtUri.Columns.Add("納入先コード", GetType(Decimal))
                    dtUri.Columns.Add("現場コード", GetType(Decimal))
                End If
                ' 金額 and 消費税 are held as text in this table. They are turned into numbers only
                ' when RegiDataImport binds them as Decimal parameters, so values that do not
                ' convert fail at insert time rather than here.
                dtUri.Columns.Add("金額", GetType(String))
                dtUri.Columns.Add("消費税", GetType(String))
                dtUri.Columns.Add("クレジット", GetType(Integer))
                dtUri.Columns.Add("金券", GetType(Integer))
                dtUri.Columns.Add("クーポン券", GetType(Decimal))
                dtUri.Columns.Add("振込", GetType(Integer))
                dtUri.Columns.Add("Edy", GetType(Decimal))
                dtUri.Columns.Add("総額", GetType(Decimal))
                dtUri.Columns.Add("預り金額", GetType(Decimal))
                dtUri.Columns.Add("おつり", GetType(Decimal))
                dtUri.Columns.Add("実売上日付", GetType(DateTime))
                dtUri.Columns.Add("付加ポイント", GetType(Integer))
                dtUri.Columns.Add("ポイント1", GetType(Integer))
                dtUri.Columns.Add("ポイント2", GetType(Integer))
                dtUri.Columns.Add("ポイント3", GetType(Integer))
                dtUri.Columns.Add("ポイント4", GetType(Integer))
                dtUri.Columns.Add("ポイント5", GetType(Integer))
                dtUri.Columns.Add("ポイント6", GetType(Integer))
                dtUri.Columns.Add("ポイント7", GetType(Integer))
                dtUri.Columns.Add("ポイント8", GetType(Integer))
                dtUri.Columns.Add("ポイント9", GetType(Integer))
                dtUri.Columns.Add("ポイント10", GetType(Integer))
                dtUri.Columns.Add("クレジットコード", GetType(Integer))
                dtUri.Columns.Add("クレジット名", GetType(String))
                dtUri.Columns.Add("金券名", GetType(String))
                dtUri.Columns.Add("クーポン券名", GetType(String))
                dtUri.Columns.Add("客層コード", GetType(Integer))
                dtUri.Columns.Add("レジ担当者コード", GetType(Integer))
                dtUri.Columns.Add("金券枚数", GetType(Integer))
                dtUri.Columns.Add("レシート再発行", GetType(Integer))
                dtUri.Columns.Add("領収書再発行", GetType(Integer))
                ' Each field is converted to its column type as the row is added. A field that
                ' does not convert, or a line with more fields than columns, fails here.
                Do Until uriParser.EndOfData
                    ' A line with fewer fields than columns is accepted. The remaining columns
                    ' stay null, and RegiDataImport later turns null numbers into 0 and passes
                    ' null text through.
                    dtUri.Rows.Add(uriParser.ReadFields())
                Loop
            End Using

            ' The line file is parsed with the same encoding and delimiter as the header file, and
            ' it is read in full before any database work begins.
            Using meiParser As New FileIO.TextFieldParser(meiTextPath, System.Text.Encoding.GetEncoding(932))
                meiParser.SetDelimiters(",")
                ' 売上伝票登録番号 must hold the header's 登録番号 value, because RegiDataImport selects each
                ' slip's lines by matching these two numbers.
                dtMei.Columns.Add("売上伝票登録番号", GetType(Integer))
                dtMei.Columns.Add("売上伝票番号明細", GetType(Integer))
                dtMei.Columns.Add("経費登録番号", GetType(Integer))
                dtMei.Columns.Add("行", GetType(Integer))
                dtMei.Columns.Add("取引区分", GetType(Integer))
                dtMei.Columns.Add("税区分", GetType(Integer))
                dtMei.Columns.Add("商品コード", GetType(String))
                dtMei.Columns.Add("商品名", GetType(String))
                ' 数量 is an Integer column here, so a fractional quantity in the file fails
                ' conversion when the row is added, even though RegiDataImport binds 数量 as
                ' Decimal.
                dtMei.Columns.Add("数量", GetType(Integer))
                dtMei.Columns.Add("TMP数量", GetType(Integer))
                dtMei.Columns.Add("単価", GetType(Decimal))
                dtMei.Columns.Add("割引", GetType(Integer))
                dtMei.Columns.Add("値引", GetType(Decimal))
                dtMei.Columns.Add("金額", GetType(Decimal))
                dtMei.Columns.Add("消費税", GetType(Decimal))
                dtMei.Columns.Add("本体価格", GetType(Decimal))
                ' 操作コード is kept as text, yet RegiDataImport binds it with OleDbType.Integer. Its
                ' content is therefore expected to be numeric text.
                dtMei.Columns.Add("操作コード", GetType(String))
                dtMei.Columns.Add("割引金額", GetType(Integer))
                dtMei.Columns.Add("値引金額", GetType(Decimal))
                dtMei.Columns.Add("ポイント加算", GetType(Integer))
                dtMei.Columns.Add("単位", GetType(String))
                dtMei.Columns.Add("HT担当者コード", GetType(String))
                dtMei.Columns.Add("OES伝票番号", GetType(String))
                dtMei.Columns.Add("人数", GetType(Integer))
                Do Until meiParser.EndOfData
                    ' Each ReadFields call returns one line's fields as strings. The DataTable
                    ' converts them to the column types as the row is added.
                    dtMei.Rows.Add(meiParser.ReadFields())
                Loop
            End Using


            ' Both files are fully parsed before this point, so a bad file fails before the
            ' existing slips are deleted.
            Dim access As New JetDbAccess(Common.SettingsMain.Setting().strConnectLink)
            Try
                '１．既に登録されているシステム時間とレジ番号の組み合わせかを確認して、
                '既にある場合には、その部分を削除する

                sqlstr = "DELETE FROM t_RegiUri " & _
                            "WHERE システム日付=#" & regiDateTime & "# " & _
                            "AND レジ番号=" & regiNo & ";"

                ' regiDateTime is formatted into the literal by the current culture, the same way
                ' sysDate is in GetUriageDataFromDb, so the same date-text rule applies.
                If access.Execute(sqlstr) < 0 Then
                    Throw New Exception("旧伝票の削除処理に失敗しました。(OldDbDelete)")
                End If

                ' The import runs on its own connection and transaction. This instance carried
                ' only the DELETE.
                RegiDataImport(dtUri, dtMei)
                access.CommitTransaction()
                ' True is the only value returned. Parse, delete and import failures all leave as
                ' exceptions.
                Return True

            Catch ex As Exception
                Throw
            Finally
                ' access is not declared in a Using block. This Finally is what closes it, on
                ' success and on failure alike.
                access.Dispose()

            End Try

        Catch ex As Exception
            ' This outer handler receives everything, including FormatException from the file-name
            ' parse, and passes it on without wrapping it in a message.
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Regiデータの取り込み処理（ＤＢ版とテキスト転送版の両方から利用）
    ''' </summary>
    Private Sub RegiDataImport(ByVal dtUri As DataTable, ByVal dtMei As DataTable)

        Dim sqlUri As String = ""
        Dim sqlMei As String = ""
        ' bangoUri holds the autonumber of the header just inserted. It becomes the 売上伝票登録番号 of
        ' all lines written for that header.
        Dim bangoUri As Integer

        ' This connection is separate from the one the callers use for their DELETE. Only the
        ' inserts made here share the transaction begun below.
        Using access As New JetDbAccess(Common.SettingsMain.Setting().strConnectLink)

            ' A single transaction covers every header and every line. A failure on any row rolls
            ' back the whole file or register batch, not just that slip.
            access.BeginTransaction()
            Try

                ' Headers are inserted in table order, and each is followed at once by its own
                ' lines. So when @@IDENTITY is read, it still refers to the header that was just
                ' written.
                For Each datUri As DataRow In dtUri.Rows
                    ' Clearing is needed because the previous slip's line parameters are still in
                    ' the shared collection from the inner loop.
                    access.Parameters.Clear()
                    ' Nz turns a null number into 0. Text fields such as 得意先名 and the 名 columns
                    ' are passed through unchanged and may stay null.
                    access.Parameters.Add("@レジ番号", OleDbType.Integer).Value = CommonUtil.Nz(datUri("レジ番号"), 0)
                    access.Parameters.Add("@売上区分", OleDbType.Integer).Value = CommonUtil.Nz(datUri("売上区分"), 0)
                    ' Nz is not applied here. A missing system date is bound as DBNull rather than
                    ' 0.
                    access.Parameters.Add("@システム日付", OleDbType.Date).Value = datUri("システム日付")

                    ' From the CSV path, 伝票番号 is an Integer but is bound as Double. The value is
                    ' widened, not rounded; for example, 57 stays 57.
                    access.Parameters.Add("@伝票番号", OleDbType.Double).Value = CommonUtil.Nz(datUri("伝票番号"), 0)
                    access.Parameters.Add("@得意先コード", OleDbType.Double).Value = CommonUtil.Nz(datUri("得意先コード"), 0)
                    access.Parameters.Add("@担当者コード", OleDbType.Double).Value = CommonUtil.Nz(datUri("担当者コード"), 0)
                    If Common.SettingsMain.Setting.AppType = SettingsMain.ApplicationType.GotenOES Then
                        ' 得意先名 is passed exactly as read, so a null name is inserted as null.
                        access.Parameters.Add("@得意先名", OleDbType.VarChar).Value = datUri("得意先名")
                        access.Parameters.Add("@納入先コード", OleDbType.Double).Value = CommonUtil.Nz(datUri("納入先コード"), 0)
                        access.Parameters.Add("@現場コード", OleDbType.Double).Value = CommonUtil.Nz(datUri("現場コード"), 0)
                    End If

                    ' From the text path these values arrive as strings. Nz leaves non-null text
                    ' unchanged, and the Decimal parameter converts it when the statement runs;
                    ' for example, "1080" becomes 1080.
                    access.Parameters.Add("@金額", OleDbType.Decimal).Value = CommonUtil.Nz(datUri("金額"), 0)
                    access.Parameters.Add("@消費税", OleDbType.Decimal).Value = CommonUtil.Nz(datUri("消費税"), 0)
                    access.Parameters.Add("@クレジット", OleDbType.Decimal).Value = CommonUtil.Nz(datUri("クレジット"), 0)

                    access.Parameters.Add("@金券", OleDbType.Decimal).Value = CommonUtil.Nz(datUri("金券"), 0)
                    access.Parameters.Add("@クーポン券", OleDbType.Decimal).Value = CommonUtil.Nz(datUri("クーポン券"), 0)
                    access.Parameters.Add("@振込", OleDbType.Decimal).Value = CommonUtil.Nz(datUri("振込"), 0)
                    access.Parameters.Add("@Edy", OleDbType.Decimal).Value = CommonUtil.Nz(datUri("Edy"), 0)
                    access.Parameters.Add("@総額", OleDbType.Decimal).Value = CommonUtil.Nz(datUri("総額"), 0)
                    access.Parameters.Add("@預り金額", OleDbType.Decimal).Value = CommonUtil.Nz(datUri("預り金額"), 0)
                    access.Parameters.Add("@おつり", OleDbType.Decimal).Value = CommonUtil.Nz(datUri("おつり"), 0)
                    ' Like システム日付, 実売上日付 skips Nz, so a missing value stays null instead of
                    ' becoming a date.
                    access.Parameters.Add("@実売上日付", OleDbType.Date).Value = datUri("実売上日付")
                    ' ポイント1 to ポイント10 and 売上伝票番号明細 are read from the CSV but never written to
                    ' t_RegiUri or t_RegiUriMei.
                    access.Parameters.Add("@付加ポイント", OleDbType.Decimal).Value = CommonUtil.Nz(datUri("付加ポイント"), 0)
                    access.Parameters.Add("@クレジットコード", OleDbType.Integer).Value = CommonUtil.Nz(datUri("クレジットコード"), 0)
                    ' The three name columns for credit, voucher and coupon are text and bypass
                    ' Nz, so a null stays null.
                    access.Parameters.Add("@クレジット名", OleDbType.VarChar).Value = datUri("クレジット名")
                    access.Parameters.Add("@金券名", OleDbType.VarChar).Value = datUri("金券名")
                    access.Parameters.Add("@クーポン券名", OleDbType.VarChar).Value = datUri("クーポン券名")
                    access.Parameters.Add("@客層コード", OleDbType.Integer).Value = CommonUtil.Nz(datUri("客層コード"), 0)
                    ' レジ担当者コード is an Integer in the CSV table but is bound as Double, the same
                    ' widening as 担当者コード above.
                    access.Parameters.Add("@レジ担当者コード", OleDbType.Double).Value = CommonUtil.Nz(datUri("レジ担当者コード"), 0)
                    access.Parameters.Add("@金券枚数", OleDbType.Integer).Value = CommonUtil.Nz(datUri("金券枚数"), 0)
                    access.Parameters.Add("@レシート再発行", OleDbType.Integer).Value = CommonUtil.Nz(datUri("レシート再発行"), 0)
                    access.Parameters.Add("@領収書再発行", OleDbType.Integer).Value = CommonUtil.Nz(datUri("領収書再発行"), 0)


                    ' The ? markers are positional, so the order of the Parameters.Add calls above
                    ' must match this column list exactly. The OLE DB parameter names are not used
                    ' to match columns. The GotenOES branch adds 得意先名, 納入先コード and 現場コード at the
                    ' same position in both places, which gives 30 values instead of 27.
                    If Common.SettingsMain.Setting.AppType = SettingsMain.ApplicationType.GotenOES Then
                        sqlUri = "INSERT INTO t_RegiUri ([レジ番号],[売上区分],[システム日付],[伝票番号],[得意先コード],[担当者コード],[得意先名],[納入先コード],[現場コード],[金額],[消費税],[クレジット],[金券], " & _
                                    "[クーポン券], [振込], [Edy], [総額], [預り金額], [おつり],[実売上日付],[付加ポイント],[クレジットコード],[クレジット名],[金券名],[クーポン券名],[客層コード],[レジ担当者コード],[金券枚数],[レシート再発行],[領収書再発行]) " & _
                                    "VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                    Else
                        sqlUri = "INSERT INTO t_RegiUri ([レジ番号],[売上区分],[システム日付],[伝票番号],[得意先コード],[担当者コード],[金額],[消費税],[クレジット],[金券], " & _
                                    "[クーポン券], [振込], [Edy], [総額], [預り金額], [おつり],[実売上日付],[付加ポイント],[クレジットコード],[クレジット名],[金券名],[クーポン券名],[客層コード],[レジ担当者コード],[金券枚数],[レシート再発行],[領収書再発行]) " & _
                                    "VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                    End If

                    ' Execute runs sqlUri with the parameter collection built above, on the
                    ' connection that holds the open transaction. A negative result triggers the
                    ' rollback through the catch.
                    If access.Execute(sqlUri) < 0 Then
                        ' myError carries the message recorded by the access layer. Throwing it
                        ' sends control to the rollback below, which undoes every earlier slip in
                        ' this batch too.
                        Throw New Exception(access.myError)
                    End If

                    ' The source 登録番号 is never inserted. It is only used here to find this slip's
                    ' lines in dtMei, which are then written under the new number taken from
                    ' @@IDENTITY.
                    Dim dataRow As DataRow()

                    '売上伝票明細データを取得
                    dataRow = dtMei.Select("売上伝票登録番号=" & Convert.ToInt32(datUri("登録番号")))

                    '登録したばかりのデータのIDを採番
                    bangoUri = Convert.ToInt32(CommonUtil.Nz(access.ExecuteScalar("SELECT @@IDENTITY"), Nothing))

                    ' A header with no matching lines is still inserted, on its own.
                    For Each datMei As DataRow In dataRow
                        access.Parameters.Clear()
                        ' Every line of the slip receives the same new header number. This
                        ' replaces the source 登録番号 that was used only for matching.
                        access.Parameters.Add("@売上伝票登録番号", OleDbType.Integer).Value = bangoUri
                        access.Parameters.Add("@経費登録番号", OleDbType.Integer).Value = CommonUtil.Nz(datMei("経費登録番号"), 0)
                        access.Parameters.Add("@行", OleDbType.Integer).Value = CommonUtil.Nz(datMei("行"), 0)
                        access.Parameters.Add("@取引区分", OleDbType.Integer).Value = CommonUtil.Nz(datMei("取引区分"), 0)
                        access.Parameters.Add("@税区分", OleDbType.Integer).Value = CommonUtil.Nz(datMei("税区分"), 0)
                        access.Parameters.Add("@商品コード", OleDbType.VarChar).Value = datMei("商品コード")
                        access.Parameters.Add("@商品名", OleDbType.VarChar).Value = datMei("商品名")
                        ' 数量 is bound as Decimal although the CSV table holds it as Integer. A
                        ' database source passes it through with whatever type the SELECT *
                        ' returned.
                        access.Parameters.Add("@数量", OleDbType.Decimal).Value = CommonUtil.Nz(datMei("数量"), 0)
                        access.Parameters.Add("@TMP数量", OleDbType.Integer).Value = CommonUtil.Nz(datMei("TMP数量"), 0)
                        access.Parameters.Add("@単価", OleDbType.Decimal).Value = CommonUtil.Nz(datMei("単価"), 0)
                        access.Parameters.Add("@割引", OleDbType.Integer).Value = CommonUtil.Nz(datMei("割引"), 0)
                        access.Parameters.Add("@値引", OleDbType.Decimal).Value = CommonUtil.Nz(datMei("値引"), 0)
                        access.Parameters.Add("@金額", OleDbType.Decimal).Value = CommonUtil.Nz(datMei("金額"), 0)
                        access.Parameters.Add("@消費税", OleDbType.Decimal).Value = CommonUtil.Nz(datMei("消費税"), 0)
                        access.Parameters.Add("@本体価格", OleDbType.Decimal).Value = CommonUtil.Nz(datMei("本体価格"), 0)
                        ' 操作コード is text in the CSV table. Nz keeps non-null text, and the Integer
                        ' parameter converts it when the insert runs.
                        access.Parameters.Add("@操作コード", OleDbType.Integer).Value = CommonUtil.Nz(datMei("操作コード"), 0)
                        access.Parameters.Add("@割引金額", OleDbType.Decimal).Value = CommonUtil.Nz(datMei("割引金額"), 0)
                        access.Parameters.Add("@値引金額", OleDbType.Decimal).Value = CommonUtil.Nz(datMei("値引金額"), 0)
                        access.Parameters.Add("@ポイント加算", OleDbType.Integer).Value = CommonUtil.Nz(datMei("ポイント加算"), 0)
                        ' 単位, HT担当者コード and OES伝票番号 are text passed without Nz, so nulls stay null
                        ' in t_RegiUriMei.
                        access.Parameters.Add("@単位", OleDbType.VarChar).Value = datMei("単位")
                        access.Parameters.Add("@HT担当者コード", OleDbType.VarChar).Value = datMei("HT担当者コード")
                        access.Parameters.Add("@OES伝票番号", OleDbType.VarChar).Value = datMei("OES伝票番号")
                        access.Parameters.Add("@人数", OleDbType.Integer).Value = CommonUtil.Nz(datMei("人数"), 0)

                        ' The statement has 23 markers and 23 parameters, in the same order as the
                        ' Add calls above. A new Add call has to go to the matching position in
                        ' both places.
                        sqlMei = "INSERT INTO t_RegiUriMei ([売上伝票登録番号],[経費登録番号],[行],[取引区分],[税区分],[商品コード],[商品名],[数量],[TMP数量],[単価], [割引], [値引], [金額], [消費税], [本体価格], [操作コード],[割引金額],[値引金額],[ポイント加算],[単位],[HT担当者コード],[OES伝票番号],[人数]) VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?) "

                        ' A failed line insert aborts the whole batch, including headers written
                        ' for earlier slips.
                        If access.Execute(sqlMei) < 0 Then
                            Throw New Exception(access.myError)
                        End If

                    Next

                Next

                ' The commit runs only after every header and every line in the two tables has
                ' been written.
                access.CommitTransaction()

            Catch ex As Exception
                ' The exception is rethrown after rollback, so callers see the original error.
                access.RollbackTransaction()
                ' Throw without an argument keeps the original exception, such as the myError
                ' message or an InvalidCastException, for GetUriageDataFromDb or
                ' GetUriageDataFromText.
                Throw
            End Try
        End Using

    End Sub

#End Region

#Region "レジマスタ転送処理"

    ''' <summary>
    ''' 商品マスタをレジへ転送する
    ''' </summary>
    ''' <param name="isAllUpdate">全項目更新フラグ</param>
    ''' <returns>TRUE:成功</returns>
    Public Function SendRegiSyohinToDb(ByVal isAllUpdate As Boolean) As Boolean

        'データ届け時間測定開始
        Dim iSendStartTime As Integer = System.Environment.TickCount

        ' Elapsed time is logged in the Finally block, so it prints on success, on no data, on
        ' cancel and on failure. The seconds figure divides the millisecond string by 1000 under
        ' Option Strict Off; for example, "2500" gives 2.5.
        Console.WriteLine("商品マスタレジ転送")

        ' fm is created even when it is not shown, so the loop can always read Canceled and set
        ' Value. The Using disposes it on every exit, including exceptions.
        Using fm As New frmProgress(_ProgressBaseForm)

            Dim dtCheckData As DataTable    '品名マスタのデータを格納する
            Dim dtPos As DataTable          'Posの品名マスタを格納する
            Dim sqlstr As String
            Dim insertSuccess As Integer
            Dim updateSuccess As Integer

            ' The cancel button is only a request. It takes effect at the Canceled check after the
            ' current row has been written.
            fm.ShowCancelButton = True
            fm.StatusText = "初期処理中です...."

            '元画面が指定されていればプログレスバーを表示する
            If _ShowProgressBar Then fm.Show()
            ' DoEvents lets the progress form paint and handle its cancel button while this loop
            ' runs on the UI thread. Other UI events can also be handled during the call.
            Application.DoEvents()


            ' access opens the link database that holds MST_SYOHIN and its 転送フラグ. posAccess opens
            ' PcMst.dat under the register path, which holds T_商品マスタ.
            Using access As New JetDbAccess(Common.SettingsMain.Setting().strConnectLink)
                Using posAccess As New JetDbAccess(Common.SettingsMain.Setting().strConnectPos + "PcMst.dat")
                    Try
                        dtPos = New DataTable
                        dtCheckData = New DataTable

                        '1. 全項目更新の場合、全件取得、部分更新の場合、転送フラグONの物を取得後、ループ
                        If isAllUpdate Then
                            ' Full mode sends every product regardless of its flag, while partial
                            ' mode sends only rows with 転送フラグ=1. Both are ordered by コード, which
                            ' sets the order of the register writes and of the progress count.
                            sqlstr = "SELECT * FROM MST_SYOHIN ORDER BY コード;"
                        Else
                            sqlstr = "SELECT * FROM MST_SYOHIN WHERE 転送フラグ=1 ORDER BY コード;"
                        End If
                        ' The source rows are read before either transaction starts. Changes made
                        ' to MST_SYOHIN after this point are not seen in this run.
                        dtCheckData = access.GetDataTable(sqlstr, String.Empty)

                        ' A Nothing result means the read failed. It is thrown as a plain
                        ' Exception, so callers can tell it apart from the NothingDataException of
                        ' the empty case below.
                        If dtCheckData Is Nothing Then
                            Throw New Exception("商品マスタを展開時にエラーが発生しました。")
                        End If

                        If dtCheckData.Rows.Count <= 0 Then
                            ' An empty selection ends in NothingDataException rather than a False
                            ' return, so callers can tell "nothing to send" apart from a failure.
                            Throw New NothingDataException("転送を行う商品マスタが１件もありません。")
                        End If

                        fm.StatusText = "商品をレジへ転送中です...."

                        '2. Posの対象顧客コードのデータ取得後、テーブルを元にループ、無ければINSERT、あればUPDATEを行う
                        '   ※レジでは、転送フラグは使用しません。
                        dtPos = posAccess.GetDataTable("SELECT * FROM T_商品マスタ;", String.Empty)
                        ' The whole register product table is loaded into memory once. It serves
                        ' only to check whether a 商品コード already exists on the register.
                        If dtPos Is Nothing Then
                            Throw New Exception("レジ商品マスタを展開時にエラーが発生しました。")
                        End If


                        Dim iLineCount As Integer
                        Dim sPosCode As String
                        Dim nRowCnt As Integer
                        Dim dv As DataView

                        ' The bar's maximum equals the number of selected rows, and Value rises by
                        ' one after each row. For example, 250 products give a maximum of 250.
                        fm.Maximum = dtCheckData.Rows.Count

                        ' Two independent transactions, one on each file, are opened just before
                        ' the loop. They are committed one after the other at the end, and both
                        ' are rolled back on any exception.
                        posAccess.BeginTransaction()
                        access.BeginTransaction()

                        ' dtPos is read once before the loop and never refreshed. A code that
                        ' appears twice in the source therefore gets two INSERTs instead of an
                        ' INSERT followed by an UPDATE.
                        For iLineCount = 0 To dtCheckData.Rows.Count - 1

                            ' The source コード is the register's key. It is compared as text against
                            ' 商品コード in the in-memory view.
                            sPosCode = dtCheckData.Rows(iLineCount).Item("コード").ToString

                            ' A new view over the same in-memory table is built for each row. Find
                            ' only works on a view whose Sort has been set, so the sort is
                            ' reapplied each time.
                            dv = New DataView(dtPos)
                            dv.Sort = "商品コード"

                            ' Find searches the sort key set just above and returns -1 when the
                            ' code is not on the register. That result decides between INSERT and
                            ' UPDATE.
                            nRowCnt = dv.Find(sPosCode)

                            ' Clearing removes the previous row's values, so each statement is
                            ' bound only with the markers it was built for.
                            posAccess.Parameters.Clear()
                            Dim strPosRegiCd As String

                            ' For an INSERT the key goes first as a parameter. For an UPDATE it is
                            ' added last, to fill the WHERE marker. Every parameter added in
                            ' between is shared by both statements, in the same order.
                            If nRowCnt = -1 Then
                                ' The INSERT has 21 markers: the key, then 20 values in the order
                                ' of the Add calls that follow. 登録日 is the twelfth of them.
                                sqlstr = "INSERT INTO T_商品マスタ " & _
                                         "([商品コード], [予備コード], [商品名] , [商品名2] , [商品名3] , [フリガナ] , [部門コード] , [仕入先コード] , [単価] , [原価] , [消費税区分], [登録日], [単価1], [単価2], [単価3], [単価4], [単価5], [単位], [単価小数桁], [数量小数桁], [金額端数処理]) " & _
                                         "VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?);"
                                posAccess.Parameters.Add("@商品コード", OleDbType.VarChar).Value = sPosCode
                                strPosRegiCd = "@登録日"
                            Else
                                ' The UPDATE has 20 SET markers and one WHERE marker, so its key
                                ' must be added after all the shared parameters.
                                sqlstr = "UPDATE T_商品マスタ " & _
                                         "SET [予備コード]=?, [商品名]=?, [商品名2]=?, [商品名3]=?, [フリガナ]=?,[部門コード]=? , [仕入先コード]=? , [単価]=? , [原価]=? , [消費税区分]=?, [変更日]=?, [単価1]=?, [単価2]=?, [単価3]=?, [単価4]=?, [単価5]=? ,[単位]=?, [単価小数桁]=?, [数量小数桁]=?, [金額端数処理]=? " & _
                                         "WHERE 商品コード=?;"
                                ' Only the name differs. Both date columns sit at the same
                                ' position, between 消費税区分 and 単価1, in the INSERT and in the
                                ' UPDATE.
                                strPosRegiCd = "@変更日"
                            End If

                            ' The register's 予備コード gets the source 商品コード, while the register key
                            ' 商品コード gets the source コード.
                            posAccess.Parameters.Add("@予備コード", OleDbType.VarChar).Value = Convert.ToString(dtCheckData.Rows(iLineCount).Item("商品コード"))
                            ' Each product name passes through ByteCutString with a limit of 50
                            ' before it is bound.
                            posAccess.Parameters.Add("@商品名", OleDbType.VarChar).Value = ByteCutString(Convert.ToString(dtCheckData.Rows(iLineCount).Item("名称1")), 50)
                            posAccess.Parameters.Add("@商品名2", OleDbType.VarChar).Value = ByteCutString(Convert.ToString(dtCheckData.Rows(iLineCount).Item("名称2")), 50)
                            posAccess.Parameters.Add("@商品名3", OleDbType.VarChar).Value = ByteCutString(Convert.ToString(dtCheckData.Rows(iLineCount).Item("名称3")), 50)

                            ' RegiKana picks the source of フリガナ: 1 is the search code and 2 to 6
                            ' are 名称1 to 名称5. The value is narrowed to half-width and cut to 30.
                            ' Any other setting sends an empty string.
                            Select Case Common.SettingsMain.Setting().RegiKana
                                Case 1 ''検索ｺｰﾄﾞ
                                    posAccess.Parameters.Add("@フリガナ", OleDbType.VarChar).Value = ByteCutString(StrConv(Convert.ToString(dtCheckData.Rows(iLineCount).Item("検索コード")), VbStrConv.Narrow), 30)

                                Case 2 ''名称1
                                    posAccess.Parameters.Add("@フリガナ", OleDbType.VarChar).Value = ByteCutString(StrConv(Convert.ToString(dtCheckData.Rows(iLineCount).Item("名称1")), VbStrConv.Narrow), 30)

                                Case 3 ''名称2
                                    posAccess.Parameters.Add("@フリガナ", OleDbType.VarChar).Value = ByteCutString(StrConv(Convert.ToString(dtCheckData.Rows(iLineCount).Item("名称2")), VbStrConv.Narrow), 30)

                                Case 4 ''名称3
                                    posAccess.Parameters.Add("@フリガナ", OleDbType.VarChar).Value = ByteCutString(StrConv(Convert.ToString(dtCheckData.Rows(iLineCount).Item("名称3")), VbStrConv.Narrow), 30)

                                Case 5 ''名称4
                                    posAccess.Parameters.Add("@フリガナ", OleDbType.VarChar).Value = ByteCutString(StrConv(Convert.ToString(dtCheckData.Rows(iLineCount).Item("名称4")), VbStrConv.Narrow), 30)

                                Case 6 ''名称5
                                    posAccess.Parameters.Add("@フリガナ", OleDbType.VarChar).Value = ByteCutString(StrConv(Convert.ToString(dtCheckData.Rows(iLineCount).Item("名称5")), VbStrConv.Narrow), 30)
                                Case Else
                                    posAccess.Parameters.Add("@フリガナ", OleDbType.VarChar).Value = ""
                            End Select

                            ' A null 商品分類1コード becomes Nothing through Nz, and
                            ' Convert.ToInt32(Nothing) gives 0. Such products are therefore
                            ' written with 部門コード 0.
                            posAccess.Parameters.Add("@部門コード", OleDbType.Integer).Value = Convert.ToInt32(CommonUtil.Nz(dtCheckData.Rows(iLineCount).Item("商品分類1コード"), Nothing))
                            ' A null supplier code becomes Nothing rather than 0, because this
                            ' column is bound as text.
                            posAccess.Parameters.Add("@仕入先コード", OleDbType.VarChar).Value = CommonUtil.Nz(dtCheckData.Rows(iLineCount).Item("仕入先コード"), Nothing)
                            ''単価設定分岐
                            If Common.SettingsMain.Setting.SuryoMultiply > 0 Then
                                ' When SuryoMultiply is above 0, the register price is the unit
                                ' price times 入数; for example, 120 × 12 gives 1440. 入数 passes
                                ' through Convert.ToInt32, so 2.5 rounds to the even value 2.
                                posAccess.Parameters.Add("@単価", OleDbType.Decimal).Value = Convert.ToDecimal(CommonUtil.Nz(dtCheckData.Rows(iLineCount).Item("使用単価"), Nothing)) * Convert.ToInt32(CommonUtil.Nz(dtCheckData.Rows(iLineCount).Item("入数"), Nothing))
                            Else
                                ' Without SuryoMultiply, the register price is 使用単価 itself. A null
                                ' 使用単価 becomes 0 by the same Nz-to-Nothing route.
                                posAccess.Parameters.Add("@単価", OleDbType.Decimal).Value = Convert.ToDecimal(CommonUtil.Nz(dtCheckData.Rows(iLineCount).Item("使用単価"), Nothing))
                            End If
                            ' 原価, 税区分, the five 売価 columns, 単位 and the digit settings are bound
                            ' exactly as read, so a null in the source stays null on the register.
                            posAccess.Parameters.Add("@原価", OleDbType.Decimal).Value = dtCheckData.Rows(iLineCount).Item("原価")
                            posAccess.Parameters.Add("@消費税区分", OleDbType.Integer).Value = dtCheckData.Rows(iLineCount).Item("税区分")
                            ' DateTime.Now is read once per row, so the rows written in one run
                            ' carry slightly different timestamps.
                            posAccess.Parameters.Add(strPosRegiCd, OleDbType.Date).Value = DateTime.Now
                            posAccess.Parameters.Add("@単価1", OleDbType.Decimal).Value = dtCheckData.Rows(iLineCount).Item("売価1")
                            posAccess.Parameters.Add("@単価2", OleDbType.Decimal).Value = dtCheckData.Rows(iLineCount).Item("売価2")
                            posAccess.Parameters.Add("@単価3", OleDbType.Decimal).Value = dtCheckData.Rows(iLineCount).Item("売価3")
                            posAccess.Parameters.Add("@単価4", OleDbType.Decimal).Value = dtCheckData.Rows(iLineCount).Item("売価4")
                            posAccess.Parameters.Add("@単価5", OleDbType.Decimal).Value = dtCheckData.Rows(iLineCount).Item("売価5")
                            posAccess.Parameters.Add("@単位", OleDbType.VarChar).Value = dtCheckData.Rows(iLineCount).Item("単位")
                            posAccess.Parameters.Add("@単価小数桁", OleDbType.Integer).Value = dtCheckData.Rows(iLineCount).Item("単価小数桁")
                            posAccess.Parameters.Add("@数量小数桁", OleDbType.Integer).Value = dtCheckData.Rows(iLineCount).Item("数量小数桁")
                            posAccess.Parameters.Add("@金額端数処理", OleDbType.Integer).Value = dtCheckData.Rows(iLineCount).Item("金額端数処理")
                            ' nRowCnt has not changed since the branch above, so this condition
                            ' always agrees with the statement that was chosen there.
                            If nRowCnt <> -1 Then
                                posAccess.Parameters.Add("@商品コード", OleDbType.VarChar).Value = sPosCode
                            End If

                            ' posAccess runs the chosen statement inside the register transaction.
                            ' A negative result counts as failure.
                            insertSuccess = posAccess.Execute(sqlstr)

                            If insertSuccess < 0 Then
                                Throw New Exception(posAccess.myError)
                            End If

                            ' Only the code just written is cleared, one row at a time, on the
                            ' link database.
                            sqlstr = "UPDATE MST_SYOHIN SET 転送フラグ=0 WHERE コード=?;"
                            access.Parameters.Clear()
                            ' The flag is cleared inside the link transaction. A later failure or
                            ' cancel restores it, and the product is selected again in the next
                            ' partial run.
                            access.Parameters.Add("@コード", OleDbType.VarChar).Value = dtCheckData.Rows(iLineCount).Item("コード").ToString
                            updateSuccess = access.Execute(sqlstr)
                            If updateSuccess < 0 Then
                                Throw New Exception(access.myError)
                            End If

                            fm.Value = fm.Value + 1
                            ' DoEvents after each row lets the progress form repaint and register
                            ' a cancel click, which the check just below then sees.
                            Application.DoEvents()

                            '中止ボタンが押されたとき
                            If fm.Canceled Then
                                ' Cancelling throws. The catch below then rolls back every
                                ' register row written in this run.
                                Throw New CancelException("キャンセルされました。")
                            End If

                        Next

                        ' Register rows are committed only after every selected row has been
                        ' written.
                        posAccess.CommitTransaction()
                        ' The register commit comes first and the link commit follows, so the
                        ' flags are committed only after the register rows are.
                        access.CommitTransaction()

                        ' True is returned only after both commits. An empty selection, a read
                        ' failure, a write failure and a cancel all leave as exceptions instead.
                        Return True
                    Catch ex As Exception
                        ' This catch also receives the NothingDataException and read errors raised
                        ' before BeginTransaction. Both rollback calls are made in every case.
                        posAccess.RollbackTransaction()
                        access.RollbackTransaction()
                        Throw ex

                    Finally
                        'データ届け時間測定終了
                        Console.WriteLine("処理時間：" + (System.Environment.TickCount - iSendStartTime).ToString + "ミリ秒(" + ((System.Environment.TickCount - iSendStartTime).ToString / 1000).ToString + "秒)" + vbNewLine + "商品マスタレジ転送終了" + vbNewLine)

                    End Try

                End Using
            End Using
        End Using
    End Function

    ''' <summary>
    ''' 仕入先マスタをレジへ転送する
    ''' </summary>
    ''' <param name="isAllUpdate">全項目更新フラグ</param>
    ''' <returns>TRUE:成功</returns>
    Public Function SendRegiShiireToDb(ByVal isAllUpdate As Boolean) As Boolean
        'データ届け時間測定開始
        Dim iSendStartTime As Integer = System.Environment.TickCount

        Console.WriteLine("仕入先マスタレジ転送")
        ' The flow matches SendRegiSyohinToDb. It reads all or flagged supplier rows, looks each
        ' code up in the register table, runs an INSERT or an UPDATE, clears the flag, and commits
        ' both files at the end.
        Using fm As New frmProgress(_ProgressBaseForm)

            Dim dtCheckData As DataTable    '品名マスタのデータを格納する
            Dim dtPos As DataTable          'Posの品名マスタを格納する
            Dim sqlstr As String
            Dim insertSuccess As Integer
            Dim updateSuccess As Integer

            fm.ShowCancelButton = True
            fm.StatusText = "初期処理中です...."

            '元画面が指定されていればプログレスバーを表示する
            If _ShowProgressBar Then fm.Show()
            Application.DoEvents()


            Using access As New JetDbAccess(Common.SettingsMain.Setting().strConnectLink)
                Using posAccess As New JetDbAccess(Common.SettingsMain.Setting().strConnectPos + "PcMst.dat")
                    Try
                        dtPos = New DataTable
                        dtCheckData = New DataTable

                        '1. 全項目更新の場合、全件取得、部分更新の場合、転送フラグONの物を取得後、ループ
                        If isAllUpdate Then
                            sqlstr = "SELECT * FROM MST_SHIIRE ORDER BY コード;"
                        Else
                            sqlstr = "SELECT * FROM MST_SHIIRE WHERE 転送フラグ=1 ORDER BY コード;"
                        End If
                        dtCheckData = access.GetDataTable(sqlstr, String.Empty)

                        If dtCheckData Is Nothing Then
                            Throw New Exception("仕入先マスタを展開時にエラーが発生しました。")
                        End If

                        If dtCheckData.Rows.Count <= 0 Then
                            Throw New NothingDataException("転送を行う仕入先マスタが１件もありません。")
                        End If

                        fm.StatusText = "仕入先をレジへ転送中です...."

                        '2. Posの対象仕入先コードのデータ取得後、テーブルを元にループ、無ければINSERT、あればUPDATEを行う
                        '   ※レジでは、転送フラグは使用しません。
                        dtPos = posAccess.GetDataTable("SELECT * FROM T_仕入先マスタ;", String.Empty)
                        If dtPos Is Nothing Then
                            Throw New Exception("レジ仕入先マスタを展開時にエラーが発生しました。")
                        End If

                        Dim iLineCount As Integer
                        Dim sPosCode As String
                        Dim nRowCnt As Integer
                        Dim dv As DataView

                        fm.Maximum = dtCheckData.Rows.Count

                        posAccess.BeginTransaction()
                        access.BeginTransaction()

                        For iLineCount = 0 To dtCheckData.Rows.Count - 1

                            ' Supplier codes are handled as text throughout: in the view search,
                            ' as the INSERT key, and in the WHERE marker of the UPDATE.
                            sPosCode = Convert.ToString(dtCheckData.Rows(iLineCount).Item("コード"))

                            dv = New DataView(dtPos)
                            dv.Sort = "仕入先コード"

                            nRowCnt = dv.Find(sPosCode)

                            posAccess.Parameters.Clear()
                            Dim strPosRegiCd As String

                            If nRowCnt = -1 Then
                                ' The INSERT names eight columns: the key plus seven values. The
                                ' UPDATE has seven SET markers and one WHERE marker, so both bind
                                ' eight parameters in the order added below.
                                sqlstr = "INSERT INTO T_仕入先マスタ " & _
                                         "([仕入先コード] , [仕入先名] , [登録日], [フリガナ],[郵便番号],[住所1],[電話番号],[FAX番号]) " & _
                                         "VALUES (?,?,?,?,?,?,?,?);"
                                posAccess.Parameters.Add("@仕入先コード", OleDbType.VarChar).Value = sPosCode
                                strPosRegiCd = "@登録日"
                            Else
                                sqlstr = "UPDATE T_仕入先マスタ " & _
                                         "SET [仕入先名]=?, [変更日]=?, [フリガナ]=?, [郵便番号]=?, [住所1]=?,[電話番号]=?,[FAX番号]=? " & _
                                         "WHERE 仕入先コード=?;"
                                ' The parameter name does not match the column 変更日, but it fills
                                ' that column by position.
                                strPosRegiCd = "@更新日"
                            End If

                            ' The length limits are 40 for the name, 10 for フリガナ, 8 for the postal
                            ' code, 50 for the address and 13 for each phone number.
                            posAccess.Parameters.Add("@仕入先名", OleDbType.VarChar).Value = ByteCutString(Convert.ToString(dtCheckData.Rows(iLineCount).Item("名称1")), 40)
                            posAccess.Parameters.Add(strPosRegiCd, OleDbType.Date).Value = DateTime.Now
                            ' On the register, フリガナ is filled from 検索コード, not from a name column.
                            posAccess.Parameters.Add("@フリガナ", OleDbType.VarChar).Value = ByteCutString(Convert.ToString(dtCheckData.Rows(iLineCount).Item("検索コード")), 10)
                            posAccess.Parameters.Add("@郵便番号", OleDbType.VarChar).Value = ByteCutString(Convert.ToString(dtCheckData.Rows(iLineCount).Item("郵便番号")), 8)
                            posAccess.Parameters.Add("@住所1", OleDbType.VarChar).Value = ByteCutString(Convert.ToString(dtCheckData.Rows(iLineCount).Item("住所1")), 50)
                            posAccess.Parameters.Add("@電話番号", OleDbType.VarChar).Value = ByteCutString(Convert.ToString(dtCheckData.Rows(iLineCount).Item("電話番号")), 13)
                            posAccess.Parameters.Add("@FAX番号", OleDbType.VarChar).Value = ByteCutString(Convert.ToString(dtCheckData.Rows(iLineCount).Item("FAX番号")), 13)
                            ' For the UPDATE, the key fills the last marker, in the WHERE clause,
                            ' after the seven SET values.
                            If nRowCnt <> -1 Then
                                posAccess.Parameters.Add("@仕入先コード", OleDbType.VarChar).Value = sPosCode
                            End If

                            insertSuccess = posAccess.Execute(sqlstr)
                            If insertSuccess < 0 Then
                                Throw New Exception(posAccess.myError)
                            End If

                            ' Only the row just sent is cleared. Other flagged rows stay flagged
                            ' until their own turn in the loop.
                            sqlstr = "UPDATE MST_SHIIRE SET 転送フラグ=0 WHERE コード=?;"
                            access.Parameters.Clear()
                            access.Parameters.Add("@コード", OleDbType.VarChar).Value = dtCheckData.Rows(iLineCount).Item("コード").ToString
                            updateSuccess = access.Execute(sqlstr)
                            If updateSuccess < 0 Then
                                Throw New Exception(access.myError)
                            End If

                            fm.Value = fm.Value + 1
                            Application.DoEvents()

                            '中止ボタンが押されたとき
                            If fm.Canceled Then
                                Throw New CancelException("キャンセルされました。")
                            End If

                        Next

                        ' As for products, the register file is committed before the link file.
                        posAccess.CommitTransaction()
                        access.CommitTransaction()

                        Return True
                    Catch ex As Exception
                        posAccess.RollbackTransaction()
                        access.RollbackTransaction()
                        Throw ex

                    Finally
                        'データ届け時間測定終了
                        Console.WriteLine("処理時間：" + (System.Environment.TickCount - iSendStartTime).ToString + "ミリ秒(" + ((System.Environment.TickCount - iSendStartTime).ToString / 1000).ToString + "秒)" + vbNewLine + "仕入先マスタレジ転送終了" + vbNewLine)
                    End Try

                End Using
            End Using
        End Using
    End Function

    ''' <summary>
    ''' 得意先マスタをレジへ転送する
    ''' </summary>
    ''' <param name="isAllUpdate">全項目更新フラグ</param>
    ''' <returns>TRUE:成功</returns>
    Public Function SendRegiTokuiToDb(ByVal isAllUpdate As Boolean) As Boolean
        'データ届け時間測定開始
        Dim iSendStartTime As Integer = System.Environment.TickCount

        Console.WriteLine("得意先マスタレジ転送")
        ' Customers follow the same read, look up, INSERT or UPDATE, and commit flow. The
        ' statements differ by AppType, and the key is numeric.
        Using fm As New frmProgress(_ProgressBaseForm)

            Dim dtCheckData As DataTable    '品名マスタのデータを格納する
            Dim dtPos As DataTable          'Posの品名マスタを格納する
            Dim sqlstr As String
            Dim insertSuccess As Integer
            Dim updateSuccess As Integer

            fm.ShowCancelButton = True
            fm.StatusText = "初期処理中です...."

            '元画面が指定されていればプログレスバーを表示する
            If _ShowProgressBar Then fm.Show()
            Application.DoEvents()


            Using access As New JetDbAccess(Common.SettingsMain.Setting().strConnectLink)
                Using posAccess As New JetDbAccess(Common.SettingsMain.Setting().strConnectPos + "PcMst.dat")
                    Try
                        dtPos = New DataTable
                        dtCheckData = New DataTable

                        '1. 全項目更新の場合、全件取得、部分更新の場合、転送フラグONの物を取得後、ループ
                        If isAllUpdate Then
                            sqlstr = "SELECT * FROM MST_TOKUI ORDER BY コード;"
                        Else
                            sqlstr = "SELECT * FROM MST_TOKUI WHERE 転送フラグ=1 ORDER BY コード;"
                        End If
                        dtCheckData = access.GetDataTable(sqlstr, String.Empty)

                        If dtCheckData Is Nothing Then
                            Throw New Exception("得意先マスタを展開時にエラーが発生しました。")
                        End If

                        If dtCheckData.Rows.Count <= 0 Then
                            Throw New NothingDataException("転送を行う得意先マスタが１件もありません。")
                        End If

                        fm.StatusText = "得意先をレジへ転送中です...."

                        '2. Posの対象得意先コードのデータ取得後、テーブルを元にループ、無ければINSERT、あればUPDATEを行う
                        '   ※レジでは、転送フラグは使用しません。
                        dtPos = posAccess.GetDataTable("SELECT * FROM T_得意先マスタ;", String.Empty)
                        If dtPos Is Nothing Then
                            Throw New Exception("レジ得意先マスタを展開時にエラーが発生しました。")
                        End If

                        Dim iLineCount As Integer
                        ' A Double lets one value serve the DataView search, the INSERT key
                        ' parameter and the WHERE text of the UPDATE.
                        Dim sPosCode As Double
                        Dim nRowCnt As Integer
                        Dim dv As DataView

                        fm.Maximum = dtCheckData.Rows.Count

                        posAccess.BeginTransaction()
                        access.BeginTransaction()

                        For iLineCount = 0 To dtCheckData.Rows.Count - 1

                            ' Customer codes are handled as Double. DataView.Find and the UPDATE
                            ' WHERE text both use this numeric value.
                            sPosCode = Convert.ToDouble(dtCheckData.Rows(iLineCount).Item("コード"))

                            dv = New DataView(dtPos)
                            dv.Sort = "得意先コード"

                            ' Find compares this Double against the register's 得意先コード column. A -1
                            ' result means the customer is new to the register.
                            nRowCnt = dv.Find(sPosCode)

                            posAccess.Parameters.Clear()
                            Dim strPosRegiCd As String

                            ' GotenOES writes 主担当者名 and 敬称 before the date column. The other type
                            ' writes アドレス after it. The parameters below follow the same split.
                            If Common.SettingsMain.Setting.AppType = SettingsMain.ApplicationType.GotenOES Then
                                ' Under GotenOES, the INSERT lists 13 columns and ends with 主担当者名,
                                ' 敬称 and 登録日.
                                If nRowCnt = -1 Then
                                    sqlstr = "INSERT INTO T_得意先マスタ " & _
                                             "([得意先コード] , [得意先名] , [フリガナ] , [郵便番号] , [住所1] , [住所2] , [電話番号] , [FAX番号], [得意先区分コード], [売掛現在残], [主担当者名], [敬称], [登録日]) " & _
                                             "VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?);"
                                    posAccess.Parameters.Add("@得意先コード", OleDbType.Double).Value = sPosCode
                                    strPosRegiCd = "@登録日"
                                Else
                                    sqlstr = "UPDATE T_得意先マスタ " & _
                                             "SET [得意先名]=? , [フリガナ]=? , [郵便番号]=? , [住所1]=? , [住所2]=? , [電話番号]=? , [FAX番号]=? , [得意先区分コード]=?, [売掛現在残] =?, [主担当者名] =?, [敬称] =?, [変更日]=? " & _
                                             "WHERE 得意先コード=" & sPosCode & ";"
                                    strPosRegiCd = "@変更日"
                                End If
                            Else
                                If nRowCnt = -1 Then
                                    ' For the other AppType, the INSERT lists 12 columns, with 登録日
                                    ' followed by アドレス as the last two.
                                    sqlstr = "INSERT INTO T_得意先マスタ " & _
                                             "([得意先コード] , [得意先名] , [フリガナ] , [郵便番号] , [住所1] , [住所2] , [電話番号] , [FAX番号], [得意先区分コード], [売掛現在残], [登録日], [アドレス]) " & _
                                             "VALUES (?,?,?,?,?,?,?,?,?,?,?,?);"
                                    posAccess.Parameters.Add("@得意先コード", OleDbType.Double).Value = sPosCode
                                    strPosRegiCd = "@登録日"
                                Else
                                    sqlstr = "UPDATE T_得意先マスタ " & _
                                             "SET [得意先名]=? , [フリガナ]=? , [郵便番号]=? , [住所1]=? , [住所2]=? , [電話番号]=? , [FAX番号]=? , [得意先区分コード]=? , [売掛現在残] =?, [変更日]=?, [アドレス]=? " & _
                                             "WHERE 得意先コード=" & sPosCode & ";"
                                    strPosRegiCd = "@変更日"
                                End If
                            End If
                            ' The name limit here is 40, as for suppliers, while フリガナ from 検索コード
                            ' is allowed 20 instead of 10.
                            posAccess.Parameters.Add("@得意先名", OleDbType.VarChar).Value = ByteCutString(Convert.ToString(dtCheckData.Rows(iLineCount).Item("名称1")), 40)
                            posAccess.Parameters.Add("@フリガナ", OleDbType.VarChar).Value = ByteCutString(Convert.ToString(dtCheckData.Rows(iLineCount).Item("検索コード")), 20)
                            posAccess.Parameters.Add("@郵便番号", OleDbType.VarChar).Value = ByteCutString(Convert.ToString(dtCheckData.Rows(iLineCount).Item("郵便番号")), 8)
                            posAccess.Parameters.Add("@住所1", OleDbType.VarChar).Value = ByteCutString(Convert.ToString(dtCheckData.Rows(iLineCount).Item("住所1")), 50)
                            posAccess.Parameters.Add("@住所2", OleDbType.VarChar).Value = ByteCutString(Convert.ToString(dtCheckData.Rows(iLineCount).Item("住所2")), 50)
                            posAccess.Parameters.Add("@電話番号", OleDbType.VarChar).Value = ByteCutString(Convert.ToString(dtCheckData.Rows(iLineCount).Item("電話番号")), 13)
                            posAccess.Parameters.Add("@FAX番号", OleDbType.VarChar).Value = ByteCutString(Convert.ToString(dtCheckData.Rows(iLineCount).Item("FAX番号")), 13)
                            ' Convert.ToInt32 throws InvalidCastException on DBNull. A customer
                            ' without 得意先分類1コード therefore fails the run, and every change made so
                            ' far is rolled back.
                            posAccess.Parameters.Add("@得意先区分コード", OleDbType.Integer).Value = Convert.ToInt32(dtCheckData.Rows(iLineCount).Item("得意先分類1コード"))
                            ' 売掛現在残 goes through Convert.ToDecimal, so a null balance fails in the
                            ' same way.
                            posAccess.Parameters.Add("@売掛現在残", OleDbType.Decimal).Value = Convert.ToDecimal(dtCheckData.Rows(iLineCount).Item("売掛現在残"))

                            If Common.SettingsMain.Setting.AppType = SettingsMain.ApplicationType.GotenOES Then
                                ' 主担当者名 is cut to 50 and 敬称 to 10. Both are added only for
                                ' GotenOES, at the position its statements expect.
                                posAccess.Parameters.Add("@主担当者名", OleDbType.VarChar).Value = ByteCutString(Convert.ToString(dtCheckData.Rows(iLineCount).Item("主担当者名")), 50)
                                posAccess.Parameters.Add("@敬称", OleDbType.VarChar).Value = ByteCutString(Convert.ToString(dtCheckData.Rows(iLineCount).Item("敬称")), 10)
                            End If

                            ' The date parameter is added after the optional GotenOES pair, in the
                            ' same position it has in each statement.
                            posAccess.Parameters.Add(strPosRegiCd, OleDbType.Date).Value = DateTime.Now
                            ' In the statements for the other AppType, アドレス is the last marker,
                            ' after the date. Its value is cut to 100.
                            posAccess.Parameters.Add("@アドレス", OleDbType.VarChar).Value = ByteCutString(Convert.ToString(dtCheckData.Rows(iLineCount).Item("アドレス")), 100)

                            insertSuccess = posAccess.Execute(sqlstr)
                            If insertSuccess < 0 Then
                                Throw New Exception(posAccess.myError)
                            End If

                            ' The code is quoted here, so MST_TOKUI.コード is compared as text.
                            sqlstr = "UPDATE MST_TOKUI SET 転送フラグ=0 WHERE コード='" & dtCheckData.Rows(iLineCount).Item("コード").ToString & "';"
                            ' The flag update is built entirely as text, so no parameters are
                            ' bound on access for it.
                            updateSuccess = access.Execute(sqlstr)
                            If updateSuccess < 0 Then
                                Throw New Exception(access.myError)
                            End If

                            fm.Value = fm.Value + 1
                            Application.DoEvents()

                            '中止ボタンが押されたとき
                            If fm.Canceled Then
                                Throw New CancelException("キャンセルされました。")
                            End If

                        Next
                        ' The register commit precedes the link commit, as in the other master
                        ' transfers.
                        posAccess.CommitTransaction()
                        access.CommitTransaction()

                        Return True

                    Catch ex As Exception
                        posAccess.RollbackTransaction()
                        access.RollbackTransaction()
                        Throw ex

                    Finally
                        'データ届け時間測定終了
                        Console.WriteLine("処理時間：" + (System.Environment.TickCount - iSendStartTime).ToString + "ミリ秒(" + ((System.Environment.TickCount - iSendStartTime).ToString / 1000).ToString + "秒)" + vbNewLine + "得意先マスタレジ転送終了" + vbNewLine)
                    End Try

                End Using
            End Using
        End Using


    End Function

    ''' <summary>
    ''' 担当者マスタをレジへ転送する
    ''' </summary>
    ''' <returns>TRUE:成功</returns>
    Public Function SendRegiTantoToDb() As Boolean
        'データ届け時間測定開始
        Dim iSendStartTime As Integer = System.Environment.TickCount

        Console.WriteLine("担当者マスタレジ転送")
        ' Staff go to T_担当者マスタ with only a name, a kana and a timestamp. The link database is read
        ' but never written, so only posAccess holds a transaction.
        Using fm As New frmProgress(_ProgressBaseForm)

            Dim dtCheckData As DataTable    '品名マスタのデータを格納する
            Dim dtPos As DataTable          'Posの品名マスタを格納する
            Dim sqlstr As String
            Dim insertSuccess As Integer

            fm.ShowCancelButton = True
            fm.StatusText = "初期処理中です...."

            '元画面が指定されていればプログレスバーを表示する
            If _ShowProgressBar Then fm.Show()
            Application.DoEvents()


            Using access As New JetDbAccess(Common.SettingsMain.Setting().strConnectLink)
                Using posAccess As New JetDbAccess(Common.SettingsMain.Setting().strConnectPos + "PcMst.dat")
                    Try
                        dtPos = New DataTable
                        dtCheckData = New DataTable

                        '1. 全件取得後、ループ
                        sqlstr = "SELECT * FROM MST_TANTO ORDER BY コード;"
                        ' Staff are always sent in full. 転送フラグ is neither read nor cleared in this
                        ' method.
                        dtCheckData = access.GetDataTable(sqlstr, String.Empty)

                        If dtCheckData Is Nothing Then
                            Throw New Exception("担当者マスタを展開時にエラーが発生しました。")
                        End If

                        If dtCheckData.Rows.Count <= 0 Then
                            Throw New NothingDataException("転送を行う担当者マスタが１件もありません。")
                        End If

                        fm.StatusText = "担当者をレジへ転送中です...."
                        '2. Posの対象担当者コードのデータ取得後、テーブルを元にループ、無ければINSERT、あればUPDATEを行う
                        '   ※レジでは、転送フラグは使用しません。
                        dtPos = posAccess.GetDataTable("SELECT * FROM T_担当者マスタ;", String.Empty)
                        If dtPos Is Nothing Then
                            Throw New Exception("レジ担当者マスタを展開時にエラーが発生しました。")
                        End If

                        Dim iLineCount As Integer
                        ' Codes are converted to Integer, so a non-numeric コード makes
                        ' Convert.ToInt32 throw and aborts the run.
                        Dim sPosCode As Integer
                        Dim nRowCnt As Integer
                        Dim dv As DataView

                        fm.Maximum = dtCheckData.Rows.Count

                        posAccess.BeginTransaction()

                        For iLineCount = 0 To dtCheckData.Rows.Count - 1

                            sPosCode = Convert.ToInt32(dtCheckData.Rows(iLineCount).Item("コード"))

                            dv = New DataView(dtPos)
                            dv.Sort = "担当者コード"

                            nRowCnt = dv.Find(sPosCode)

                            posAccess.Parameters.Clear()
                            Dim strPosRegiCd As String

                            ' The INSERT takes the key first and stamps 作成日時. The UPDATE stamps
                            ' 更新日時 and carries the key in its WHERE text, so it has three markers.
                            If nRowCnt = -1 Then
                                sqlstr = "INSERT INTO T_担当者マスタ " & _
                                         "([担当者コード] , [担当者名], [フリガナ], [作成日時]) " & _
                                         "VALUES (?,?,?,?);"
                                posAccess.Parameters.Add("@担当者コード", OleDbType.Integer).Value = sPosCode
                                strPosRegiCd = "@作成日時"
                            Else
                                sqlstr = "UPDATE T_担当者マスタ " & _
                                         "SET [担当者名]=?, [フリガナ]=?, [更新日時]=? " & _
                                         "WHERE 担当者コード=" & sPosCode & ";"
                                strPosRegiCd = "@更新日時"
                            End If

                            fm.Maximum = dtCheckData.Rows.Count

                            ' Names are cut to 20, and フリガナ, taken from 検索コード, is cut to 10.
                            posAccess.Parameters.Add("@担当者名", OleDbType.VarChar).Value = ByteCutString(Convert.ToString(dtCheckData.Rows(iLineCount).Item("名称")), 20)
                            posAccess.Parameters.Add("@フリガナ", OleDbType.VarChar).Value = ByteCutString(Convert.ToString(dtCheckData.Rows(iLineCount).Item("検索コード")), 10)
                            posAccess.Parameters.Add(strPosRegiCd, OleDbType.Date).Value = DateTime.Now

                            insertSuccess = posAccess.Execute(sqlstr)
                            If insertSuccess < 0 Then
                                Throw New Exception(posAccess.myError)
                            End If

                            fm.Value = fm.Value + 1
                            Application.DoEvents()

                            '中止ボタンが押されたとき
                            If fm.Canceled Then
                                Throw New CancelException("キャンセルされました。")
                            End If

                        Next
                        ' Only the register transaction exists here, so only it is committed.
                        posAccess.CommitTransaction()

                        Return True
                    Catch ex As Exception
                        posAccess.RollbackTransaction()
                        Throw ex

                    Finally
                        'データ届け時間測定終了
                        Console.WriteLine("処理時間：" + (System.Environment.TickCount - iSendStartTime).ToString + "ミリ秒(" + ((System.Environment.TickCount - iSendStartTime).ToString / 1000).ToString + "秒)" + vbNewLine + "担当者マスタレジ転送終了" + vbNewLine)
                    End Try

                End Using
            End Using
        End Using
    End Function

    ''' <summary>
    ''' 商品分類1マスタをレジへ転送する
    ''' </summary>
    ''' <returns>TRUE:成功</returns>
    Public Function SendRegiSyoBun1ToDb() As Boolean
        'データ届け時間測定開始
        Dim iSendStartTime As Integer = System.Environment.TickCount

        Console.WriteLine("商品分類1マスタレジ転送")
        ' Product category 1 becomes the register's department table T_部門マスタ. Its codes are the
        ' same values that SendRegiSyohinToDb writes into T_商品マスタ.部門コード from 商品分類1コード.
        Using fm As New frmProgress(_ProgressBaseForm)

            Dim dtCheckData As DataTable    '品名マスタのデータを格納する
            Dim dtPos As DataTable          'Posの品名マスタを格納する
            Dim sqlstr As String
            Dim insertSuccess As Integer

            fm.ShowCancelButton = True
            fm.StatusText = "初期処理中です...."

            '元画面が指定されていればプログレスバーを表示する
            If _ShowProgressBar Then fm.Show()
            Application.DoEvents()


            Using access As New JetDbAccess(Common.SettingsMain.Setting().strConnectLink)
                Using posAccess As New JetDbAccess(Common.SettingsMain.Setting().strConnectPos + "PcMst.dat")
                    Try
                        dtPos = New DataTable
                        dtCheckData = New DataTable

                        '1. 全件取得後、ループ
                        sqlstr = "SELECT * FROM MST_SYOBUN1 ORDER BY コード;"
                        ' Every row is sent on each run. The 転送フラグ column of MST_SYOBUN1 is
                        ' neither read nor cleared here.
                        dtCheckData = access.GetDataTable(sqlstr, String.Empty)

                        If dtCheckData Is Nothing Then
                            Throw New Exception("商品分類1マスタを展開時にエラーが発生しました。")
                        End If

                        If dtCheckData.Rows.Count <= 0 Then
                            Throw New NothingDataException("転送を行う商品分類1マスタが１件もありません。")
                        End If

                        fm.StatusText = "商品分類1をレジへ転送中です...."

                        '2. Posの対象部門コードのデータ取得後、テーブルを元にループ、無ければINSERT、あればUPDATEを行う
                        '   ※レジでは、転送フラグは使用しません。
                        dtPos = posAccess.GetDataTable("SELECT * FROM T_部門マスタ;", String.Empty)
                        ' The register's department table is loaded once and used only to decide
                        ' between INSERT and UPDATE for each code.
                        If dtPos Is Nothing Then
                            Throw New Exception("レジ部門マスタを展開時にエラーが発生しました。")
                        End If

                        Dim iLineCount As Integer
                        Dim sPosCode As Integer
                        Dim nRowCnt As Integer
                        Dim dv As DataView

                        fm.Maximum = dtCheckData.Rows.Count

                        posAccess.BeginTransaction()

                        For iLineCount = 0 To dtCheckData.Rows.Count - 1

                            sPosCode = Convert.ToInt32(dtCheckData.Rows(iLineCount).Item("コード"))

                            dv = New DataView(dtPos)
                            dv.Sort = "部門コード"

                            ' Find searches 部門コード with the Integer code. A result of -1 sends the
                            ' row to the INSERT branch.
                            nRowCnt = dv.Find(sPosCode)

                            posAccess.Parameters.Clear()
                            Dim strPosRegiCd As String

                            If nRowCnt = -1 Then
                                ' The INSERT names four columns. The UPDATE sets three and puts
                                ' the key in its WHERE text.
                                sqlstr = "INSERT INTO T_部門マスタ " & _
                                         "([部門コード] , [部門名] , [売上課税区分] , [作成日時]) " & _
                                         "VALUES (?,?,?,?);"
                                posAccess.Parameters.Add("@部門コード", OleDbType.Integer).Value = sPosCode
                                strPosRegiCd = "@作成日時"
                            Else
                                sqlstr = "UPDATE T_部門マスタ " & _
                                         "SET [部門名]=?, [売上課税区分]=? , [更新日時]=? " & _
                                         "WHERE 部門コード=" & sPosCode & ";"
                                strPosRegiCd = "@更新日時"
                            End If

                            ' The department name is cut to 20 before binding.
                            posAccess.Parameters.Add("@部門名", OleDbType.VarChar).Value = ByteCutString(Convert.ToString(dtCheckData.Rows(iLineCount).Item("名称")), 20)
                            ' Every department goes to the register with 売上課税区分 = 2, whatever the
                            ' source holds.
                            posAccess.Parameters.Add("@売上課税区分", OleDbType.Integer).Value = 2
                            posAccess.Parameters.Add(strPosRegiCd, OleDbType.Date).Value = DateTime.Now

                            insertSuccess = posAccess.Execute(sqlstr)
                            If insertSuccess < 0 Then
                                Throw New Exception(posAccess.myError)
                            End If

                            fm.Value = fm.Value + 1
                            Application.DoEvents()

                            '中止ボタンが押されたとき
                            If fm.Canceled Then
                                Throw New CancelException("キャンセルされました。")
                            End If

                        Next
                        ' Only posAccess has a transaction here, because MST_SYOBUN1 is only read.
                        posAccess.CommitTransaction()

                        Return True

                    Catch ex As Exception
                        posAccess.RollbackTransaction()
                        Throw ex

                    Finally
                        'データ届け時間測定終了
                        Console.WriteLine("処理時間：" + (System.Environment.TickCount - iSendStartTime).ToString + "ミリ秒(" + ((System.Environment.TickCount - iSendStartTime).ToString / 1000).ToString + "秒)" + vbNewLine + "商品分類1マスタレジ転送終了" + vbNewLine)
                    End Try

                End Using
            End Using
        End Using
    End Function

    ''' <summary>
    ''' 得意先分類1マスタをレジへ転送する
    ''' </summary>
    ''' <returns>TRUE:成功</returns>
    Public Function SendRegiTokuiBun1ToDb() As Boolean

        'データ届け時間測定開始
        Dim iSendStartTime As Integer = System.Environment.TickCount

        Console.WriteLine("得意先分類1マスタレジ転送")

        ' Customer category 1 maps to T_得意先区分マスタ. Its codes are the 得意先区分コード values that
        ' SendRegiTokuiToDb writes from 得意先分類1コード.
        Using fm As New frmProgress(_ProgressBaseForm)

            Dim dtCheckData As DataTable    '品名マスタのデータを格納する
            Dim dtPos As DataTable          'Posの品名マスタを格納する
            Dim sqlstr As String
            Dim insertSuccess As Integer

            fm.ShowCancelButton = True
            fm.StatusText = "初期処理中です...."

            '元画面が指定されていればプログレスバーを表示する
            If _ShowProgressBar Then fm.Show()
            Application.DoEvents()


            Using access As New JetDbAccess(Common.SettingsMain.Setting().strConnectLink)
                Using posAccess As New JetDbAccess(Common.SettingsMain.Setting().strConnectPos + "PcMst.dat")

                    Try
                        dtPos = New DataTable
                        dtCheckData = New DataTable

                        '1. 全件取得後、ループ
                        sqlstr = "SELECT * FROM MST_TOKUIBUN1 ORDER BY コード;"
                        ' All rows are sent every time. The flag on MST_TOKUIBUN1 is not used.
                        dtCheckData = access.GetDataTable(sqlstr, String.Empty)

                        If dtCheckData Is Nothing Then
                            Throw New Exception("得意先分類1マスタを展開時にエラーが発生しました。")
                        End If

                        If dtCheckData.Rows.Count <= 0 Then
                            Throw New NothingDataException("転送を行う得意先分類1マスタが１件もありません。")
                        End If

                        fm.StatusText = "得意先分類1をレジへ転送中です...."

                        '2. Posの対象得意先区分コードのデータ取得後、テーブルを元にループ、無ければINSERT、あればUPDATEを行う
                        '   ※レジでは、転送フラグは使用しません。
                        dtPos = posAccess.GetDataTable("SELECT * FROM T_得意先区分マスタ;", String.Empty)
                        If dtPos Is Nothing Then
                            Throw New Exception("レジ得意先区分マスタを展開時にエラーが発生しました。")
                        End If

                        Dim iLineCount As Integer
                        Dim sPosCode As Integer
                        Dim nRowCnt As Integer
                        Dim dv As DataView

                        fm.Maximum = dtCheckData.Rows.Count

                        posAccess.BeginTransaction()

                        For iLineCount = 0 To dtCheckData.Rows.Count - 1

                            ' A non-numeric category code makes Convert.ToInt32 throw, which rolls
                            ' back the register transaction.
                            sPosCode = Convert.ToInt32(dtCheckData.Rows(iLineCount).Item("コード"))

                            dv = New DataView(dtPos)
                            dv.Sort = "得意先区分コード"

                            nRowCnt = dv.Find(sPosCode)

                            posAccess.Parameters.Clear()
                            Dim strPosRegiCd As String

                            If nRowCnt = -1 Then
                                ' The INSERT has three columns, and the UPDATE has two SET markers
                                ' with the key written into its WHERE text.
                                sqlstr = "INSERT INTO T_得意先区分マスタ " & _
                                         "([得意先区分コード],[得意先区分名],[作成日時]) " & _
                                         "VALUES (?,?,?);"
                                posAccess.Parameters.Add("@得意先区分コード", OleDbType.Integer).Value = sPosCode
                                strPosRegiCd = "@作成日時"
                            Else
                                sqlstr = "UPDATE T_得意先区分マスタ " & _
                                         "SET [得意先区分名]=?, [更新日時]=? " & _
                                         "WHERE 得意先区分コード=" & sPosCode & ";"
                                strPosRegiCd = "@更新日時"
                            End If

                            ' The category name is cut to 20, the same limit as for departments
                            ' and staff.
                            posAccess.Parameters.Add("@得意先区分名", OleDbType.VarChar).Value = ByteCutString(Convert.ToString(dtCheckData.Rows(iLineCount).Item("名称")), 20)
                            posAccess.Parameters.Add(strPosRegiCd, OleDbType.Date).Value = DateTime.Now

                            insertSuccess = posAccess.Execute(sqlstr)
                            If insertSuccess < 0 Then
                                Throw New Exception(posAccess.myError)
                            End If

                            fm.Value = fm.Value + 1
                            Application.DoEvents()

                            '中止ボタンが押されたとき
                            If fm.Canceled Then
                                Throw New CancelException("キャンセルされました。")
                            End If

                        Next
                        ' Only the register transaction is committed, because the source table is
                        ' not changed.
                        posAccess.CommitTransaction()

                        Return True

                    Catch ex As Exception
                        posAccess.RollbackTransaction()
                        Throw ex

                    Finally
                        'データ届け時間測定終了
                        Console.WriteLine("処理時間：" + (System.Environment.TickCount - iSendStartTime).ToString + "ミリ秒(" + ((System.Environment.TickCount - iSendStartTime).ToString / 1000).ToString + "秒)" + vbNewLine + "得意先分類1マスタレジ転送終了" + vbNewLine)
                    End Try

                End Using
            End Using
        End Using


    End Function

    ''' <summary>
    ''' 単価履歴マスタをレジへ転送する
    ''' </summary>
    ''' <returns>TRUE:成功</returns>
    Public Function SendRegiTankaRirekiToDb(ByVal isUpdate As Boolean) As Boolean

        'データ届け時間測定開始
        Dim iSendStartTime As Integer = System.Environment.TickCount

        Console.WriteLine("単価履歴マスタレジ転送")
        ' Each source row is a customer and product price pair, stored on the register in
        ' T_得意先別商品別単価マスタ under both keys.
        Using fm As New frmProgress(_ProgressBaseForm)

            Dim dtCheckData As DataTable    '品名マスタのデータを格納する
            Dim dtPos As DataTable          'Posの品名マスタを格納する
            Dim sqlstr As String
            Dim insertSuccess As Integer
            Dim updateSuccess As Integer

            fm.ShowCancelButton = True
            fm.StatusText = "初期処理中です...."

            '元画面が指定されていればプログレスバーを表示する
            If _ShowProgressBar Then fm.Show()
            Application.DoEvents()


            Using access As New JetDbAccess(Common.SettingsMain.Setting().strConnectLink)
                Using posAccess As New JetDbAccess(Common.SettingsMain.Setting().strConnectPos + "PcMst.dat")
                    Try
                        dtPos = New DataTable
                        dtCheckData = New DataTable

                        '1. 全項目更新の場合、全件取得、部分更新の場合、転送フラグONの物を取得後、ループ
                        If isUpdate Then
                            ' isUpdate plays the role that isAllUpdate has elsewhere: True sends
                            ' all price history, False only flagged rows. Rows are ordered by
                            ' customer only.
                            sqlstr = "SELECT * FROM MST_TANKARIREKI ORDER BY 得意先コード;"
                        Else
                            sqlstr = "SELECT * FROM MST_TANKARIREKI WHERE 転送フラグ=1 ORDER BY 得意先コード;"
                        End If
                        dtCheckData = access.GetDataTable(sqlstr, String.Empty)


                        If dtCheckData Is Nothing Then
                            Throw New Exception("単価履歴マスタを展開時にエラーが発生しました。")
                        End If
                        If dtCheckData.Rows.Count <= 0 Then
                            Throw New NothingDataException("転送を行う単価履歴マスタが１件もありません。")
                        End If
                        fm.StatusText = "単価履歴をレジへ転送中です...."

                        '2. Posの対象得意先・商品コードのデータ取得後、テーブルを元にループ、無ければINSERT、あればUPDATEを行う
                        dtPos = posAccess.GetDataTable("SELECT * FROM T_得意先別商品別単価マスタ;", String.Empty)
                        If dtPos Is Nothing Then
                            Throw New Exception("レジ得意先別商品別単価マスタを展開時にエラーが発生しました。")
                        End If

                        Dim iLineCount As Integer
                        Dim sPosTankaCode As String
                        ' The customer code is a Double and the product code a String, matching
                        ' the types of the register view's two sort keys.
                        Dim sPosTokuiCode As Double
                        Dim nRowCnt As Integer
                        Dim dv As DataView
                        Dim m_tokui() As Object

                        fm.Maximum = dtCheckData.Rows.Count

                        posAccess.BeginTransaction()
                        access.BeginTransaction()
                        For iLineCount = 0 To dtCheckData.Rows.Count - 1

                            ' In this table, the source コード is the product code of the price pair.
                            sPosTankaCode = Convert.ToString(dtCheckData.Rows(iLineCount).Item("コード"))
                            sPosTokuiCode = Convert.ToDouble(dtCheckData.Rows(iLineCount).Item("得意先コード"))

                            dv = New DataView(dtPos)
                            ' The two-part sort order must match the order of the values in
                            ' m_tokui, customer first and then product.
                            dv.Sort = "得意先コード,商品コード"

                            ' The array literal is an Object() that holds the Double and the
                            ' String in sort-key order.
                            m_tokui = {sPosTokuiCode, sPosTankaCode}

                            ' Find with an array must match both keys. A customer that has a price
                            ' for another product still gets -1 for this product and is inserted.
                            nRowCnt = dv.Find(m_tokui)

                            posAccess.Parameters.Clear()
                            If nRowCnt = -1 Then
                                ' The INSERT binds the customer and product first, then 単価 and
                                ' 税区分, for four markers in all.
                                sqlstr = "INSERT INTO T_得意先別商品別単価マスタ " & _
                                         "([得意先コード] , [商品コード] , [単価] , [税区分]) " & _
                                         "VALUES (?,?,?,?);"
                                posAccess.Parameters.Add("@得意先コード", OleDbType.Double).Value = sPosTokuiCode
                                posAccess.Parameters.Add("@商品コード", OleDbType.VarChar).Value = sPosTankaCode
                            Else
                                ' The customer code is written into the SQL text, and only the
                                ' product code is passed as a parameter, at the end.
                                sqlstr = "UPDATE T_得意先別商品別単価マスタ " & _
                                         "SET [単価]=? , [税区分]=?  " & _
                                         "WHERE 得意先コード=" & sPosTokuiCode & " AND 商品コード=?;"
                            End If

                            ' 単価 and 税区分 are bound as read, so nulls stay null on the register.
                            posAccess.Parameters.Add("@単価", OleDbType.Decimal).Value = dtCheckData.Rows(iLineCount).Item("単価")
                            posAccess.Parameters.Add("@税区分", OleDbType.Integer).Value = dtCheckData.Rows(iLineCount).Item("税区分")
                            ' For the UPDATE, the product code fills the only WHERE marker, after
                            ' the two SET values.
                            If nRowCnt <> -1 Then
                                posAccess.Parameters.Add("@商品コード", OleDbType.VarChar).Value = sPosTankaCode
                            End If

                            insertSuccess = posAccess.Execute(sqlstr)
                            If insertSuccess < 0 Then
                                Throw New Exception(posAccess.myError)
                            End If

                            ' The flag is cleared for this product and customer pair only.
                            sqlstr = "UPDATE MST_TANKARIREKI SET 転送フラグ=0 WHERE コード=?  AND 得意先コード='" & dtCheckData.Rows(iLineCount).Item("得意先コード").ToString & "';"
                            access.Parameters.Clear()
                            ' The product code is bound as a parameter, while 得意先コード is quoted
                            ' text, so the link table compares the customer code as text.
                            access.Parameters.Add("@コード", OleDbType.VarChar).Value = dtCheckData.Rows(iLineCount).Item("コード").ToString
                            updateSuccess = access.Execute(sqlstr)

                            If updateSuccess < 0 Then
                                Throw New Exception(access.myError)
                            End If

                            fm.Value = fm.Value + 1
                            Application.DoEvents()

                            '中止ボタンが押されたとき
                            If fm.Canceled Then
                                Throw New CancelException("キャンセルされました。")
                            End If

                        Next
                        ' Both transactions commit only after every pair has been written and its
                        ' flag cleared.
                        posAccess.CommitTransaction()
                        access.CommitTransaction()

                        Return True

                    Catch ex As Exception
                        posAccess.RollbackTransaction()
                        access.RollbackTransaction()
                        Throw ex
                    Finally
                        'データ届け時間測定終了
                        Console.WriteLine("処理時間：" & (System.Environment.TickCount - iSendStartTime).ToString & "ミリ秒(" + ((System.Environment.TickCount - iSendStartTime).ToString / 1000).ToString + "秒)" + vbNewLine + "単価履歴マスタレジ転送終了" + vbNewLine)
                    End Try
                End Using
            End Using
        End Using
    End Function

    ''' <summary>
    ''' 現在庫マスタをレジへ転送する
    ''' </summary>
    ''' <param name="isAllUpdate">全項目更新フラグ</param>
    ''' <returns>TRUE:成功</returns>
    Public Function SendRegiGenZaikoToDb(ByVal isAllUpdate As Boolean) As Boolean
        'データ届け時間測定開始
        Dim iSendStartTime As Integer = System.Environment.TickCount

        Console.WriteLine("現在庫マスタレジ転送")
        ' Stock rows are keyed by the text コード on both sides. The value sent includes the
        ' register's own sales count.
        Using fm As New frmProgress(_ProgressBaseForm)

            Dim dtCheckData As DataTable    '品名マスタのデータを格納する
            Dim dtPos As DataTable          'Posの品名マスタを格納する
            Dim sqlstr As String
            Dim insertSuccess As Integer
            Dim updateSuccess As Integer

            fm.ShowCancelButton = True
            fm.StatusText = "初期処理中です...."

            '元画面が指定されていればプログレスバーを表示する
            If _ShowProgressBar Then fm.Show()
            Application.DoEvents()


            Using access As New JetDbAccess(Common.SettingsMain.Setting().strConnectLink)
                Using posAccess As New JetDbAccess(Common.SettingsMain.Setting().strConnectPos + "PcMst.dat")
                    Try
                        dtPos = New DataTable
                        dtCheckData = New DataTable

                        '1. 全項目更新の場合、全件取得、部分更新の場合、転送フラグONの物を取得後、ループ
                        If isAllUpdate Then
                            sqlstr = "SELECT * FROM MST_GENZAIKO ORDER BY コード;"
                        Else
                            sqlstr = "SELECT * FROM MST_GENZAIKO WHERE 転送フラグ=1 ORDER BY コード;"
                        End If
                        dtCheckData = access.GetDataTable(sqlstr, String.Empty)

                        If dtCheckData Is Nothing Then
                            Throw New Exception("現在庫マスタを展開時にエラーが発生しました。")
                        End If

                        If dtCheckData.Rows.Count <= 0 Then
                            Throw New NothingDataException("転送を行う現在庫マスタが１件もありません。")
                        End If

                        fm.StatusText = "現在庫をレジへ転送中です...."

                        '2. Posの対象コードのデータ取得後、テーブルを元にループ、無ければINSERT、あればUPDATEを行う
                        '   ※レジでは、転送フラグは使用しません。
                        dtPos = posAccess.GetDataTable("SELECT * FROM T_現在庫マスタ;", String.Empty)
                        If dtPos Is Nothing Then
                            Throw New Exception("レジ現在庫マスタを展開時にエラーが発生しました。")
                        End If


                        Dim iLineCount As Integer
                        Dim sPosCode As String
                        Dim nRowCnt As Integer
                        Dim dv As DataView

                        fm.Maximum = dtCheckData.Rows.Count

                        posAccess.BeginTransaction()
                        access.BeginTransaction()

                        For iLineCount = 0 To dtCheckData.Rows.Count - 1

                            sPosCode = Convert.ToString(dtCheckData.Rows(iLineCount).Item("コード"))

                            dv = New DataView(dtPos)
                            ' The register stock table is keyed by コード, and the search uses the
                            ' source コード as text.
                            dv.Sort = "コード"

                            nRowCnt = dv.Find(sPosCode)

                            posAccess.Parameters.Clear()
                            If nRowCnt = -1 Then
                                ' The INSERT has seven columns. The UPDATE has six SET markers and
                                ' ends with the key in its WHERE marker, so both branches bind
                                ' seven values.
                                sqlstr = "INSERT INTO T_現在庫マスタ " & _
                                         "([コード], [商品名], [倉庫コード], [倉庫名], [現在庫], [適正在庫], [更新日]) " & _
                                         "VALUES (?,?,?,?,?,?,?);"
                                posAccess.Parameters.Add("@コード", OleDbType.VarChar).Value = sPosCode
                            Else
                                sqlstr = "UPDATE T_現在庫マスタ " & _
                                         "SET [商品名]=?, [倉庫コード]=?, [倉庫名]=?, [現在庫]=?, [適正在庫]=?, [更新日]=? " & _
                                         "WHERE コード=?;"
                            End If
                            posAccess.Parameters.Add("@商品名", OleDbType.VarChar).Value = Convert.ToString(dtCheckData.Rows(iLineCount).Item("商品名"))
                            ' 倉庫コード, 現在庫, レジ売上数 and 適正在庫 go through Convert, which throws on
                            ' DBNull. Every selected row therefore needs all four values.
                            posAccess.Parameters.Add("@倉庫コード", OleDbType.Integer).Value = Convert.ToInt32(dtCheckData.Rows(iLineCount).Item("倉庫コード"))
                            posAccess.Parameters.Add("@倉庫名", OleDbType.VarChar).Value = Convert.ToString(dtCheckData.Rows(iLineCount).Item("倉庫名"))
                            ' The stock sent is 現在庫 plus レジ売上数; for example, 50 + 3 gives 53.
                            posAccess.Parameters.Add("@現在庫", OleDbType.Double).Value = Convert.ToDouble(dtCheckData.Rows(iLineCount).Item("現在庫")) + Convert.ToDouble(dtCheckData.Rows(iLineCount).Item("レジ売上数"))
                            posAccess.Parameters.Add("@適正在庫", OleDbType.Double).Value = Convert.ToDouble(dtCheckData.Rows(iLineCount).Item("適正在庫"))
                            ' Both statements use the column 更新日, so one parameter name fits both
                            ' INSERT and UPDATE.
                            posAccess.Parameters.Add("@更新日", OleDbType.Date).Value = DateTime.Now
                            If nRowCnt <> -1 Then
                                posAccess.Parameters.Add("@コード", OleDbType.VarChar).Value = sPosCode
                            End If

                            insertSuccess = posAccess.Execute(sqlstr)
                            If insertSuccess < 0 Then
                                Throw New Exception(posAccess.myError)
                            End If

                            ' The flag is cleared with a text parameter, so MST_GENZAIKO's コード is
                            ' compared as text.
                            sqlstr = "UPDATE MST_GENZAIKO SET 転送フラグ=0 WHERE コード=?;"
                            access.Parameters.Clear()
                            access.Parameters.Add("@コード", OleDbType.VarChar).Value = dtCheckData.Rows(iLineCount).Item("コード").ToString
                            updateSuccess = access.Execute(sqlstr)
                            If updateSuccess < 0 Then
                                Throw New Exception(access.myError)
                            End If

                            fm.Value = fm.Value + 1
                            Application.DoEvents()

                            '中止ボタンが押されたとき
                            If fm.Canceled Then
                                Throw New CancelException("キャンセルされました。")
                            End If

                        Next
                        posAccess.CommitTransaction()
                        access.CommitTransaction()

                        Return True

                    Catch ex As Exception
                        posAccess.RollbackTransaction()
                        access.RollbackTransaction()
                        Throw ex

                    Finally
                        'データ届け時間測定終了
                        Console.WriteLine("処理時間：" + (System.Environment.TickCount - iSendStartTime).ToString + "ミリ秒(" + ((System.Environment.TickCount - iSendStartTime).ToString / 1000).ToString + "秒)" + vbNewLine + "現在庫マスタレジ転送終了" + vbNewLine)
                    End Try

                End Using
            End Using
        End Using
    End Function

    ''' <summary>
    ''' 納入先マスタをレジへ転送処理
    ''' </summary>
    ''' <param name="isAllUpdate">全件転送フラグ</param>
    ''' <returns>TRUE:成功</returns>
    ''' <remarks></remarks>
    Public Function SendRegiNounyuToDb(ByVal isAllUpdate As Boolean) As Boolean
        'データ届け時間測定開始
        Dim iSendStartTime As Integer = System.Environment.TickCount

        Console.WriteLine("納入先マスタレジ転送")
        ' Delivery destinations follow the same pattern with a numeric key. 送信 is always written
        ' as 0.
        Using fm As New frmProgress(_ProgressBaseForm)

            Dim dtCheckData As DataTable    '品名マスタのデータを格納する
            Dim dtPos As DataTable          'Posの品名マスタを格納する
            Dim sqlstr As String
            Dim insertSuccess As Integer
            Dim updateSuccess As Integer

            fm.ShowCancelButton = True
            fm.StatusText = "初期処理中です...."

            '元画面が指定されていればプログレスバーを表示する
            If _ShowProgressBar Then fm.Show()
            Application.DoEvents()


            Using access As New JetDbAccess(Common.SettingsMain.Setting().strConnectLink)
                Using posAccess As New JetDbAccess(Common.SettingsMain.Setting().strConnectPos + "PcMst.dat")
                    Try
                        dtPos = New DataTable
                        dtCheckData = New DataTable

                        '1. 全項目更新の場合、全件取得、部分更新の場合、転送フラグONの物を取得後、ループ
                        If isAllUpdate Then
                            sqlstr = "SELECT * FROM MST_NOUNYU ORDER BY コード;"
                        Else
                            sqlstr = "SELECT * FROM MST_NOUNYU WHERE 転送フラグ=1 ORDER BY コード;"
                        End If
                        dtCheckData = access.GetDataTable(sqlstr, String.Empty)

                        If dtCheckData Is Nothing Then
                            Throw New Exception("納入先マスタを展開時にエラーが発生しました。")
                        End If

                        If dtCheckData.Rows.Count <= 0 Then
                            Throw New NothingDataException("転送を行う納入先マスタが１件もありません。")
                        End If

                        fm.StatusText = "納入先マスタをレジへ転送中です...."

                        '2. Posの対象納入先コードのデータ取得後、テーブルを元にループ、無ければINSERT、あればUPDATEを行う
                        '   ※レジでは、転送フラグは使用しません。
                        dtPos = posAccess.GetDataTable("SELECT * FROM T_納入先マスタ;", String.Empty)
                        If dtPos Is Nothing Then
                            Throw New Exception("レジ納入先マスタを展開時にエラーが発生しました。")
                        End If

                        Dim iLineCount As Integer
                        ' ipos carries the delivery code as a Double for the search, the INSERT
                        ' key and the WHERE text.
                        Dim ipos As Double
                        Dim iKensakuCd As String
                        Dim iName1 As String
                        Dim iName2 As String
                        Dim iYubin As String
                        Dim iJusho1 As String
                        Dim iJusho2 As String
                        Dim iTel As String
                        Dim iFax As String
                        Dim nRowCnt As Integer
                        Dim dv As DataView

                        fm.Maximum = dtCheckData.Rows.Count

                        posAccess.BeginTransaction()
                        access.BeginTransaction()

                        For iLineCount = 0 To dtCheckData.Rows.Count - 1

                            ipos = Convert.ToDouble(dtCheckData.Rows(iLineCount).Item("コード"))
                            iKensakuCd = Convert.ToString(dtCheckData.Rows(iLineCount).Item("検索コード"))
                            iName1 = Convert.ToString(dtCheckData.Rows(iLineCount).Item("名称1"))
                            iName2 = Convert.ToString(dtCheckData.Rows(iLineCount).Item("名称2"))
                            iYubin = Convert.ToString(dtCheckData.Rows(iLineCount).Item("郵便番号"))
                            iJusho1 = Convert.ToString(dtCheckData.Rows(iLineCount).Item("住所1"))
                            iJusho2 = Convert.ToString(dtCheckData.Rows(iLineCount).Item("住所2"))
                            iTel = Convert.ToString(dtCheckData.Rows(iLineCount).Item("電話番号"))
                            iFax = Convert.ToString(dtCheckData.Rows(iLineCount).Item("FAX番号"))


                            dv = New DataView(dtPos)
                            dv.Sort = "納入先コード"

                            ' Find compares the Double with the register's 納入先コード. A -1 result
                            ' leads to the INSERT.
                            nRowCnt = dv.Find(ipos)

                            posAccess.Parameters.Clear()
                            Dim strPosRegiCd As String

                            If nRowCnt = -1 Then
                                ' The INSERT has twelve columns. The UPDATE sets eleven and puts
                                ' the code in its WHERE text.
                                sqlstr = "INSERT INTO T_納入先マスタ " & _
                                         "([納入先コード] , [納入先名1] ,[納入先名2], [フリガナ], [敬称], [郵便番号], [住所1], [住所2], [電話番号], [FAX番号], [登録日], [送信]) " & _
                                         "VALUES (?,?,?,?,?,?,?,?,?,?,?,?);"
                                ' The Double code is bound with OleDbType.Integer.
                                posAccess.Parameters.Add("@納入先コード", OleDbType.Integer).Value = ipos
                                strPosRegiCd = "@登録日"
                            Else
                                sqlstr = "UPDATE T_納入先マスタ " & _
                                         "SET  [納入先名1]=? ,[納入先名2]=?, [フリガナ]=?, [敬称]=?, [郵便番号]=?, [住所1]=?, [住所2]=?, [電話番号]=?, [FAX番号]=?, [変更日]=?, [送信]=? " & _
                                         "WHERE 納入先コード=" & ipos & ";"
                                ' The name @更新日 differs from the column 変更日. Its position decides
                                ' which column it fills.
                                strPosRegiCd = "@更新日"
                            End If
                            ' Names, kana, honorific and addresses are limited to 255, while phone
                            ' and fax numbers are cut to 20.
                            posAccess.Parameters.Add("@納入先名1", OleDbType.VarChar).Value = ByteCutString(Convert.ToString(dtCheckData.Rows(iLineCount).Item("名称1")), 255)
                            posAccess.Parameters.Add("@納入先名2", OleDbType.VarChar).Value = ByteCutString(Convert.ToString(dtCheckData.Rows(iLineCount).Item("名称2")), 255)
                            posAccess.Parameters.Add("@フリガナ", OleDbType.VarChar).Value = ByteCutString(Convert.ToString(dtCheckData.Rows(iLineCount).Item("検索コード")), 255)
                            posAccess.Parameters.Add("@敬称", OleDbType.VarChar).Value = ByteCutString(Convert.ToString(dtCheckData.Rows(iLineCount).Item("敬称")), 255)
                            posAccess.Parameters.Add("@郵便番号", OleDbType.VarChar).Value = ByteCutString(Convert.ToString(dtCheckData.Rows(iLineCount).Item("郵便番号")), 255)
                            posAccess.Parameters.Add("@住所1", OleDbType.VarChar).Value = ByteCutString(Convert.ToString(dtCheckData.Rows(iLineCount).Item("住所1")), 255)
                            posAccess.Parameters.Add("@住所2", OleDbType.VarChar).Value = ByteCutString(Convert.ToString(dtCheckData.Rows(iLineCount).Item("住所2")), 255)
                            posAccess.Parameters.Add("@電話番号", OleDbType.VarChar).Value = ByteCutString(Convert.ToString(dtCheckData.Rows(iLineCount).Item("電話番号")), 20)
                            posAccess.Parameters.Add("@FAX番号", OleDbType.VarChar).Value = ByteCutString(Convert.ToString(dtCheckData.Rows(iLineCount).Item("FAX番号")), 20)
                            posAccess.Parameters.Add(strPosRegiCd, OleDbType.Date).Value = DateTime.Now
                            ' 送信 is always written as 0, for both new and updated rows.
                            posAccess.Parameters.Add("@送信", OleDbType.Integer).Value = 0

                            insertSuccess = posAccess.Execute(sqlstr)
                            If insertSuccess < 0 Then
                                Throw New Exception(posAccess.myError)
                            End If

                            ' The code is quoted, so MST_NOUNYU's コード is compared as text when its
                            ' flag is cleared.
                            sqlstr = "UPDATE MST_NOUNYU SET 転送フラグ=0 WHERE コード='" & dtCheckData.Rows(iLineCount).Item("コード").ToString & "';"
                            updateSuccess = access.Execute(sqlstr)
                            If updateSuccess < 0 Then
                                Throw New Exception(access.myError)
                            End If

                            fm.Value = fm.Value + 1
                            Application.DoEvents()

                            '中止ボタンが押されたとき
                            If fm.Canceled Then
                                Throw New CancelException("キャンセルされました。")
                            End If

                        Next

                        posAccess.CommitTransaction()
                        access.CommitTransaction()

                        Return True
                    Catch ex As Exception
                        posAccess.RollbackTransaction()
                        access.RollbackTransaction()
                        Throw ex

                    Finally
                        'データ届け時間測定終了
                        Console.WriteLine("処理時間：" + (System.Environment.TickCount - iSendStartTime).ToString + "ミリ秒(" + ((System.Environment.TickCount - iSendStartTime).ToString / 1000).ToString + "秒)" + vbNewLine + "納入先マスタレジ転送終了" + vbNewLine)
                    End Try

                End Using
            End Using
        End Using

    End Function


    ''' <summary>
    ''' 部門1～5マスタをレジへ転送する
    ''' </summary>
    ''' <param name="bumonName">部門名</param>
    ''' <param name="isAllUpdate"></param>
    ''' <returns>TRUE:成功</returns>
    ''' <remarks></remarks>
    Public Function SendRegiBumonToDb(ByVal bumonName As String, ByVal isAllUpdate As Boolean) As Boolean
        ' sCodeName drives the register table name, its column names, the parameter names and
        ' every message in this method.
        Dim sCodeName As String = ""


        ' Only these five names give a register table name. Any other value leaves sCodeName
        ' empty. bumonName is also placed in the SQL as a table name.
        Select Case bumonName
            Case "MST_BUMON1"
                sCodeName = "部門1"
            Case "MST_BUMON2"
                sCodeName = "部門2"
            Case "MST_BUMON3"
                sCodeName = "部門3"
            Case "MST_BUMON4"
                sCodeName = "部門4"
            Case "MST_BUMON5"
                sCodeName = "部門5"
        End Select

        Dim iSendStartTime As Integer = System.Environment.TickCount
        ' With a bumonName that matches none of the five cases, this line logs only the suffix.
        Console.WriteLine(sCodeName & "マスタレジ転送")

        Using fm As New frmProgress(_ProgressBaseForm)
            fm.ShowCancelButton = True
            fm.StatusText = "初期処理中です...."

            ' As in the other transfers, the form is shown only when a non-Nothing form was
            ' assigned to ProgressBaseForm.
            If _ShowProgressBar Then
                fm.Show()
            End If
            Application.DoEvents()

            Using access As New JetDbAccess(Common.SettingsMain.Setting().strConnectLink)
                Using posAccess As New JetDbAccess(Common.SettingsMain.Setting().strConnectPos + "PcMst.dat")

                    Try
                        Dim sqlstr As String
                        Dim dtPos As New DataTable
                        Dim dtDenpyo As New DataTable
                        Dim ipos As Double
                        Dim iKensakuCd As String
                        Dim iName As String
                        Dim nRowCnt As Integer
                        Dim dv As DataView
                        Dim insertSuccess As Integer
                        Dim updateSuccess As Integer

                        '1. 全項目更新の場合、全件取得、部分更新の場合、転送フラグONの物を取得後、ループ
                        If isAllUpdate Then
                            ' bumonName is the source table here and, later, the table whose flags
                            ' are cleared.
                            sqlstr = "SELECT * FROM " & bumonName & " ORDER BY コード;"
                        Else
                            sqlstr = "SELECT * FROM " & bumonName & " WHERE 転送フラグ=1 ORDER BY コード;"
                        End If
                        dtDenpyo = access.GetDataTable(sqlstr, String.Empty)
                        If dtDenpyo Is Nothing Then
                            Throw New Exception(sCodeName & "マスタを展開時にエラーが発生しました。")
                        End If

                        If dtDenpyo.Rows.Count <= 0 Then
                            Throw New NothingDataException("転送を行う" & sCodeName & "マスタが１件もありません。")
                        End If

                        fm.StatusText = sCodeName & "マスタをレジへ転送中です...."

                        '2. Posの対象部門コードのデータ取得後、テーブルを元にループ、無ければINSERT、あればUPDATEを行う
                        '   ※レジでは、転送フラグは使用しません。
                        dtPos = posAccess.GetDataTable("SELECT * FROM T_" & sCodeName & "マスタ;", String.Empty)
                        ' The register table name is T_ plus sCodeName plus マスタ; for example,
                        ' MST_BUMON2 reads T_部門2マスタ.
                        If dtPos Is Nothing Then
                            Throw New Exception("レジ" & sCodeName & "マスタを展開時にエラーが発生しました。")
                        End If

                        Dim iLineCount As Integer

                        fm.Maximum = dtDenpyo.Rows.Count

                        posAccess.BeginTransaction()
                        access.BeginTransaction()

                        For iLineCount = 0 To dtDenpyo.Rows.Count - 1

                            ' ipos carries the department code as a Double for the search, the
                            ' INSERT key and the WHERE text.
                            ipos = Convert.ToDouble(dtDenpyo.Rows(iLineCount).Item("コード"))
                            iKensakuCd = Convert.ToString(dtDenpyo.Rows(iLineCount).Item("検索コード"))
                            iName = Convert.ToString(dtDenpyo.Rows(iLineCount).Item("名称"))

                            dv = New DataView(dtPos)
                            ' Register column names follow the pattern "部門N" + suffix, for example
                            ' 部門3コード and 部門3名.
                            dv.Sort = sCodeName & "コード"

                            ' Find searches the column set by the sort. A result of -1 means this
                            ' level has no row with the code yet.
                            nRowCnt = dv.Find(ipos)

                            posAccess.Parameters.Clear()
                            Dim strPosRegiCd As String

                            If nRowCnt = -1 Then
                                ' The INSERT has five columns. The UPDATE sets four and carries
                                ' the code in its WHERE text.
                                sqlstr = "INSERT INTO T_" & sCodeName & "マスタ " & _
                                         "([" & sCodeName & "コード] , [" & sCodeName & "名] ,[フリガナ],[登録日], [送信]) " & _
                                         "VALUES (?,?,?,?,?);"
                                ' The parameter names are also built from sCodeName, but only
                                ' their order is used to match the markers.
                                posAccess.Parameters.Add("@" & sCodeName & "コード", OleDbType.Integer).Value = ipos
                                strPosRegiCd = "@登録日"
                            Else
                                sqlstr = "UPDATE T_" & sCodeName & "マスタ " & _
                                         "SET  [" & sCodeName & "名]=? ,[フリガナ]=?, [変更日]=?, [送信]=? " & _
                                         "WHERE " & sCodeName & "コード=" & ipos & ";"
                                strPosRegiCd = "@更新日"
                            End If

                            ' Names are cut to 50, and フリガナ from 検索コード is cut to 255. 送信 is always
                            ' bound as 0.
                            posAccess.Parameters.Add("@" & sCodeName & "名", OleDbType.VarChar).Value = ByteCutString(Convert.ToString(dtDenpyo.Rows(iLineCount).Item("名称")), 50)
                            posAccess.Parameters.Add("@フリガナ", OleDbType.VarChar).Value = ByteCutString(Convert.ToString(dtDenpyo.Rows(iLineCount).Item("検索コード")), 255)
                            posAccess.Parameters.Add(strPosRegiCd, OleDbType.Date).Value = DateTime.Now
                            posAccess.Parameters.Add("@送信", OleDbType.Integer).Value = 0

                            insertSuccess = posAccess.Execute(sqlstr)
                            If insertSuccess < 0 Then
                                Throw New Exception(posAccess.myError)
                            End If

                            ' The code is not quoted here, so this table's コード is compared as a
                            ' number.
                            sqlstr = "UPDATE " & bumonName & " SET 転送フラグ=0 WHERE コード=" & dtDenpyo.Rows(iLineCount).Item("コード").ToString & ";"
                            updateSuccess = access.Execute(sqlstr)
                            If updateSuccess < 0 Then
                                Throw New Exception(access.myError)
                            End If

                            fm.Value = fm.Value + 1
                            Application.DoEvents()

                            '中止ボタンが押されたとき
                            If fm.Canceled Then
                                Throw New CancelException("キャンセルされました。")
                            End If

                        Next

                        posAccess.CommitTransaction()
                        access.CommitTransaction()
                        ' Both commits happen before True is returned.
                        Return True

                    Catch ex As Exception
                        posAccess.RollbackTransaction()
                        access.RollbackTransaction()
                        Throw ex

                    Finally
                        'データ届け時間測定終了
                        Console.WriteLine("処理時間：" & (System.Environment.TickCount - iSendStartTime).ToString & "ミリ秒(" + ((System.Environment.TickCount - iSendStartTime).ToString / 1000).ToString + "秒)" + vbNewLine & sCodeName & "マスタレジ転送終了" + vbNewLine)
                    End Try
                End Using
            End Using
        End Using

    End Function

    Public Function SendRegiTankaHyoToDb(ByVal isAllUpdate As Boolean) As Boolean

        Throw New Exception("実装されていません")

    End Function

#End Region

#Region "レジマスタ転送処理（テキスト版）"

    ''' <summary>
    ''' 商品マスタを転送用テキストへ出力する
    ''' </summary>
    ''' <param name="isAllUpdate">全項目更新フラグ</param>
    ''' <returns>TRUE:成功</returns>
    Public Function SendRegiSyohinToText(ByVal isAllUpdate As Boolean) As Boolean

        'データ届け時間測定開始
        Dim iSendStartTime As Integer = System.Environment.TickCount

        ' Unlike SendRegiSyohinToDb, this writes a whole table to a file in one call. There is no
        ' progress form, no per-row lookup and no transaction.
        Console.WriteLine("商品マスタレジ転送")

        Try
            Dim dtCheckData As DataTable    '品名マスタのデータを格納する
            Dim sqlstr As String

            ' kana holds a SQL expression rather than a value. It is pasted into the select list
            ' under the alias フリガナ.
            Dim kana As String

            ' This is the same RegiKana choice as in the database export, but done in Jet SQL.
            ' STRCONV(…,8) narrows to half-width, and LEFT keeps 50 characters instead of 30
            ' bytes.
            Select Case Common.SettingsMain.Setting.RegiKana

                Case 1 ''検索ｺｰﾄﾞ
                    kana = "LEFT(STRCONV([検索コード],8),50)"

                Case 2 ''名称1
                    kana = "LEFT(STRCONV([名称1],8),50)"

                Case 3 ''名称2
                    kana = "LEFT(STRCONV([名称2],8),50)"

                Case 4 ''名称3
                    kana = "LEFT(STRCONV([名称3],8),50)"

                Case 5 ''名称4
                    kana = "LEFT(STRCONV([名称4],8),50)"

                Case 6 ''名称5
                    kana = "LEFT(STRCONV([名称5],8),50)"
                Case Else
                    ' For other settings, a literal empty text column is selected as フリガナ.
                    kana = "''"
            End Select

            ' Under GotenOES, 部門2コード and 棚番号 from MST_SYOINFO are added to the file. The other
            ' type selects neither.
            If Common.SettingsMain.Setting.AppType = SettingsMain.ApplicationType.GotenOES Then
                '1. 全項目更新の場合、全件取得、部分更新の場合、転送フラグONの物を取得後、ループ
                If isAllUpdate Then
                    ' Under GotenOES, 部門2コード and 棚番号 are added. The LEFT JOIN keeps products that
                    ' have no MST_SYOINFO row, with 棚番号 left null.
                    sqlstr = "SELECT コード AS 商品コード, 識別コード, 名称1 AS 商品名, 名称2 AS 商品名2, 名称3 AS 商品名3, " & kana & " AS フリガナ, " & _
                                    "商品分類1コード AS 部門コード, 商品分類2コード AS 部門2コード, 仕入先コード, 使用単価 AS 単価, 原価, 税区分 AS 消費税区分, " & _
                                    "売価1 AS 単価1, 売価2 AS 単価2, 売価3 AS 単価3, 売価4 AS 単価4, 売価5 AS 単価5, 単位, 単価小数桁, " & _
                                    "数量小数桁, 単価履歴, 最新実績, 単価表, 適用売価／原単価 AS 適用売価, 標準価格×掛率 AS 標準掛率,棚番号 " & _
                                    "FROM MST_SYOHIN " & _
                                    "LEFT JOIN MST_SYOINFO ON MST_SYOINFO.[商品コード] = MST_SYOHIN.[商品コード] " & _
                                    "WHERE コード<>'0000000000000' ORDER BY コード;"
                Else
                    ' In partial mode, the flag filter and the excluded コード are both in the WHERE
                    ' clause, while the LEFT JOIN is unchanged.
                    sqlstr = "SELECT コード AS 商品コード, 識別コード, 名称1 AS 商品名, 名称2 AS 商品名2, 名称3 AS 商品名3, " & kana & " AS フリガナ, " & _
                                    "商品分類1コード AS 部門コード,  商品分類2コード AS 部門2コード," & _
                                    "仕入先コード, 使用単価 AS 単価, 原価, 税区分 AS 消費税区分, 売価1 AS 単価1, 売価2 AS 単価2, 売価3 AS 単価3, " & _
                                    "売価4 AS 単価4, 売価5 AS 単価5, 単位, 単価小数桁, 数量小数桁, 単価履歴, 最新実績, 単価表, 適用売価／原単価 AS 適用売価, 標準価格×掛率 AS 標準掛率," & _
                                    "棚番号  " & _
                                    "FROM MST_SYOHIN " & _
                                    "LEFT JOIN MST_SYOINFO ON MST_SYOINFO.[商品コード] = MST_SYOHIN.[商品コード] " & _
                                    "WHERE ((コード<>'0000000000000') AND (転送フラグ=1)) ORDER BY コード;"
                End If
            Else
                '1. 全項目更新の場合、全件取得、部分更新の場合、転送フラグONの物を取得後、ループ
                If isAllUpdate Then
                    ' Without GotenOES, the query reads MST_SYOHIN alone, and the file has two
                    ' fewer fields than under GotenOES.
                    sqlstr = "SELECT コード AS 商品コード, 識別コード, 名称1 AS 商品名, 名称2 AS 商品名2, 名称3 AS 商品名3, " & kana & " AS フリガナ, 商品分類1コード AS 部門コード, 仕入先コード, 使用単価 AS 単価, 原価, 税区分 AS 消費税区分, 売価1 AS 単価1, 売価2 AS 単価2, 売価3 AS 単価3, 売価4 AS 単価4, 売価5 AS 単価5, 単位, 単価小数桁, 数量小数桁, 単価履歴, 最新実績, 単価表, 適用売価／原単価 AS 適用売価, 標準価格×掛率 AS 標準掛率  FROM MST_SYOHIN WHERE コード<>'0000000000000' ORDER BY コード;"
                Else
                    sqlstr = "SELECT コード AS 商品コード, 識別コード, 名称1 AS 商品名, 名称2 AS 商品名2, 名称3 AS 商品名3, " & kana & " AS フリガナ, 商品分類1コード AS 部門コード, 仕入先コード, 使用単価 AS 単価, 原価, 税区分 AS 消費税区分, 売価1 AS 単価1, 売価2 AS 単価2, 売価3 AS 単価3, 売価4 AS 単価4, 売価5 AS 単価5, 単位, 単価小数桁, 数量小数桁, 単価履歴, 最新実績, 単価表, 適用売価／原単価 AS 適用売価, 標準価格×掛率 AS 標準掛率  FROM MST_SYOHIN WHERE ((コード<>'0000000000000') AND (転送フラグ=1)) ORDER BY コード;"
                End If
            End If


            dtCheckData = New DataTable
            ' This method uses DatabaseAccess.MsMdb rather than JetDbAccess, with MyError as the
            ' error text. The read, write and clear steps are otherwise the same.
            Using access As New DatabaseAccess.MsMdb(Common.SettingsMain.Setting().strConnectLink)

                '1. 全項目更新の場合、全件取得、部分更新の場合、転送フラグONの物を取得後、ループ
                dtCheckData = access.GetDataTable(sqlstr, String.Empty)

                If dtCheckData Is Nothing Then
                    Throw New Exception("商品マスタを展開時にエラーが発生しました。")
                End If

                If dtCheckData.Rows.Count <= 0 Then
                    ' Callers can tell this empty case from a failed read by the exception type.
                    Throw New NothingDataException("転送を行う商品マスタが１件もありません。")
                End If

                ' PosCsvPath and the configured file name are joined with no separator. The table
                ' is written as it was selected, so the column aliases become the file's fields.
                Using fTxt As New ToText(Me.PosCsvPath & Common.SettingsMain.Setting.SendRegiMaster.Syohin)
                    ' The file is written and its writer disposed before any flag is touched. If
                    ' writing throws, the flags stay set and the rows are exported again next
                    ' time.
                    fTxt.Put(dtCheckData)
                End Using

                '　3. 転送したレコードの転送フラグOFF（0をセット）
                '    全項目更新の場合には、全項目OFFに。
                sqlstr = "UPDATE MST_SYOHIN SET 転送フラグ=0"
                ' In full mode every row's flag is cleared, not only the rows written to the file.
                If isAllUpdate = False Then sqlstr += " WHERE 転送フラグ=1;"
                ' If the flag update fails, the file is already on disk. The rows stay flagged and
                ' a later run writes them again.
                If access.Execute(sqlstr) < 0 Then
                    Throw New Exception(access.MyError)
                End If
                ' Returning inside the Using block still disposes access, and the Finally below
                ' still logs the elapsed time.
                Return True
            End Using
        Catch ex As Exception
            ' Throw without an argument keeps the original exception, including
            ' NothingDataException, for the caller.
            Throw
        Finally
            'データ届け時間測定終了
            Console.WriteLine("処理時間：" + (System.Environment.TickCount - iSendStartTime).ToString + "ミリ秒(" + ((System.Environment.TickCount - iSendStartTime).ToString / 1000).ToString + "秒)" + vbNewLine + "商品マスタレジ転送終了" + vbNewLine)
        End Try
    End Function

    ''' <summary>
    ''' 仕入先マスタを転送用テキストへ出力する
    ''' </summary>
    ''' <param name="isAllUpdate">全項目更新フラグ</param>
    ''' <returns>TRUE:成功</returns>
    Public Function SendRegiShiireToText(ByVal isAllUpdate As Boolean) As Boolean
        'データ届け時間測定開始
        Dim iSendStartTime As Integer = System.Environment.TickCount

        Console.WriteLine("仕入先マスタレジ転送")
        Try
            Dim dsShiiremaster As DataTable
            Dim sqlstr As String
            '1. 全項目更新の場合、全件取得、部分更新の場合、転送フラグONの物を取得後、ループ
            If isAllUpdate Then
                ' The file has eleven fields: code, name, kana from 検索コード, postal code, two
                ' addresses, phone, fax, 携帯番号, アドレス and 担当者コード.
                sqlstr = "SELECT コード AS 仕入先コード, 名称1 AS 仕入先名, 検索コード AS フリガナ, 郵便番号, 住所1, 住所2, 電話番号, FAX番号, 携帯番号, アドレス, 担当者コード FROM MST_SHIIRE ORDER BY コード;"
            Else
                sqlstr = "SELECT コード AS 仕入先コード, 名称1 AS 仕入先名, 検索コード AS フリガナ, 郵便番号, 住所1, 住所2, 電話番号, FAX番号, 携帯番号, アドレス, 担当者コード FROM MST_SHIIRE WHERE 転送フラグ=1 ORDER BY コード;"
            End If

            dsShiiremaster = New DataTable
            Using access As New JetDbAccess(Common.SettingsMain.Setting().strConnectLink)
                '1. 全項目更新の場合、全件取得、部分更新の場合、転送フラグONの物を取得後、ループ
                dsShiiremaster = access.GetDataTable(sqlstr, String.Empty)

                If dsShiiremaster Is Nothing Then
                    Throw New Exception("仕入先マスタを展開時にエラーが発生しました。")
                End If

                If dsShiiremaster.Rows.Count <= 0 Then
                    Throw New NothingDataException("転送を行う仕入先マスタが１件もありません。")
                End If

                ' The file name is SendRegiMaster.Shiire, appended directly to PosCsvPath.
                Using fTxt As New ToText(Me.PosCsvPath & Common.SettingsMain.Setting.SendRegiMaster.Shiire)
                    fTxt.Put(dsShiiremaster)
                End Using


                '2. 転送したレコードの転送フラグOFF（0をセット）
                '   全項目更新の場合には、全項目OFFに。
                sqlstr = "UPDATE MST_SHIIRE SET 転送フラグ=0"
                ' In partial mode only flagged rows are cleared, and the query gains a WHERE
                ' clause only then.
                If isAllUpdate = False Then sqlstr += " WHERE 転送フラグ=1;"
                If access.Execute(sqlstr) < 0 Then
                    Throw New Exception(access.myError)
                End If

                Return True
            End Using
        Catch ex As Exception
            Throw
        Finally
            'データ届け時間測定終了
            Console.WriteLine("処理時間：" + (System.Environment.TickCount - iSendStartTime).ToString + "ミリ秒(" + ((System.Environment.TickCount - iSendStartTime).ToString / 1000).ToString + "秒)" + vbNewLine + "仕入先マスタレジ転送終了" + vbNewLine)
        End Try
    End Function


    ''' <summary>
    ''' 得意先マスタを転送用テキストへ出力する
    ''' </summary>
    ''' <param name="isAllUpdate">全項目更新フラグ</param>
    ''' <returns>TRUE:成功</returns>
    Public Function SendRegiTokuiToText(ByVal isAllUpdate As Boolean) As Boolean
        'データ届け時間測定開始
        Dim iSendStartTime As Integer = System.Environment.TickCount

        Console.WriteLine("仕入先マスタレジ転送")
        Try
            Dim dsTokuimaster As DataTable
            Dim sqlstr As String
            '1. 全項目更新の場合、全件取得、部分更新の場合、転送フラグONの物を取得後、ループ
            If isAllUpdate Then
                ' The file has 16 fields whatever the AppType. 敬称, 主担当者名, 適用売価, 掛率 and 納品書形式 are
                ' always included.
                sqlstr = "SELECT コード AS 得意先コード, 検索コード AS フリガナ, 名称1 AS 得意先名, 郵便番号, 住所1, 住所2, 電話番号, FAX番号, アドレス, 得意先分類1コード,売掛現在残, 敬称, 主担当者名, 適用売価, 掛率 , 納品書形式 FROM MST_TOKUI ORDER BY コード"
            Else
                sqlstr = "SELECT コード AS 得意先コード, 検索コード AS フリガナ, 名称1 AS 得意先名, 郵便番号, 住所1, 住所2, 電話番号, FAX番号, アドレス, 得意先分類1コード,売掛現在残, 敬称, 主担当者名, 適用売価, 掛率, 納品書形式 FROM MST_TOKUI WHERE 転送フラグ=1 ORDER BY コード; "
            End If

            dsTokuimaster = New DataTable
            Using access As New JetDbAccess(Common.SettingsMain.Setting().strConnectLink)
                '1. 全項目更新の場合、全件取得、部分更新の場合、転送フラグONの物を取得後、ループ
                dsTokuimaster = access.GetDataTable(sqlstr, String.Empty)

                If dsTokuimaster Is Nothing Then
                    Throw New Exception("得意先マスタを展開時にエラーが発生しました。")
                End If

                If dsTokuimaster.Rows.Count <= 0 Then
                    Throw New NothingDataException("転送を行う得意先マスタが１件もありません。")
                End If

                ' The file name is SendRegiMaster.Tokui. Flags are cleared only after the file has
                ' been closed.
                Using fTxt As New ToText(Me.PosCsvPath & Common.SettingsMain.Setting.SendRegiMaster.Tokui)
                    fTxt.Put(dsTokuimaster)
                End Using
                '2. 転送したレコードの転送フラグOFF（0をセット）
                sqlstr = "UPDATE MST_TOKUI SET 転送フラグ=0"
                ' Full mode clears every customer's flag. Partial mode clears only the rows that
                ' were flagged when this update runs.
                If isAllUpdate = False Then sqlstr += " WHERE 転送フラグ=1;"
                If access.Execute(sqlstr) < 0 Then
                    Throw New Exception(access.myError)
                End If

                Return True
            End Using
        Catch ex As Exception
            Throw
        Finally
            'データ届け時間測定終了
            Console.WriteLine("処理時間：" + (System.Environment.TickCount - iSendStartTime).ToString + "ミリ秒(" + ((System.Environment.TickCount - iSendStartTime).ToString / 1000).ToString + "秒)" + vbNewLine + "得意先マスタレジ転送終了" + vbNewLine)
        End Try
    End Function

    ''' <summary>
    ''' 担当者マスタを転送用テキストへ出力する
    ''' </summary>
    ''' <returns>TRUE:成功</returns>
    Public Function SendRegiTantoToText(ByVal isAllUpdate As Boolean) As Boolean
        'データ届け時間測定開始
        Dim iSendStartTime As Integer = System.Environment.TickCount

        Console.WriteLine("担当者マスタレジ転送")

        Try
            Dim dtTantoMaster As DataTable
            Dim sqlstr As String

            ' Unlike SendRegiTantoToDb, this export respects 転送フラグ when isAllUpdate is False.
            sqlstr = "SELECT コード AS 担当者コード, 検索コード AS フリガナ, 名称 FROM MST_TANTO "
            If isAllUpdate = False Then sqlstr += "WHERE 転送フラグ=1 "
            sqlstr += "ORDER BY コード;"

            dtTantoMaster = New DataTable
            Using access As New JetDbAccess(Common.SettingsMain.Setting().strConnectLink)
                '1. 全項目更新の場合、全件取得、部分更新の場合、転送フラグONの物を取得後、ループ
                dtTantoMaster = access.GetDataTable(sqlstr, String.Empty)

                If dtTantoMaster Is Nothing Then
                    Throw New Exception("担当者マスタを展開時にエラーが発生しました。")
                End If

                If dtTantoMaster.Rows.Count <= 0 Then
                    Throw New NothingDataException("転送を行う担当者マスタが１件もありません。")
                End If

                ' The file holds three fields: 担当者コード, フリガナ from 検索コード, and 名称.
                Using fTxt As New ToText(Me.PosCsvPath & Common.SettingsMain.Setting.SendRegiMaster.Tanto)
                    fTxt.Put(dtTantoMaster)
                End Using

                '2. 転送したレコードの転送フラグOFF（0をセット）
                sqlstr = "UPDATE MST_TANTO SET 転送フラグ=0"
                If isAllUpdate = False Then sqlstr += " WHERE 転送フラグ=1;"
                If access.Execute(sqlstr) < 0 Then
                    Throw New Exception(access.myError)
                End If

                Return True
            End Using
        Catch ex As Exception
            Throw
        Finally
            'データ届け時間測定終了
            Console.WriteLine("処理時間：" + (System.Environment.TickCount - iSendStartTime).ToString + "ミリ秒(" + ((System.Environment.TickCount - iSendStartTime).ToString / 1000).ToString + "秒)" + vbNewLine + "担当者マスタレジ転送終了" + vbNewLine)
        End Try

    End Function

    ''' <summary>
    ''' 商品分類1マスタを転送用テキストへ出力する
    ''' </summary>
    ''' <returns>TRUE:成功</returns>
    Public Function SendRegiSyoBun1ToText(ByVal isAllUpdate As Boolean) As Boolean

        'データ届け時間測定開始
        Dim iSendStartTime As Integer = System.Environment.TickCount
        Console.WriteLine("商品分類1マスタレジ転送")

        Try
            Dim dtbunmaster As DataTable
            Dim sqlstr As String

            ' The fields keep their source names, コード and 名称, with no alias.
            sqlstr = "SELECT コード, 名称 FROM MST_SYOBUN1 "
            If isAllUpdate = False Then sqlstr += "WHERE 転送フラグ=1 "
            sqlstr += "ORDER BY コード;"

            dtbunmaster = New DataTable
            Using access As New JetDbAccess(Common.SettingsMain.Setting().strConnectLink)
                '1. 全項目更新の場合、全件取得、部分更新の場合、転送フラグONの物を取得後、ループ
                dtbunmaster = access.GetDataTable(sqlstr, String.Empty)
                If dtbunmaster Is Nothing Then
                    Throw New Exception("商品分類1マスタを展開時にエラーが発生しました。")
                End If

                If dtbunmaster.Rows.Count <= 0 Then
                    Throw New NothingDataException("転送を行う商品分類1マスタが１件もありません。")
                End If

                ' Product category 1 goes to the file named by SendRegiMaster.Bunrui.
                Using fTxt As New ToText(Me.PosCsvPath & Common.SettingsMain.Setting.SendRegiMaster.Bunrui)
                    fTxt.Put(dtbunmaster)
                End Using

                '2. 転送したレコードの転送フラグOFF（0をセット）
                sqlstr = "UPDATE MST_SYOBUN1 SET 転送フラグ=0"
                If isAllUpdate = False Then sqlstr += " WHERE 転送フラグ=1;"
                If access.Execute(sqlstr) < 0 Then
                    Throw New Exception(access.myError)
                End If

                Return True
            End Using
        Catch ex As Exception
            Throw
        Finally
            'データ届け時間測定終了
            Console.WriteLine("処理時間：" + (System.Environment.TickCount - iSendStartTime).ToString + "ミリ秒(" + ((System.Environment.TickCount - iSendStartTime).ToString / 1000).ToString + "秒)" + vbNewLine + "商品分類1マスタレジ転送終了" + vbNewLine)
        End Try
    End Function

    ''' <summary>
    ''' 得意先分類1マスタを転送用テキストへ出力する
    ''' </summary>
    ''' <returns>TRUE:成功</returns>
    Public Function SendRegiTokuiBun1ToText(ByVal isAllUpdate As Boolean) As Boolean

        'データ届け時間測定開始
        Dim iSendStartTime As Integer = System.Environment.TickCount

        Console.WriteLine("得意先分類1マスタレジ転送")


        Try
            Dim dtbunmaster As DataTable
            Dim sqlstr As String
            ' The layout is the same two fields as the product category export, read from
            ' MST_TOKUIBUN1.
            sqlstr = "SELECT コード, 名称 FROM MST_TOKUIBUN1 "
            If isAllUpdate = False Then sqlstr += "WHERE 転送フラグ=1 "
            sqlstr += "ORDER BY コード;"


            dtbunmaster = New DataTable
            Using access As New JetDbAccess(Common.SettingsMain.Setting().strConnectLink)
                '1. 全項目更新の場合、全件取得、部分更新の場合、転送フラグONの物を取得後、ループ
                dtbunmaster = access.GetDataTable(sqlstr, String.Empty)
                If dtbunmaster Is Nothing Then
                    Throw New Exception("商品分類1マスタを展開時にエラーが発生しました。")
                End If

                If dtbunmaster.Rows.Count <= 0 Then
                    Throw New NothingDataException("転送を行う商品分類1マスタが１件もありません。")
                End If


                ' The output file name is SendRegiMaster.TokuiBunrui.
                Using fTxt As New ToText(Me.PosCsvPath & Common.SettingsMain.Setting.SendRegiMaster.TokuiBunrui)
                    fTxt.Put(dtbunmaster)
                End Using

                '2. 転送したレコードの転送フラグOFF（0をセット）
                sqlstr = "UPDATE MST_TOKUIBUN1 SET 転送フラグ=0"
                If isAllUpdate = False Then sqlstr += " WHERE 転送フラグ=1;"
                If access.Execute(sqlstr) < 0 Then
                    Throw New Exception(access.myError)
                End If

                Return True
            End Using
        Catch ex As Exception
            Throw
        Finally
            'データ届け時間測定終了
            Console.WriteLine("処理時間：" + (System.Environment.TickCount - iSendStartTime).ToString + "ミリ秒(" + ((System.Environment.TickCount - iSendStartTime).ToString / 1000).ToString + "秒)" + vbNewLine + "得意先分類1マスタレジ転送終了" + vbNewLine)
        End Try
    End Function

    ''' <summary>
    ''' 単価履歴マスタを転送用テキストへ出力する
    ''' </summary>
    ''' <returns>TRUE:成功</returns>
    Public Function SendRegiTankRirekiToText(ByVal isAllUpdate As Boolean) As Boolean

        'データ届け時間測定開始
        Dim iSendStartTime As Integer = System.Environment.TickCount

        Console.WriteLine("単価履歴マスタレジ転送")
        Try
            Dim dttankamaster As DataTable
            Dim sqlstr As String

            If isAllUpdate Then
                ' 得意先コード comes first in the file, then the product code under the alias 商品コード,
                ' then 単価 and 税区分.
                sqlstr = "SELECT 得意先コード, コード AS 商品コード, 単価, 税区分 FROM MST_TANKARIREKI ORDER BY 得意先コード;"
            Else
                sqlstr = "SELECT 得意先コード, コード AS 商品コード, 単価, 税区分 FROM MST_TANKARIREKI WHERE 転送フラグ=1 ORDER BY 得意先コード;"
            End If

            dttankamaster = New DataTable
            Using access As New JetDbAccess(Common.SettingsMain.Setting().strConnectLink)

                '1. 全項目更新の場合、全件取得、部分更新の場合、転送フラグONの物を取得後、ループ
                dttankamaster = access.GetDataTable(sqlstr, String.Empty)

                If dttankamaster Is Nothing Then
                    Throw New Exception("単価履歴マスタを展開時にエラーが発生しました。")
                End If
                If dttankamaster.Rows.Count <= 0 Then
                    Throw New NothingDataException("転送を行う単価履歴マスタが１件もありません。")
                End If

                ' The file name is SendRegiMaster.TokuiTank, with the flags cleared only after it
                ' is written.
                Using fTxt As New ToText(Me.PosCsvPath & Common.SettingsMain.Setting.SendRegiMaster.TokuiTank)
                    fTxt.Put(dttankamaster)
                End Using

                '2. 転送したレコードの転送フラグOFF（0をセット）
                sqlstr = "UPDATE MST_TANKARIREKI SET 転送フラグ=0"
                If isAllUpdate = False Then sqlstr += " WHERE 転送フラグ=1;"
                If access.Execute(sqlstr) < 0 Then
                    Throw New Exception(access.myError)
                End If

                Return True
            End Using
        Catch ex As Exception
            Throw
        Finally
            'データ届け時間測定終了
            Console.WriteLine("処理時間：" + (System.Environment.TickCount - iSendStartTime).ToString + "ミリ秒(" + ((System.Environment.TickCount - iSendStartTime).ToString / 1000).ToString + "秒)" + vbNewLine + "単価履歴マスタレジ転送終了" + vbNewLine)
        End Try

    End Function

    ''' <summary>
    ''' 現在庫マスタを転送用テキストへ出力する
    ''' </summary>
    ''' <param name="isAllUpdate">全項目更新フラグ</param>
    ''' <returns>TRUE:成功</returns>
    Public Function SendRegiGenZaikoToText(ByVal isAllUpdate As Boolean) As Boolean
        'データ届け時間測定開始
        Dim iSendStartTime As Integer = System.Environment.TickCount

        Console.WriteLine("現在庫マスタレジ転送")
        Try
            Dim dtGenzaikoMaster As DataTable
            Dim sqlstr As String
            If isAllUpdate Then
                ' The file carries 現在庫 as stored. レジ売上数 is not added here as it is in
                ' SendRegiGenZaikoToDb.
                sqlstr = "SELECT コード, 商品名, 倉庫コード, 倉庫名, 現在庫, 適正在庫 FROM MST_GENZAIKO ORDER BY コード;"
            Else
                sqlstr = "SELECT コード, 商品名, 倉庫コード, 倉庫名, 現在庫, 適正在庫 FROM MST_GENZAIKO WHERE (転送フラグ=1) ORDER BY コード;"
            End If

            dtGenzaikoMaster = New DataTable
            Using access As New JetDbAccess(Common.SettingsMain.Setting().strConnectLink)
                '1. 全項目更新の場合、全件取得、部分更新の場合、転送フラグONの物を取得後、ループ
                dtGenzaikoMaster = access.GetDataTable(sqlstr, String.Empty)

                If dtGenzaikoMaster Is Nothing Then
                    Throw New Exception("現在庫マスタを展開時にエラーが発生しました。")
                End If

                If dtGenzaikoMaster.Rows.Count <= 0 Then
                    Throw New NothingDataException("転送を行う現在庫マスタが１件もありません。")
                End If

                ' The file name is SendRegiMaster.GenZaiko.
                Using fTxt As New ToText(Me.PosCsvPath & Common.SettingsMain.Setting.SendRegiMaster.GenZaiko)
                    fTxt.Put(dtGenzaikoMaster)
                End Using
                '2. 転送したレコードの転送フラグOFF（0をセット）
                sqlstr = "UPDATE MST_GENZAIKO SET 転送フラグ=0"
                If isAllUpdate = False Then sqlstr += " WHERE 転送フラグ=1;"
                If access.Execute(sqlstr) < 0 Then
                    Throw New Exception(access.myError)
                End If

                Return True
            End Using
        Catch ex As Exception
            Throw
        Finally
            'データ届け時間測定終了
            Console.WriteLine("処理時間：" + (System.Environment.TickCount - iSendStartTime).ToString + "ミリ秒(" + ((System.Environment.TickCount - iSendStartTime).ToString / 1000).ToString + "秒)" + vbNewLine + "現在庫マスタレジ転送終了" + vbNewLine)
        End Try
    End Function

    ''' <summary>
    ''' 納入先マスタをレジへ転送処理
    ''' </summary>
    ''' <param name="isAllUpdate"></param>
    ''' <returns>TRUE:成功</returns>
    ''' <remarks></remarks>
    Public Function SendRegiNounyuToText(ByVal isAllUpdate As Boolean) As Boolean

        'データ届け時間測定開始
        Dim iSendStartTime As Integer = System.Environment.TickCount

        Console.WriteLine("納入先マスタレジ転送")

        Try
            Dim dtNounyuMaster As DataTable
            Dim sqlstr As String

            ' The file has ten fields. No 送信 flag or date is exported.
            sqlstr = "SELECT コード AS 納入先コード, 名称1 AS 納入先名1,  名称2 AS 納入先名2, 検索コード AS フリガナ, 敬称, 郵便番号, 住所1, 住所2, 電話番号, FAX番号 FROM MST_NOUNYU "
            If isAllUpdate = False Then sqlstr += "WHERE 転送フラグ=1 "
            sqlstr += "ORDER BY コード;"

            dtNounyuMaster = New DataTable
            Using access As New JetDbAccess(Common.SettingsMain.Setting().strConnectLink)
                '1. 全項目更新の場合、全件取得、部分更新の場合、転送フラグONの物を取得後、ループ
                dtNounyuMaster = access.GetDataTable(sqlstr, String.Empty)

                If dtNounyuMaster Is Nothing Then
                    Throw New Exception("納入先マスタを展開時にエラーが発生しました。")
                End If

                If dtNounyuMaster.Rows.Count <= 0 Then
                    Throw New NothingDataException("転送を行う納入先マスタが１件もありません。")
                End If

                ' The file name is SendRegiMaster.Nounyu.
                Using fTxt As New ToText(Me.PosCsvPath & Common.SettingsMain.Setting.SendRegiMaster.Nounyu)
                    fTxt.Put(dtNounyuMaster)
                End Using
                '2. 転送したレコードの転送フラグOFF（0をセット）

                sqlstr = "UPDATE MST_NOUNYU SET 転送フラグ=0"
                If isAllUpdate = False Then sqlstr += " WHERE 転送フラグ=1;"
                If access.Execute(sqlstr) < 0 Then
                    Throw New Exception(access.myError)
                End If

                Return True

            End Using
        Catch ex As Exception
            Throw
        Finally
            'データ届け時間測定終了
            Console.WriteLine("処理時間：" + (System.Environment.TickCount - iSendStartTime).ToString + "ミリ秒(" + ((System.Environment.TickCount - iSendStartTime).ToString / 1000).ToString + "秒)" + vbNewLine + "納入先マスタレジ転送終了" + vbNewLine)
        End Try
    End Function


    ''' <summary>
    ''' 部門1～5マスタを転送用テキストへ出力する
    ''' </summary>
    ''' <param name="bumonName">部門名</param>
    ''' <param name="isAllUpdate"></param>
    ''' <returns>TRUE:成功</returns>
    ''' <remarks></remarks>
    Public Function SendRegiBumonToText(ByVal bumonName As String, ByVal isAllUpdate As Boolean) As Boolean

        ' posBumonCode holds the output file name for the chosen level, taken from SendRegiMaster.
        Dim posBumonCode As String = String.Empty
        Dim sCodeName As String = ""

        ' Each department level has its own output file name taken from the settings. An unknown
        ' bumonName leaves both the name and the file part empty.
        Select Case bumonName
            Case "MST_BUMON1"
                sCodeName = "部門1"
                posBumonCode = Common.SettingsMain.Setting.SendRegiMaster.Bumon1

            Case "MST_BUMON2"
                sCodeName = "部門2"
                posBumonCode = Common.SettingsMain.Setting.SendRegiMaster.Bumon2

            Case "MST_BUMON3"
                sCodeName = "部門3"
                posBumonCode = Common.SettingsMain.Setting.SendRegiMaster.Bumon3

            Case "MST_BUMON4"
                sCodeName = "部門4"
                posBumonCode = Common.SettingsMain.Setting.SendRegiMaster.Bumon4

            Case "MST_BUMON5"
                sCodeName = "部門5"
                posBumonCode = Common.SettingsMain.Setting.SendRegiMaster.Bumon5

        End Select


        Dim iSendStartTime As Integer = System.Environment.TickCount

        Console.WriteLine(sCodeName & "マスタレジ転送")

        Try
            Dim dtbunmaster As DataTable
            Dim sqlstr As String

            ' The aliases follow the register naming; for example, MST_BUMON4 yields コード AS 部門4コード
            ' and 名称 AS 部門4名.
            sqlstr = "SELECT コード AS " & sCodeName & "コード, 名称 AS " & sCodeName & "名, 検索コード AS フリガナ " & _
                     "FROM " & bumonName & " "
            If isAllUpdate = False Then sqlstr += "WHERE 転送フラグ=1 "
            sqlstr += "ORDER BY コード;"

            dtbunmaster = New DataTable
            Using access As New JetDbAccess(Common.SettingsMain.Setting().strConnectLink)
                '1. 全項目更新の場合、全件取得、部分更新の場合、転送フラグONの物を取得後、ループ
                dtbunmaster = access.GetDataTable(sqlstr, String.Empty)
                If dtbunmaster Is Nothing Then
                    Throw New Exception(bumonName & "マスタを展開時にエラーが発生しました。")
                End If

                If dtbunmaster.Rows.Count <= 0 Then
                    Throw New NothingDataException("転送を行う" & sCodeName & "マスタが１件もありません。")
                End If

                ' Each level writes to its own file under PosCsvPath.
                Using fTxt As New ToText(Me.PosCsvPath & posBumonCode)
                    fTxt.Put(dtbunmaster)
                End Using

                '2. 転送したレコードの転送フラグOFF（0をセット）
                sqlstr = "UPDATE " & bumonName & " SET 転送フラグ=0"
                ' bumonName is again used as the table name, this time for the flag reset.
                If isAllUpdate = False Then sqlstr += " WHERE 転送フラグ=1;"
                If access.Execute(sqlstr) < 0 Then
                    Throw New Exception(access.myError)
                End If

                Return True

            End Using
        Catch ex As Exception
            Throw
        Finally
            'データ届け時間測定終了
            Console.WriteLine("処理時間：" + (System.Environment.TickCount - iSendStartTime).ToString + "ミリ秒(" + ((System.Environment.TickCount - iSendStartTime).ToString / 1000).ToString + "秒)" + vbNewLine + bumonName + "マスタレジ転送終了" + vbNewLine)
        End Try

    End Function

    ''' <summary>
    ''' 単価表マスタを転送用テキストへ出力する
    ''' </summary>
    ''' <param name="isAllUpdate">全項目更新フラグ</param>
    ''' <returns>TRUE:成功</returns>
    Public Function SendRegiTankaHyoToText(ByVal isAllUpdate As Boolean) As Boolean

        'データ届け時間測定開始
        Dim iSendStartTime As Integer = System.Environment.TickCount

        Console.WriteLine("単価表マスタレジ転送")
        Try
            Dim dtTankahyoMaster As DataTable
            Dim sqlstr As String


            ' The file has five fields, including 更新日, ordered by the two classification codes.
            sqlstr = "SELECT 大分類コード, 小分類コード, バラケース, データ, 更新日 FROM MST_TANKAHYO "
            If isAllUpdate = False Then sqlstr += "WHERE 転送フラグ=1 "
            sqlstr += "ORDER BY 大分類コード, 小分類コード;"

            dtTankahyoMaster = New DataTable
            Using access As New JetDbAccess(Common.SettingsMain.Setting().strConnectLink)
                '1. 全項目更新の場合、全件取得、部分更新の場合、転送フラグONの物を取得後、ループ
                dtTankahyoMaster = access.GetDataTable(sqlstr, String.Empty)
                If dtTankahyoMaster Is Nothing Then
                    Throw New Exception("単価表マスタを展開時にエラーが発生しました。")
                End If

                If dtTankahyoMaster.Rows.Count <= 0 Then
                    Throw New NothingDataException("転送を行う単価表マスタが１件もありません。")
                End If

                ' The file name is SendRegiMaster.TankaHyo.
                Using fTxt As New ToText(Me.PosCsvPath & Common.SettingsMain.Setting.SendRegiMaster.TankaHyo)
                    fTxt.Put(dtTankahyoMaster)
                End Using

                '2. 転送したレコードの転送フラグOFF（0をセット）
                sqlstr = "UPDATE MST_TANKAHYO SET 転送フラグ=0"
                If isAllUpdate = False Then sqlstr += " WHERE 転送フラグ=1;"
                If access.Execute(sqlstr) < 0 Then
                    Throw New Exception(access.myError)
                End If
                Return True
            End Using
        Catch ex As Exception
            Throw
        Finally
            'データ届け時間測定終了
            Console.WriteLine("処理時間：" + (System.Environment.TickCount - iSendStartTime).ToString + "ミリ秒(" + ((System.Environment.TickCount - iSendStartTime).ToString / 1000).ToString + "秒)" + vbNewLine + "単価表マスタレジ転送終了" + vbNewLine)
        End Try

    End Function

    ' コード変更削除マスタの転送
    Public Function SendRegiChangeDeleteToText(ByVal filePath As String) As Boolean
        ' sCodeName is used only for log and error messages here.
        Dim sCodeName As String = "コード変更削除"

        Dim iSendStartTime As Integer = System.Environment.TickCount

        Console.WriteLine(sCodeName & "マスタレジ転送")

        Try
            Dim dtbunmaster As DataTable
            Dim sqlstr As String

            ' This table uses 転送フラグ1, not 転送フラグ, and only flagged rows are ever exported.
            sqlstr = "SELECT 識別コード,マスタ区分,削除区分,変換前コード,変換後コード FROM MST_CHGDEL WHERE 転送フラグ1=1"

            dtbunmaster = New DataTable
            ' This method uses MsMdb, like the product export, with MyError as the error text.
            Using access As New DatabaseAccess.MsMdb(Common.SettingsMain.Setting().strConnectLink)
                '1. 転送フラグONの物を取得
                dtbunmaster = access.GetDataTable(sqlstr, String.Empty)
                If dtbunmaster Is Nothing Then
                    Throw New Exception(sCodeName & "マスタを展開時にエラーが発生しました。")
                End If

                '件数0なら転送する必要がない
                If dtbunmaster.Rows.Count <= 0 Then
                    ' No rows returns False instead of throwing NothingDataException as the other
                    ' exports do. No file is written.
                    Return False
                End If

                ' filePath is the full target path supplied by the caller. PosCsvPath is not used
                ' here.
                Using fTxt As New ToText(filePath)
                    ' The file is written before the flags are cleared, the same order as in the
                    ' other text exports.
                    fTxt.Put(dtbunmaster)
                End Using

                '2. 転送したレコードの転送フラグOFF（0をセット）
                sqlstr = "UPDATE MST_CHGDEL SET 転送フラグ1=0 WHERE 転送フラグ1=1;"
                If access.Execute(sqlstr) < 0 Then
                    Throw New Exception(access.MyError)
                End If

                ' True means a file was written and the flags were cleared, and False means there
                ' was nothing to send.
                Return True

            End Using
        Catch ex As Exception
            Throw
        Finally
            'データ届け時間測定終了
            Console.WriteLine("処理時間：" + (System.Environment.TickCount - iSendStartTime).ToString + "ミリ秒(" + ((System.Environment.TickCount - iSendStartTime).ToString / 1000).ToString + "秒)" + vbNewLine + sCodeName & "マスタレジ転送終了" + vbNewLine)
        End Try
    End Function

#End Region

#Region "IDisposable Support"
    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' The class holds nothing to release. The progress form belongs to the caller and is not
        ' disposed here.
        If Not Me.disposedValue Then
        End If
        ' disposedValue is set on every call. Because nothing is released, later calls change
        ' nothing further.
        Me.disposedValue = True

    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The public Dispose passes True, which in this pattern marks a call from user code rather
        ' than from a finalizer.
        Dispose(True)
        ''ファイナライザを抑止(Disposeが呼ばれているから、もういいだろ。の印) なので、Finalizeは通らない
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
