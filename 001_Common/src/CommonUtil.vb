' Static helpers shared by a Windows Forms program that keeps its data in Jet database files
' reached through OLE DB. ExecuteSQL and ExecuteScalarSQL open a fresh connection per call and
' report failures as -2 or Nothing instead of throwing. The lookups, log writes and counter
' updates go through them, using connection strings that SetConnectionString must first place in
' SettingsMain.Setting. CSVtoMDB drives the handheld import: for each receive file, a TxtConvert
' function refills a TMP_ work table in one transaction, HtFileBackUp copies and removes the file,
' AddTMPData merges the work table into its target by summing matching quantities, and the work
' table is emptied.
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports Ionic.Zip
Imports System.Text.RegularExpressions
Imports Microsoft.Win32
Imports System.Drawing.Printing
Imports System.Security.Cryptography


''' <summary>
''' Every member is Shared and the class keeps no state of its own; folders, flags and connection
''' strings are read through SettingsMain.Setting each time a method needs them.
''' </summary>
Public Class CommonUtil

    'SendMessage APIの定義
    Declare Auto Function SendMessage Lib "user32.dll" Alias "SendMessage" (ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As IntPtr
    'AnimateWindow関数
    Declare Function AnimateWindow Lib "user32.dll" (ByVal hwnd As IntPtr, _
ByVal time As Integer, ByVal flags As AnimateWindowFlags) As Boolean
    'AnimateWindow関数のパラメータの定義
    <Flags()> _
    Public Enum AnimateWindowFlags
        ''' <summary>
        ''' Each member is a separate bit, so callers combine them with Or: AW_SLIDE Or
        ''' AW_VER_NEGATIVE is 262144 + 8 = 262152, and AW_HIDE (65536) together with AW_BLEND hides
        ''' the window with a fade. The Flags attribute makes ToString list the combined names.
        ''' </summary>
        AW_HOR_POSITIVE = 1
        AW_HOR_NEGATIVE = 2
        AW_VER_POSITIVE = 4
        AW_VER_NEGATIVE = 8
        AW_CENTER = 16
        AW_HIDE = 65536
        AW_ACTIVATE = 131072
        AW_SLIDE = 262144
        AW_BLEND = 524288
    End Enum
    ''' <summary>
    ''' Window message 0x0B switches repainting of a window on or off: wParam 0 stops painting and 1
    ''' resumes it, and Win32False and Win32True are the two values passed.
    ''' </summary>
    Public Const WM_SETREDRAW As Integer = &HB
    Public Const Win32True As Integer = 1
    Public Const Win32False As Integer = 0
    ''' <summary>
    ''' Suspends painting so a batch of changes to the control and its children does not repaint
    ''' once per change. Every call must be followed by EndUpdate on the same control, otherwise it
    ''' stays frozen on screen. Reading control.Handle creates the window handle if it does not
    ''' exist yet.
    ''' </summary>
    Public Shared Sub BeginUpdate(ByVal control As Control)
        SendMessage(control.Handle, WM_SETREDRAW, Win32False, 0)
    End Sub
    Public Shared Sub EndUpdate(ByVal control As Control)
        ' Painting is re-enabled first and Invalidate then queues a full repaint, because the
        ' changes made while redraw was off were never drawn and re-enabling alone does not redraw
        ' them.
        SendMessage(control.Handle, WM_SETREDRAW, Win32True, 0)
        control.Invalidate()
    End Sub

    ''' <summary>
    ''' Returns the length the string takes in Shift_JIS, where ASCII and half-width katakana use
    ''' one byte and most full-width characters two, so "Aあ" counts 1 + 2 = 3. ByteCutString
    ''' measures with the same code page 932 when trimming to a byte limit.
    ''' </summary>
    Shared Function StringByteCount(ByVal str As String) As Integer


        ' Nothing is turned into an empty string because GetByteCount throws on a null string;
        ' Nothing and "" both count as 0.
        If String.IsNullOrEmpty(str) Then
            str = ""
        End If

        Dim enc As System.Text.Encoding = _
            System.Text.Encoding.GetEncoding("Shift_JIS")

        Return enc.GetByteCount(str)
    End Function


    ''' <summary>
    ''' Formats a date with the ja-JP culture in the Japanese era calendar: "gg" becomes the era
    ''' name and "yy" the two-digit year within that era, followed by month and day. A Nothing or
    ''' empty format falls back to the same pattern the parameter defaults to, so both give the era
    ''' year-month-day form.
    ''' </summary>
    Shared Function JpnYear(ByVal wDate As System.DateTime, Optional ByVal format As String = "ggyy年MM月dd日") As String

        Dim ci As System.Globalization.CultureInfo = _
            New System.Globalization.CultureInfo("ja-JP")
        '和暦の年月日を表示
        ci.DateTimeFormat.Calendar = New System.Globalization.JapaneseCalendar()

        If String.IsNullOrEmpty(format) Then
            Return wDate.ToString("ggyy年MM月dd日", ci)
        Else
            Return wDate.ToString(format, ci)
        End If

    End Function

    ''' <summary>
    '''コンボボックスの幅をリストの幅に合わせて調整する
    ''' </summary>
    ''' <param name="targetCombo">　調整したいコンボボックスを指定します </param>
    ''' <remarks></remarks>
    Shared Sub AdjustComboListWidth(ByVal targetCombo As ComboBox)

        ' A Graphics tied to the combo's window lets MeasureString measure with the same device
        ' and font the list draws with; it is released once the loop ends.
        Dim g As System.Drawing.Graphics = targetCombo.CreateGraphics()
        Dim font As System.Drawing.Font = targetCombo.Font

        ' Starting from the combo's own width means the drop-down is never narrower than the box,
        ' and any wider item widens it. E.g. a 120-pixel combo whose longest item measures 150.4
        ' gets DropDownWidth 150 after the conversion to Integer, while items all under 120 leave
        ' it at 120; an empty combo keeps its own width.
        Dim newWidth As Single = targetCombo.Width
        For i As Integer = 0 To targetCombo.Items.Count - 1
            ' Items are measured through ToString, so for bound objects the width follows their
            ' ToString text rather than any DisplayMember.
            Dim w As Single = g.MeasureString(targetCombo.Items(i).ToString(), font).Width
            newWidth = Math.Max(newWidth, w)
        Next i
        g.Dispose()
        targetCombo.DropDownWidth = CType(newWidth, Integer)
    End Sub


    ''' <summary>
    ''' プリンター名を取得する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Shared Function GetPrinterName() As List(Of String)
        ' Names are copied in the order PrinterSettings.InstalledPrinters yields them; with no
        ' printers installed the list is empty, never Nothing.
        Dim Res As New List(Of String)

        For Each PrinterName As String In PrinterSettings.InstalledPrinters
            Res.Add(PrinterName)
        Next
        Return Res
    End Function


    ''' <summary>
    ''' Walks the control tree depth-first, adding each child before its own descendants and leaving
    ''' top itself out. If top.Controls lists a Panel that contains a TextBox and then a Button, the
    ''' result is Panel, TextBox, Button.
    ''' </summary>
    Shared Function GetAllControls(ByVal top As Control) As Control()
        Dim controls As New ArrayList

        Dim control As Control
        For Each control In top.Controls
            controls.Add(control)
            controls.AddRange(GetAllControls(control))
        Next control

        ' ToArray with GetType(Control) builds a typed Control array from the untyped ArrayList; a
        ' control without children returns an empty array, which AddRange simply adds nothing
        ' from.
        Return CType(controls.ToArray( _
            GetType(Control)), Control())
    End Function

    ''' <summary>
    ''' Runs one non-query statement on a connection opened for this call only and closed by the
    ''' Using blocks on exit. Returns the affected-row count from ExecuteNonQuery, which is -1 for
    ''' statements that change no rows, or -2 for any exception such as a missing file or invalid
    ''' SQL, so errors never reach the caller and show up only as -2.
    ''' </summary>
    Shared Function ExecuteSQL(ByVal strSQL As String, ByVal strConnect As String) As Integer
        Using cn As New OleDbConnection()
            Using cm As New OleDbCommand()
                Try
                    cn.ConnectionString = strConnect
                    cm.Connection = cn
                    cn.Open()
                    cm.CommandText = strSQL
                    Return cm.ExecuteNonQuery()
                Catch ex As Exception
                    Return -2
                End Try
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Returns the first column of the first row, using its own short-lived connection like
    ''' ExecuteSQL. A query with no rows gives Nothing, a NULL value gives DBNull.Value, and any
    ''' exception also becomes Nothing; GetTanto, GetDenNo and others pass the result through
    ''' Convert.ToString or Nz so all three are handled alike.
    ''' </summary>
    Private Shared Function ExecuteScalarSQL(ByVal strSQL As String, ByVal strConnect As String) As Object
        Using cn As New OleDbConnection()
            Using cm As New OleDbCommand()
                Try
                    cn.ConnectionString = strConnect
                    cm.Connection = cn
                    cn.Open()
                    cm.CommandText = strSQL
                    Return cm.ExecuteScalar()
                Catch ex As Exception
                    Return Nothing
                End Try
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Loads the whole result of strSQL into a new DataTable, or returns Nothing if anything fails.
    ''' The adapter is built from the connection string, so Fill opens and closes a connection of
    ''' its own, and the returned table stays usable after every connection is closed.
    ''' </summary>
    Private Shared Function GetDataTable(ByVal strSQL As String, ByVal strConnect As String) As DataTable
        Try
            Using cn As New OleDbConnection()
                Dim dt As DataTable
                Dim cm As New OleDbCommand()
                dt = New DataTable
                cn.ConnectionString = strConnect
                cm.Connection = cn
                cn.Open()
                cm.CommandText = strSQL
                Using da As New OleDbDataAdapter(strSQL, cn.ConnectionString)
                    da.Fill(dt)
                    Return dt
                End Using
            End Using
        Catch ex As Exception
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Compacts every .dat database in DBFolder except ZIP.dat and archives the compacted files
    ''' into one zip in BkFolder, then logs the run. Each file is moved to the temp folder and
    ''' compacted back into its original path. Returns True on success; any exception disposes the
    ''' archive and is rethrown, leaving files already processed compacted and the file in progress
    ''' possibly present only in the temp folder.
    ''' </summary>
    Shared Function MdbOptimize() As Boolean

        ' zip1 starts as Nothing so the Catch block disposes it only if the constructor below
        ' succeeded.
        Dim zip1 As Compression = Nothing

        Dim catalogValue As String

        Try
            zip1 = New Compression(Ionic.Zlib.CompressionLevel.[Default])

            Dim jetEngine As New JRO.JetEngineClass
            Dim tempFolder As String = SettingsMain.Setting.TempFolder
            ' The temp folder is created on demand because File.Move below needs the target
            ' directory to exist.
            If Not IO.Directory.Exists(tempFolder) Then
                IO.Directory.CreateDirectory(tempFolder)
            End If

            ' The same Jet 4.0 provider prefix serves as both source and destination of
            ' CompactDatabase, with only the file path appended.
            catalogValue = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source="

            ' Only the top level of DBFolder is scanned. The ZIP.dat test and the srcMdb
            ' concatenation join DBFolder directly to a file name, so DBFolder must end with a
            ' path separator; the ZIP.dat test is an exact, case-sensitive string comparison.
            Dim DB_PATH_FNAME() As String = IO.Directory.GetFiles(SettingsMain.Setting.DBFolder, "*.dat", IO.SearchOption.TopDirectoryOnly)


            For i As Integer = 0 To DB_PATH_FNAME.Length - 1

                '郵便番号データは除く
                If DB_PATH_FNAME(i) = SettingsMain.Setting.DBFolder & "ZIP.dat" Then
                    Continue For
                End If

                ' Appending the extension before stripping it keeps the extension in fName: for
                ' DBFolder\MST.dat the inner string is DBFolder\MST.dat.dat and fName becomes
                ' MST.dat. tmpMdb and srcMdb are therefore full file names, and tempFolder must
                ' end with a separator as well.
                Dim fName As String = IO.Path.GetFileNameWithoutExtension(DB_PATH_FNAME(i) & IO.Path.GetExtension(DB_PATH_FNAME(i)))
                Dim tmpMdb As String = tempFolder & fName
                Dim srcMdb As String = SettingsMain.Setting.DBFolder & fName
                ' A leftover copy from an earlier run is removed because File.Move throws when the
                ' destination already exists.
                If IO.File.Exists(tmpMdb) Then
                    IO.File.Delete(tmpMdb)
                End If
                ' The source is moved out of the way first because CompactDatabase writes a new
                ' file and fails when the destination path already exists; the compacted result
                ' lands under the original name while the uncompacted copy stays in the temp
                ' folder.
                IO.File.Move(srcMdb, tmpMdb)
                jetEngine.CompactDatabase(catalogValue & tmpMdb, catalogValue & srcMdb)

                ' The path added is the original location, which now holds the compacted database.
                zip1.AddFile(DB_PATH_FNAME(i))
            Next
            ' The archive name is BkFolder followed by _DB and a timestamp in yyyyMMdd_HHmmss
            ' form, so two runs within the same second produce the same name.
            Dim zipFile As String = SettingsMain.Setting.BkFolder & "_DB" & DateAndTime.Now.ToString("yyyyMMdd_HHmmss")
            zip1.CompZip(zipFile)

            ' zip1 is set to Nothing after disposal so the Catch block's IsNot Nothing check skips
            ' a second Dispose if a later step throws.
            zip1.Dispose()
            zip1 = Nothing

            ' Logged only after every file was compacted and archived; the staff name comes from
            ' the code in InputManagerCode, and a code GetTanto cannot find logs an empty name.
            WriteLog(GetTanto(SettingsMain.Setting.InputManagerCode.ToString), "MDBバックアップ処理")

            Return True
        Catch ex As Exception
            If zip1 IsNot Nothing Then zip1.Dispose()
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Appends one row to TBL_LOG in the link database with the time, staff name, operation text
    ''' and the caller's type and method name. Text values have single quotes doubled so they stay
    ''' inside their SQL literals. ExecuteSQL reports failures as -2 without throwing and its result
    ''' is not checked here, so True means the statement was built and sent; False comes from
    ''' exceptions while building it.
    ''' </summary>
    Shared Function WriteLog(ByVal tantoNm As String, ByVal strLog As String, _
                       Optional ByVal inputDate As DateTime = Nothing) As Boolean

        Try
            ' An omitted inputDate arrives as DateTime.MinValue, which is what Nothing means for a
            ' Date, and is replaced by the current time.
            inputDate = If(inputDate = Nothing, DateAndTime.Now, inputDate)
            ' StackFrame(1) is the method that called WriteLog, so the event column holds that
            ' caller's class and method names joined by a full-width space; calling WriteLog
            ' through another helper would record the helper instead.
            Dim sf As New System.Diagnostics.StackFrame(1)
            ' The date sits between # signs as a Jet date literal and is rendered with the current
            ' culture's default DateTime format.
            Dim strSQL As String = "INSERT INTO TBL_LOG (日付, 担当者, 操作, イベント) VALUES(#" & inputDate & "#, '" & Replace(tantoNm, "'", "''") & "', '" & Replace(strLog, "'", "''") & "', '" & sf.GetMethod.DeclaringType.Name & "　" & sf.GetMethod.Name & "');"
            CommonUtil.ExecuteSQL(strSQL, SettingsMain.Setting.strConnectLink)
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    '------------------------------------------------------
    '障害対応用機能    エラー発生時のログを作成します
    '納品後は不要な機能です
    '------------------------------------------------------
    Shared Sub Err_Write(ByVal info As String, _
ByVal prm1 As String _
, Optional ByVal prm2 As String = "" _
, Optional ByVal prm3 As String = "")

        ' Writes the message and up to three extra strings, with the current time, to W_エラー in the
        ' link database. Omitted prm2 and prm3 are stored as empty strings, quotes are doubled as
        ' in WriteLog, and every exception is swallowed so reporting an error can never raise
        ' another.
        Try
            Dim strSQL As String = "INSERT INTO W_エラー(日時,エラー内容,prm1,prm2,prm3) VALUES(#" & DateAndTime.Now.ToString & "#,'" & _
         Replace(info, "'", "''") & "','" & Replace(prm1, "'", "''") & "','" & Replace(prm2, "'", "''") & "','" & Replace(prm3, "'", "''") & "')"

            CommonUtil.ExecuteSQL(strSQL, SettingsMain.Setting.strConnectLink)
        Catch ex As Exception
        End Try

    End Sub

    '------------------------------------------------------
    '障害対応用機能    デバッグ用にログを作成し
    '納品後は不要な機能です
    '------------------------------------------------------
    Shared Sub Log_Write(ByVal PG_name As String, ByVal Syori As String, ByVal TelNo As String)

        ' Records one row in W_ログ with the time, program name, processing text and incoming
        ' number, quoting as Err_Write does; any failure is ignored.
        Try
            Dim strSQL As String = "INSERT INTO W_ログ(処理時間,PG名,処理内容,着信番号) VALUES(#" & DateAndTime.Now.ToString & "#,'" & _
         Replace(PG_name, "'", "''") & "','" & Replace(Syori, "'", "''") & "','" & Replace(TelNo, "'", "''") & "')"

            CommonUtil.ExecuteSQL(strSQL, SettingsMain.Setting.strConnectLink)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Returns the first iLength characters, or the whole string when it is shorter: Left("ABCDE",
    ''' 3) is "ABC" and Left("AB", 5) is "AB". Inside this class an unqualified Left, Mid or Right
    ''' call resolves to these members rather than the Microsoft.VisualBasic ones. A negative length
    ''' or a Nothing string throws.
    ''' </summary>
    Shared Function Left(ByVal stTarget As String, ByVal iLength As Integer) As String

        If iLength <= stTarget.Length Then
            Left = stTarget.Substring(0, iLength)
        Else
            Left = stTarget
        End If

    End Function

    '文字列[stTarget]の[iStart]文字目から[iLength]文字
    Shared Function Mid(ByVal stTarget As String, _
        ByVal iStart As Integer, _
        ByVal iLength As Integer) As String
        ' iStart is 1-based like the VB Mid function. Mid("ABCDE", 2, 3) gives "BCD"; Mid("ABCDE",
        ' 4, 5) asks for positions 4 to 8, past the end at 5, so it returns the tail "DE"; a start
        ' past the end, as in Mid("ABC", 5, 1), returns an empty string. An iStart of 0 or less
        ' throws from Substring.
        If iStart <= stTarget.Length Then
            If iStart + iLength - 1 <= stTarget.Length Then
                Mid = stTarget.Substring(iStart - 1, iLength)
            Else
                Mid = stTarget.Substring(iStart - 1)
            End If
        Else
            Mid = String.Empty
        End If
    End Function

    '文字列[stTarget]の右側[iLength]文字
    Shared Function Right(ByVal stTarget As String, _
        ByVal iLength As Integer) As String
        ' Takes the last iLength characters: Right("ABCDE", 2) is "DE", and when iLength exceeds
        ' the length the whole string comes back.
        If iLength <= stTarget.Length Then
            Right = stTarget.Substring(stTarget.Length - iLength)
        Else
            Right = stTarget
        End If
    End Function

    '文字列を数字に変換
    Shared Function NumConv(ByVal str As String) As Double

        str = Regex.Replace(str, "[^0-9０-９|.|-]", "")
        ' Narrow turns full-width digits, periods and minus signs into their half-width forms so
        ' the parser can read them.
        str = StrConv(str, VbStrConv.Narrow)

        Return Convert.ToDouble(Nz(str, 0))

    End Function

    ''' <summary>
    ''' Applies the same cleaning as NumConv but returns the cleaned text, so no parse error can
    ''' occur here and input without digits yields an empty string.
    ''' </summary>
    Shared Function NumericOnlyConvert(ByVal str As String) As String

        str = Regex.Replace(str, "[^0-9０-９|.|-]", "")
        str = StrConv(str, VbStrConv.Narrow)

        Return str

    End Function

    '数字の文字列を数値に変換（空白はNothing：DBのNULLを0と区別する）
    Shared Function NullableDouble(ByVal str As String) As Double?
        ' CDbl follows the current culture, so "1,234" gives 1234; text that is not a number
        ' throws InvalidCastException instead of returning Nothing.
        If String.IsNullOrEmpty(str) Then Return Nothing
        Return CDbl(str)
    End Function

    Shared Function NullableDecimal(ByVal str As String) As Decimal?
        ' Same rule as NullableDouble but keeps Decimal precision, so "0.1" is held exactly;
        ' non-numeric text throws.
        If String.IsNullOrEmpty(str) Then Return Nothing
        Return CDec(str)
    End Function

    '引数の値が空白のときに任意の値を返す
    Shared Function Nz(ByVal p_val As String) As Object

        If String.IsNullOrEmpty(p_val) Then
            Return 0
        Else
            Return p_val
        End If
    End Function

    ''' <summary>
    ''' Same as the one-argument form with p_def as the fallback, e.g. Nz("", 5) returns 5 and
    ''' Nz("7", 5) returns "7".
    ''' </summary>
    Shared Function Nz(ByVal p_val As String, ByVal p_def As Integer) As Object

        If String.IsNullOrEmpty(p_val) Then
            Return p_def
        Else
            Return p_val
        End If
    End Function

    ''' <summary>
    ''' Chosen by overload resolution when both arguments are Integer; the value comes back boxed as
    ''' Object, e.g. Nz(5, 0) returns 5.
    ''' </summary>
    Shared Function Nz(ByVal p_val As Integer, ByVal p_def As Integer) As Object

        If IsDBNull(p_val) Then
            Return p_def
        Else
            Return p_val
        End If
    End Function

    ''' <summary>
    ''' Treats Nothing, DBNull and anything whose ToString is empty as 0. The OrElse order ensures
    ''' ToString is never called on Nothing. GetAppNoFromSlipNo and GetDenNo rely on this to turn a
    ''' missing row or NULL from ExecuteScalarSQL into 0 before Convert.ToInt32.
    ''' </summary>
    Shared Function Nz(ByVal p_val As Object) As Object

        If p_val Is Nothing OrElse _
            IsDBNull(p_val) OrElse _
            String.IsNullOrEmpty(p_val.ToString) Then
            Return 0
        Else
            Return p_val
        End If

    End Function

    '引数の値が空白のときに任意の値を返す
    Shared Function Nz(ByVal p_val As Object, ByVal p_def As Object) As Object

        ' Same tests as the single-argument form with p_def as the fallback, e.g. Nz(DBNull.Value,
        ' "") returns "", while Nz(" ", "") returns " " because a space is not empty.
        If p_val Is Nothing OrElse _
   IsDBNull(p_val) OrElse _
   String.IsNullOrEmpty(p_val.ToString) Then
            Return p_def
        Else
            Return p_val
        End If

    End Function

    '-------------------------------------------------------
    'バイト単位で指定したバイト数を切り捨てる
    '-------------------------------------------------------
    Shared Function ByteCutString(ByVal TrgStr As String, ByVal ByteS As Integer) As String
        ' Returns the longest prefix of TrgStr whose code page 932 form fits in ByteS bytes, so a
        ' double-byte character is never split. With "あいう" and ByteS 5 the prefixes take 2, 4 and
        ' 6 bytes; the third exceeds 5 and "あい" is returned. An empty string, or one that fits,
        ' comes back unchanged; ByteS 0 gives "" for non-empty input; Nothing throws. Each step
        ' re-encodes the whole prefix, so work grows with the square of the length.
        Dim JudgeStr As String
        Dim JudgeBytes() As Byte
        Dim u16bit As System.Text.Encoding
        Dim jisBytes() As Byte

        For i As Integer = 0 To TrgStr.Length - 1
            JudgeStr = TrgStr.Substring(0, i + 1)
            ' Encoding the prefix as UTF-16 and converting it to code page 932 gives the bytes the
            ' prefix would occupy; characters outside that code page are replaced by '?' and count
            ' as one byte.
            JudgeBytes = System.Text.Encoding.Unicode.GetBytes(JudgeStr)
            u16bit = System.Text.Encoding.GetEncoding(932)
            jisBytes = System.Text.Encoding.Convert(System.Text.Encoding.Unicode, u16bit, JudgeBytes)

            If jisBytes.Length > ByteS Then
                'バイト数が超えたら一つ前の文字列を返す
                JudgeStr = TrgStr.Substring(0, i)
                Return JudgeStr
            End If

        Next

        Return TrgStr

    End Function

    ''' <summary>
    ''' Looks up the 名称 for staff code code in MST_TANTO on the link database. An empty code skips
    ''' the query; a missing row, a NULL name or a failed query all come back as "", because
    ''' Convert.ToString maps both Nothing and DBNull to an empty string.
    ''' </summary>
    Shared Function GetTanto(ByVal code As String) As String


        Dim sqlStr As String = ""
        Dim val = ""

        If Not String.IsNullOrEmpty(code) Then

            ' Doubling single quotes keeps the code inside its SQL literal, so a code containing
            ' an apostrophe is searched as written.
            sqlStr = "SELECT 名称 FROM MST_TANTO WHERE コード='" & Replace(code, "'", "''") & "'"

            val = Convert.ToString(CommonUtil.ExecuteScalarSQL(sqlStr, SettingsMain.Setting().strConnectLink))

            If String.IsNullOrEmpty(val) Then
                Return ""
            Else
                Return val
            End If
        Else
            Return ""
        End If


    End Function

    ''' <summary>
    ''' Same pattern as GetTanto against MST_SOUKO, returning its 名称 or "" when the code is empty or
    ''' not found.
    ''' </summary>
    Shared Function GetSouko(ByVal code As String) As String


        Dim sqlStr As String = ""
        Dim val = ""

        If Not String.IsNullOrEmpty(code) Then

            sqlStr = "SELECT 名称 FROM MST_SOUKO WHERE コード='" & Replace(code, "'", "''") & "'"

            val = Convert.ToString(CommonUtil.ExecuteScalarSQL(sqlStr, SettingsMain.Setting().strConnectLink))

            If String.IsNullOrEmpty(val) Then
                Return ""
            Else
                Return val
            End If
        Else
            Return ""
        End If


    End Function

    ''' <summary>
    ''' Same pattern as GetTanto, but reads the 名称1 column of MST_TOKUI.
    ''' </summary>
    Shared Function GetTokui(ByVal code As String) As String

        Dim sqlStr As String = ""
        Dim val = ""

        If Not String.IsNullOrEmpty(code) Then

            sqlStr = "SELECT 名称1 FROM MST_TOKUI WHERE コード='" & Replace(code, "'", "''") & "'"

            val = Convert.ToString(CommonUtil.ExecuteScalarSQL(sqlStr, SettingsMain.Setting().strConnectLink))

            If String.IsNullOrEmpty(val) Then
                Return ""
            Else
                Return val
            End If
        Else
            Return ""
        End If


    End Function

    ''' <summary>
    ''' Same pattern as GetTokui against the 名称1 column of MST_SHIIRE.
    ''' </summary>
    Shared Function GetShiire(ByVal code As String) As String

        Dim sqlStr As String = ""
        Dim val = ""

        If Not String.IsNullOrEmpty(code) Then

            sqlStr = "SELECT 名称1 FROM MST_SHIIRE WHERE コード='" & Replace(code, "'", "''") & "'"

            val = Convert.ToString(CommonUtil.ExecuteScalarSQL(sqlStr, SettingsMain.Setting().strConnectLink))

            If String.IsNullOrEmpty(val) Then
                Return ""
            Else
                Return val
            End If
        Else
            Return ""
        End If


    End Function

    ''' <summary>
    ''' Same pattern as GetTokui against the 名称1 column of MST_SYOHIN.
    ''' </summary>
    Shared Function GetSyohin(ByVal code As String) As String

        Dim sqlStr As String = ""
        Dim val = ""

        If Not String.IsNullOrEmpty(code) Then

            sqlStr = "SELECT 名称1 FROM MST_SYOHIN WHERE コード='" & Replace(code, "'", "''") & "'"

            val = Convert.ToString(CommonUtil.ExecuteScalarSQL(sqlStr, SettingsMain.Setting().strConnectLink))

            If String.IsNullOrEmpty(val) Then
                Return ""
            Else
                Return val
            End If
        Else
            Return ""
        End If


    End Function

    ''' <summary>
    ''' True when MST_CHGDEL holds a row with 削除区分 0 for this 変換前コード whose 変換後コード is not empty; no
    ''' row, a NULL or empty 変換後コード, or a failed query all give False.
    ''' </summary>
    Shared Function IsChangedCode(ByVal code As String) As Boolean

        Dim sqlStr = "SELECT 変換後コード FROM MST_CHGDEL WHERE 削除区分=0 AND 変換前コード='" & Replace(code, "'", "''") & "'"
        Dim result = Convert.ToString(CommonUtil.ExecuteScalarSQL(sqlStr, SettingsMain.Setting().strConnectLink))

        Return Not String.IsNullOrEmpty(result)

    End Function


    ''' <summary>
    ''' データグリッドビューで選択行が帰ってきた場合にその行のインデックスを昇順でソート
    ''' </summary>
    ''' <param name="rows"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Shared Function SelectRowIndexSort(ByVal rows As DataGridViewSelectedRowCollection) As List(Of Integer)
        ' SelectedRows lists rows in the order the grid reports them, not necessarily by index;
        ' copying the indexes and sorting gives ascending order, e.g. rows reported as 5, 2, 7
        ' become 2, 5, 7. Each row appears once in the collection, so no index repeats.
        Dim selectedIndexs As New List(Of Integer)
        For Each row As DataGridViewRow In rows
            selectedIndexs.Add(row.Index)
        Next
        selectedIndexs.Sort()


        Return selectedIndexs

    End Function

    ''' <summary>
    ''' ハンディーファイルをログへ移動
    ''' </summary>
    ''' <param name="HtFile">ファイル名</param>
    ''' <param name="isDeletedFile">移動時にファイル削除するか否か</param>
    ''' <returns></returns>
    ''' <remarks>処理終了時にTRUE返却</remarks>
    Public Shared Function HtFileBackUp(ByVal HtFile As String, ByVal isDeletedFile As Boolean) As Boolean

        ' Copies the received file into a dated backup folder when HandyBackUpDate is positive,
        ' then deletes the original when isDeletedFile is True. Any exception from copying or
        ' deleting returns False, and a failed copy leaves the Try before the delete, so the
        ' original stays.
        Try

            Dim parts() As String = HtFile.Split("."c)

            If SettingsMain.Setting().HandyBackUpDate > 0 Then

                ' The backup folder is HtBkFolder with _ and the day in yyyyMMdd appended, and the
                ' file gets _HHmmss before its extension, so URI.csv becomes URI_HHmmss.csv inside
                ' HtBkFolder_yyyyMMdd\.
                Dim bkFolSub As String = SettingsMain.Setting().HtBkFolder & "_" & Now.ToString("yyyyMMdd") & "\"
                Dim bkFile As String = bkFolSub & System.IO.Path.GetFileNameWithoutExtension(HtFile) & "_" & Now.ToString("HHmmss") & System.IO.Path.GetExtension(HtFile)

                ' CreateDirectory does nothing when the folder already exists, so all backups of
                ' one day share it.
                IO.Directory.CreateDirectory(bkFolSub)

                ' Overwrite is allowed, so two backups of the same file within one second leave
                ' only the later copy.
                IO.File.Copy(HtFile, bkFile, True)

                '現在の日時にする
                IO.File.SetLastWriteTime(bkFile, System.DateTime.Now)

            End If

            If isDeletedFile Then
                ' SendToRecycle chooses between the recycle bin and permanent deletion;
                ' OnlyErrorDialogs shows only error dialogs, and with UICancelOption.DoNothing
                ' cancelling such a dialog does not raise an exception.
                My.Computer.FileSystem.DeleteFile(HtFile, FileIO.UIOption.OnlyErrorDialogs, _
                    SettingsMain.Setting().SendToRecycle, FileIO.UICancelOption.DoNothing)
            End If

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function



    ''' <summary>
    ''' 各DBファイルへの接続文字列を設定する
    ''' </summary>
    ''' <remarks></remarks>
    Shared Sub SetConnectionString()

        ' Builds one Jet 4.0 connection string per database file in DBFolder plus one for the POS
        ' database. DBFolder must end with a path separator because file names are appended
        ' directly, while PosDbFolder is used as the complete data source path. Must run before
        ' ExecuteSQL, ExecuteScalarSQL and the helpers built on them, since they read these
        ' strings from SettingsMain.Setting.
        SettingsMain.Setting().strConnectMaster = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & SettingsMain.Setting.DBFolder & "MST.dat"
        SettingsMain.Setting().strConnectData = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & SettingsMain.Setting.DBFolder & "DATA.dat"
        SettingsMain.Setting().strConnectLink = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & SettingsMain.Setting.DBFolder & "LINK.dat"
        SettingsMain.Setting().strConnectLog = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & SettingsMain.Setting.DBFolder & "LOG.dat"
        SettingsMain.Setting().strConnectTmp = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & SettingsMain.Setting.DBFolder & "TMP.dat"
        SettingsMain.Setting().strConnectPos = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & SettingsMain.Setting.PosDbFolder

    End Sub

    ''' <summary>
    ''' Rounds an amount to a whole number according to kbn. 1 truncates toward zero: 2.7 gives 2
    ''' and -2.7 gives -2. 2 adds 0.9 and floors, so only a fractional part of roughly 0.1 or more
    ''' rounds up: 2.5 gives 3, 2.05 gives 2. Any other kbn rounds half up by adding 0.5 and
    ''' flooring: 2.5 gives 3, 2.4 gives 2, -2.5 gives -2.
    ''' </summary>
    Shared Function CalcKingaku(ByVal Kingaku As Decimal, ByVal kbn As Integer) As Decimal

        Dim ans As Decimal = 0

        If kbn = 1 Then
            'fix
            ans = Fix(Kingaku)
        ElseIf kbn = 2 Then
            'intup
            ans = Int(Kingaku + 0.9)
        Else
            ans = Int(Kingaku * 1.0 + 0.5) / 1
        End If

        Return ans

    End Function

    ''' <summary>
    ''' Writes str to filePath &amp; fileName in code page 932, creating the folder first and
    ''' replacing any existing file. filePath must end with a separator since the two are joined by
    ''' plain concatenation. Any exception, such as an access error, returns False.
    ''' </summary>
    Shared Function PutTextFile(ByVal str As String, ByVal filePath As String, ByVal fileName As String) As Boolean

        Try
            Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding(932)

            If Not IO.Directory.Exists(filePath) Then
                IO.Directory.CreateDirectory(filePath)
            End If
            IO.File.WriteAllText(filePath & fileName, str, enc)
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Imports the four handheld receive files in a fixed order. For each file present in
    ''' HtRecvFolder it runs the matching TxtConvert function, backs up and deletes the file only if
    ''' conversion succeeded, merges the work table into its target with AddTMPData, and empties the
    ''' work table only if the merge succeeded. Start and end are logged under the current staff
    ''' name. A failed conversion has already emptied the work table, so the merge that follows adds
    ''' nothing.
    ''' </summary>
    Public Shared Sub CSVtoMDB()

        WriteLog(GetTanto(SettingsMain.Setting().InputManagerCode.ToString), "ハンディーデータ変換開始")

        Dim fName As String
        ' i selects both the receive file and the work table: 0 TMP_URIAGE, 1 TMP_SHIIRE, 2
        ' TMP_TANA, 3 TMP_FURIKAE.
        For i As Integer = 0 To 3

            fName = ""
            Dim sqlStr1 As String = ""

            '★入力データファイルの変換        
            Select Case i
                Case 0
                    fName = SettingsMain.Setting.HtRecvFiles.Uri
                    sqlStr1 = "TMP_URIAGE"

                Case 1
                    fName = SettingsMain.Setting.HtRecvFiles.Shi
                    sqlStr1 = "TMP_SHIIRE"

                Case 2
                    fName = SettingsMain.Setting.HtRecvFiles.Tana
                    sqlStr1 = "TMP_TANA"

                Case 3
                    fName = SettingsMain.Setting.HtRecvFiles.Furi
                    sqlStr1 = "TMP_FURIKAE"

            End Select

            ' sqlStr1 is reused: after the Select it holds the DELETE for the chosen work table,
            ' run only when AddTMPData reports success.
            sqlStr1 = "DELETE FROM " & sqlStr1

            If IO.File.Exists(SettingsMain.Setting.HtRecvFolder & fName) Then
                Select Case i
                    Case 0
                        '売上（出荷・売上・返品）のデータ
                        If CommonUtil.TxtConvert1(fName, i) Then
                            CommonUtil.HtFileBackUp(SettingsMain.Setting.HtRecvFolder & fName, True)
                        End If

                        If CommonUtil.AddTMPData(i) Then
                            CommonUtil.ExecuteSQL(sqlStr1, SettingsMain.Setting.strConnectLink)
                        End If

                    Case 1
                        If CommonUtil.TxtConvert3(fName, i) Then
                            CommonUtil.HtFileBackUp(SettingsMain.Setting.HtRecvFolder & fName, True)
                        End If

                        If CommonUtil.AddTMPData(i) Then
                            CommonUtil.ExecuteSQL(sqlStr1, SettingsMain.Setting.strConnectLink)

                        End If

                    Case 2

                        If CommonUtil.TxtConvert2(fName) Then
                            CommonUtil.HtFileBackUp(SettingsMain.Setting.HtRecvFolder & fName, True)
                        End If

                        If CommonUtil.AddTMPData(i) Then
                            CommonUtil.ExecuteSQL(sqlStr1, SettingsMain.Setting.strConnectLink)
                        End If

                    Case 3

                        If CommonUtil.TxtConvert4(fName) Then
                            CommonUtil.HtFileBackUp(SettingsMain.Setting.HtRecvFolder & fName, True)
                        End If

                        ' AddTMPData numbers its transfer branch 5, not 3, so the loop index
                        ' cannot be passed through here.
                        If CommonUtil.AddTMPData(5) Then
                            CommonUtil.ExecuteSQL(sqlStr1, SettingsMain.Setting.strConnectLink)

                        End If
                End Select

            End If

        Next

        WriteLog(GetTanto(SettingsMain.Setting().InputManagerCode.ToString), "ハンディーデータ変換終了")

    End Sub

    'テーブル再構成
    Private Shared Function AddTMPData(ByVal index As Integer) As Boolean

        Using cn As New OleDbConnection()
            Dim cm1 As New OleDbCommand()
            Dim cm2 As New OleDbCommand()
            Dim cm3 As New OleDbCommand()
            Dim sql1 As String = ""
            Dim sql2 As String = ""
            Dim sqlInsert As String = ""
            Dim dt As DataTable
            Dim da As OleDbDataAdapter
            Dim dt2 As DataTable
            Dim da2 As OleDbDataAdapter
            Dim suryo As Integer = 0


            Try
                cn.ConnectionString = SettingsMain.Setting().strConnectLink
                cm1.Connection = cn
                cn.Open()

                sql1 = ""
                sql2 = ""
                sqlInsert = ""

                Dim sql3 As String = ""
                Dim tb As String = ""

                Select Case index
                    Case 0                       '売上（出荷・売上・返品）のデータ

                        tb = "t_HtUri"

                        sql1 = "SELECT * FROM t_HtUri;"
                        ' sql2 groups by the key columns and sums 数量, keeping the largest 伝票番号 of
                        ' each sales group; these grouped rows are what the comparison loop
                        ' matches against t_HtUri.
                        sql2 = "SELECT 日付, 担当CD, 得意先CD, 商品CD, 倉庫CD, Sum(TMP_URIAGE.数量) AS 数量, 単価, Max(TMP_URIAGE.伝票番号) AS 伝票番号 FROM TMP_URIAGE GROUP BY 日付, 担当CD, 得意先CD, 商品CD, 倉庫CD, 単価;"
                        ' sql3 inserts every grouped work row and is used only when the target
                        ' table is empty.
                        sql3 = "INSERT INTO t_HtUri ( 日付, 担当CD, 得意先CD, 商品CD, 倉庫CD, 数量, 単価,伝票番号 ) SELECT TMP_URIAGE.日付, TMP_URIAGE.担当CD, TMP_URIAGE.得意先CD, TMP_URIAGE.商品CD, TMP_URIAGE.倉庫CD, Sum(TMP_URIAGE.数量) AS 数量の合計, TMP_URIAGE.単価, Max(TMP_URIAGE.伝票番号) AS 伝票番号 FROM(TMP_URIAGE) GROUP BY TMP_URIAGE.日付, TMP_URIAGE.担当CD, TMP_URIAGE.得意先CD, TMP_URIAGE.商品CD, TMP_URIAGE.倉庫CD, TMP_URIAGE.単価, TMP_URIAGE.伝票番号;"
                        sqlInsert = "INSERT INTO t_HtUri ( 日付, 担当CD, 得意先CD, 商品CD, 倉庫CD, 数量, 単価, 伝票番号 ) SELECT TMP_URIAGE.日付, TMP_URIAGE.担当CD, TMP_URIAGE.得意先CD, TMP_URIAGE.商品CD, TMP_URIAGE.倉庫CD, Sum(TMP_URIAGE.数量), TMP_URIAGE.単価, Max(TMP_URIAGE.伝票番号) FROM TMP_URIAGE LEFT JOIN t_HtUri ON (TMP_URIAGE.商品CD = t_HtUri.商品CD) AND (TMP_URIAGE.単価 = t_HtUri.単価) AND (TMP_URIAGE.得意先CD = t_HtUri.得意先CD) AND (TMP_URIAGE.担当CD = t_HtUri.担当CD) AND (TMP_URIAGE.日付 = t_HtUri.日付) WHERE (((t_HtUri.日付) Is Null) AND ((t_HtUri.商品CD) Is Null) AND ((t_HtUri.担当CD) Is Null) AND ((t_HtUri.得意先CD) Is Null) AND ((t_HtUri.単価) Is Null)) AND ((t_HtUri.倉庫CD) Is Null) GROUP BY TMP_URIAGE.日付, TMP_URIAGE.担当CD, TMP_URIAGE.得意先CD, TMP_URIAGE.商品CD, TMP_URIAGE.倉庫CD, TMP_URIAGE.単価;"

                    Case 1                       '仕入（仕入・返品）のデータ"

                        tb = "t_HtShi"

                        sql1 = "SELECT * FROM t_HtShi;"
                        sql2 = "SELECT 日付, 担当CD, 仕入先CD, 商品CD, 倉庫CD, Sum(TMP_SHIIRE.数量) AS 数量, 単価 FROM TMP_SHIIRE GROUP BY 日付, 担当CD, 仕入先CD, 商品CD, 倉庫CD, 単価;"
                        sql3 = "INSERT INTO t_HtShi ( 日付, 担当CD, 仕入先CD, 商品CD, 倉庫CD, 数量, 単価 ) SELECT TMP_SHIIRE.日付, TMP_SHIIRE.担当CD, TMP_SHIIRE.仕入先CD, TMP_SHIIRE.商品CD, TMP_SHIIRE.倉庫CD, Sum(TMP_SHIIRE.数量) AS 数量の合計, TMP_SHIIRE.単価 FROM(TMP_SHIIRE) GROUP BY TMP_SHIIRE.日付, TMP_SHIIRE.担当CD, TMP_SHIIRE.仕入先CD, TMP_SHIIRE.商品CD, TMP_SHIIRE.倉庫CD, TMP_SHIIRE.単価;"
                        sqlInsert = "INSERT INTO t_HtShi ( 日付, 担当CD, 仕入先CD, 商品CD, 倉庫CD, 数量, 単価 ) SELECT TMP_SHIIRE.日付, TMP_SHIIRE.担当CD, TMP_SHIIRE.仕入先CD, TMP_SHIIRE.商品CD, TMP_SHIIRE.倉庫CD, Sum(TMP_SHIIRE.数量), TMP_SHIIRE.単価 FROM TMP_SHIIRE LEFT JOIN t_HtShi ON (TMP_SHIIRE.商品CD = t_HtShi.商品CD) AND (TMP_SHIIRE.単価 = t_HtShi.単価) AND (TMP_SHIIRE.仕入先CD = t_HtShi.仕入先CD) AND (TMP_SHIIRE.担当CD = t_HtShi.担当CD) AND (TMP_SHIIRE.日付 = t_HtShi.日付) WHERE (((t_HtShi.日付) Is Null) AND ((t_HtShi.商品CD) Is Null) AND ((t_HtShi.担当CD) Is Null) AND ((t_HtShi.仕入先CD) Is Null) AND ((t_HtShi.単価) Is Null)) AND ((t_HtShi.倉庫CD) Is Null) GROUP BY TMP_SHIIRE.日付, TMP_SHIIRE.担当CD, TMP_SHIIRE.仕入先CD, TMP_SHIIRE.商品CD, TMP_SHIIRE.倉庫CD, TMP_SHIIRE.単価;"

                    Case 2                       'TBL_TANA（棚卸しデータ）
                        tb = "TBL_TANA"

                        sql1 = "SELECT * FROM TBL_TANA;"
                        sql2 = "SELECT 日付, 担当CD, 商品CD, 倉庫CD, Sum(TMP_TANA.数量) AS 数量 FROM TMP_TANA GROUP BY 日付, 担当CD, 商品CD, 倉庫CD;"
                        sql3 = "INSERT INTO TBL_TANA ( 日付, 担当CD, 商品CD, 倉庫CD, 数量 ) SELECT TMP_TANA.日付, TMP_TANA.担当CD, TMP_TANA.商品CD, TMP_TANA.倉庫CD, Sum(TMP_TANA.数量) AS 数量 FROM(TMP_TANA) GROUP BY TMP_TANA.日付, TMP_TANA.担当CD, TMP_TANA.商品CD, TMP_TANA.倉庫CD;"
                        sqlInsert = "INSERT INTO TBL_TANA ( 日付, 担当CD, 商品CD, 倉庫CD, 数量 ) SELECT TMP_TANA.日付, TMP_TANA.担当CD, TMP_TANA.商品CD, TMP_TANA.倉庫CD, Sum(TMP_TANA.数量) FROM TMP_TANA LEFT JOIN TBL_TANA ON (TMP_TANA.商品CD = TBL_TANA.商品CD) AND (TMP_TANA.担当CD = TBL_TANA.担当CD) AND (TMP_TANA.日付 = TBL_TANA.日付) WHERE (((TBL_TANA.日付) Is Null) AND ((TBL_TANA.商品CD) Is Null) AND ((TBL_TANA.担当CD) Is Null)) AND ((TBL_TANA.倉庫CD) Is Null) GROUP BY TMP_TANA.日付, TMP_TANA.担当CD, TMP_TANA.商品CD, TMP_TANA.倉庫CD;"

                    Case 5                       'TBL_FURIKAE（振替データ）
                        tb = "TBL_FURIKAE"

                        sql1 = "SELECT * FROM TBL_FURIKAE;"
                        sql2 = "SELECT 日付, 担当CD, 出庫倉庫CD, 入庫倉庫CD, 商品CD, Sum(数量) AS 数量 FROM TMP_FURIKAE GROUP BY 日付, 担当CD, 出庫倉庫CD, 入庫倉庫CD, 商品CD;"
                        sql3 = "INSERT INTO TBL_FURIKAE ( 日付, 担当CD, 出庫倉庫CD, 入庫倉庫CD, 商品CD, 数量 ) SELECT 日付, 担当CD, 出庫倉庫CD, 入庫倉庫CD, 商品CD, Sum(数量) AS 数量の合計 FROM TMP_FURIKAE GROUP BY 日付, 担当CD, 出庫倉庫CD, 入庫倉庫CD, 商品CD;"
                        sqlInsert = "INSERT INTO TBL_FURIKAE ( 日付, 担当CD, 出庫倉庫CD, 入庫倉庫CD, 商品CD, 数量 ) SELECT TMP_FURIKAE.日付, TMP_FURIKAE.担当CD, TMP_FURIKAE.出庫倉庫CD, TMP_FURIKAE.入庫倉庫CD, TMP_FURIKAE.商品CD, Sum(TMP_FURIKAE.数量) FROM TMP_FURIKAE LEFT JOIN TBL_FURIKAE ON (TMP_FURIKAE.出庫倉庫CD = TBL_FURIKAE.出庫倉庫CD) AND (TMP_FURIKAE.入庫倉庫CD = TBL_FURIKAE.入庫倉庫CD) AND (TMP_FURIKAE.商品CD = TBL_FURIKAE.商品CD) AND (TMP_FURIKAE.担当CD = TBL_FURIKAE.担当CD) AND (TMP_FURIKAE.日付 = TBL_FURIKAE.日付) WHERE (((TBL_FURIKAE.日付) Is Null) AND ((TBL_FURIKAE.商品CD) Is Null) AND ((TBL_FURIKAE.担当CD) Is Null)) GROUP BY TMP_FURIKAE.日付, TMP_FURIKAE.担当CD, TMP_FURIKAE.出庫倉庫CD, TMP_FURIKAE.入庫倉庫CD, TMP_FURIKAE.商品CD;"

                End Select

                dt = New DataTable
                da = New OleDb.OleDbDataAdapter
                cm1.CommandText = sql1
                ' Both adapters are built from the connection string, so each Fill opens a
                ' connection of its own; cm1 and cm2 only carry the SQL text.
                da = New OleDb.OleDbDataAdapter(cm1.CommandText, SettingsMain.Setting().strConnectLink)
                da.Fill(dt)

                dt2 = New DataTable
                da2 = New OleDb.OleDbDataAdapter
                cm2.CommandText = sql2
                da2 = New OleDb.OleDbDataAdapter(cm2.CommandText, SettingsMain.Setting().strConnectLink)
                da2.Fill(dt2)

                ' All writes go through cm3 on the connection opened above, one statement at a
                ' time and with no transaction, so a failure part-way leaves the earlier updates
                ' applied.
                cm3 = New OleDbCommand("", cn)

                '取込済みデータがない場合は、集計したデータをすべて登録
                If dt.Rows.Count = 0 Then
                    cm3.CommandText = sql3
                    cm3.ExecuteNonQuery()

                    ' Exit Try leaves the Try block, skipping the matching loop and sqlInsert, and
                    ' reaches Return True after End Using.
                    Exit Try

                End If

                ' Every target row is compared with every grouped row, so the cost is rows times
                ' groups, and a target row is updated once for each group it matches.
                For row1 As Integer = 0 To dt.Rows.Count - 1

                    For row2 As Integer = 0 To dt2.Rows.Count - 1

                        Select Case index
                            ' Keys are compared as ToString text, so numeric and date columns
                            ' match only when their string forms agree, e.g. a code stored as
                            ' "012" does not match "12".
                            Case 0                       '売上（出荷・売上・返品）のデータ

                                '重複するデータの場合は、数量を合計
                                If dt.Rows(row1)("日付").ToString = dt2.Rows(row2)("日付").ToString AndAlso
                                dt.Rows(row1)("担当CD").ToString = dt2.Rows(row2)("担当CD").ToString AndAlso
                                dt.Rows(row1)("得意先CD").ToString = dt2.Rows(row2)("得意先CD").ToString AndAlso
                                dt.Rows(row1)("商品CD").ToString = dt2.Rows(row2)("商品CD").ToString AndAlso
                                dt.Rows(row1)("単価").ToString = dt2.Rows(row2)("単価").ToString Then

                                    ' The new quantity is existing plus incoming, e.g. a stored 3
                                    ' and a grouped 2 give 5; CInt throws on a NULL 数量, which ends
                                    ' the merge through the Catch block.
                                    suryo = CInt(dt.Rows(row1)("数量")) + CInt(dt2.Rows(row2)("数量"))

                                    ' Sales rows also take the group's largest 伝票番号, while the
                                    ' other branches change only 数量; the ID read from the loaded
                                    ' row picks the row to change.
                                    cm3.CommandText = "UPDATE t_HtUri SET 数量=" & suryo & ", 伝票番号=" & Convert.ToDouble(dt2.Rows(row2)("伝票番号")) & " WHERE ID=" & CInt(dt.Rows(row1)("ID")) & ";"
                                    cm3.ExecuteNonQuery()

                                End If

                            Case 1                           '仕入（仕入・返品）のデータ"

                                If dt.Rows(row1)("日付").ToString = dt2.Rows(row2)("日付").ToString AndAlso
                                dt.Rows(row1)("担当CD").ToString = dt2.Rows(row2)("担当CD").ToString AndAlso
                                dt.Rows(row1)("仕入先CD").ToString = dt2.Rows(row2)("仕入先CD").ToString AndAlso
                                dt.Rows(row1)("商品CD").ToString = dt2.Rows(row2)("商品CD").ToString AndAlso
                                dt.Rows(row1)("単価").ToString = dt2.Rows(row2)("単価").ToString Then

                                    suryo = CInt(dt.Rows(row1)("数量")) + CInt(dt2.Rows(row2)("数量"))
                                    cm3.CommandText = "UPDATE t_HtShi SET 数量=" & suryo & " WHERE ID=" & CInt(dt.Rows(row1)("ID")) & ";"
                                    cm3.ExecuteNonQuery()

                                End If


                            Case 2                           '棚卸しデータ

                                If dt.Rows(row1)("日付").ToString = dt2.Rows(row2)("日付").ToString AndAlso
                                        dt.Rows(row1)("担当CD").ToString = dt2.Rows(row2)("担当CD").ToString AndAlso
                                        dt.Rows(row1)("商品CD").ToString = dt2.Rows(row2)("商品CD").ToString Then

                                    suryo = CInt(dt.Rows(row1)("数量")) + CInt(dt2.Rows(row2)("数量"))
                                    cm3.CommandText = "UPDATE TBL_TANA SET 数量=" & suryo & " WHERE ID=" & CInt(dt.Rows(row1)("ID")) & ";"
                                    cm3.ExecuteNonQuery()

                                End If

                            Case 5                       'TBL_FURIKAE（振替データ）

                                If dt.Rows(row1)("日付").ToString = dt2.Rows(row2)("日付").ToString AndAlso
                                    dt.Rows(row1)("担当CD").ToString = dt2.Rows(row2)("担当CD").ToString AndAlso
                                    dt.Rows(row1)("出庫倉庫CD").ToString = dt2.Rows(row2)("出庫倉庫CD").ToString AndAlso
                                    dt.Rows(row1)("入庫倉庫CD").ToString = dt2.Rows(row2)("入庫倉庫CD").ToString AndAlso
                                    dt.Rows(row1)("商品CD").ToString = dt2.Rows(row2)("商品CD").ToString Then

                                    suryo = CInt(dt.Rows(row1)("数量")) + CInt(dt2.Rows(row2)("数量"))
                                    cm3.CommandText = "UPDATE TBL_FURIKAE SET 数量=" & suryo & " WHERE ID=" & CInt(dt.Rows(row1)("ID")) & ";"
                                    cm3.ExecuteNonQuery()

                                End If

                        End Select

                    Next

                Next

                '重複するデータを除き、すべてのデータを追加します。
                cm3.CommandText = sqlInsert
                ' The key columns compared above must match the ON clause of sqlInsert. A group
                ' that updated an existing row has to be excluded here, or its quantity would be
                ' counted twice. Unmatched work rows are inserted grouped by key, quantities summed.
                cm3.ExecuteNonQuery()

            Catch ex As Exception
                ' The error is shown to the user here; the caller only sees False.
                MessageBox.Show(ex.Message, "エラーが発生しました", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End Try
        End Using
        Return True

    End Function

    '作業域の数量に単純に追加(削除は除く)
    Private Shared Sub AddTMPSuryo(ByVal index As Integer)

        Dim sqlInsert As String = ""

        Select Case index
            Case 3           '喫茶持出
                sqlInsert = "INSERT INTO TMP_SURYO ( 日付, 担当CD, 商品CD, 持出数量 ) SELECT TMP_MOCHI.日付, TMP_MOCHI.担当CD, TMP_MOCHI.商品CD, Sum(TMP_MOCHI.数量) FROM TMP_MOCHI GROUP BY TMP_MOCHI.日付, TMP_MOCHI.担当CD, TMP_MOCHI.商品CD;"
            Case 4           '喫茶持帰り
                sqlInsert = "INSERT INTO TMP_SURYO ( 日付, 担当CD, 商品CD, 持帰数量 ) SELECT TMP_MODO.日付, TMP_MODO.担当CD, TMP_MODO.商品CD, Sum(TMP_MODO.数量) FROM(TMP_MODO) GROUP BY TMP_MODO.日付, TMP_MODO.担当CD, TMP_MODO.商品CD;"

        End Select

        Using cn As New OleDbConnection()
            Using cm As New OleDbCommand()
                Try
                    cn.ConnectionString = SettingsMain.Setting().strConnectLink
                    cm.Connection = cn
                    cn.Open()
                    cm.CommandText = sqlInsert
                    cm.ExecuteNonQuery()

                Catch ex As Exception
                    MessageBox.Show(ex.Message, "エラーが発生しました", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End Try
            End Using
        End Using

    End Sub

    ''' <summary>
    ''' Loads a sales (index 0) or purchase (index 1) receive file into TMP_URIAGE or TMP_SHIIRE.
    ''' Each line needs at least 11 comma-separated fields: 0 to 2 the input date and time parts, 3
    ''' terminal ID, 4 date, 5 staff, 6 warehouse, 7 customer or supplier, 8 product, 9 quantity, 10
    ''' unit price. The work table is cleared first, all lines are inserted in one transaction, and
    ''' any error rolls back, shows a message and returns False.
    ''' </summary>
    Public Shared Function TxtConvert1(ByVal HtFile As String, ByVal index As Integer) As Boolean

        Dim FName As String = SettingsMain.Setting().HtRecvFolder & HtFile

        If Not IO.File.Exists(FName) Then
            Return False
        End If

        ' The file is read as code page 932; quoted fields may contain commas, and surrounding
        ' blanks are trimmed from each field.
        Using parser As New Microsoft.VisualBasic.FileIO.TextFieldParser(FName, System.Text.Encoding.GetEncoding(932))


            parser.TextFieldType = FileIO.FieldType.Delimited
            parser.SetDelimiters(",")
            parser.HasFieldsEnclosedInQuotes = True
            parser.TrimWhiteSpace = True

            Using dbcn1 As New OleDb.OleDbConnection()

                Dim sqlCmm1 As New OleDb.OleDbCommand()
                Dim sqlText As String = ""
                Dim tbName As String = ""
                Dim colName As String = ""
                Dim MseCode As String = ""

                Select Case index
                    Case 0                       '売上（出荷・売上・返品）のデータ
                        tbName = "TMP_URIAGE"
                        colName = "@得意先CD"

                        sqlText = "INSERT INTO " + tbName + " ([INPUTDATE], [端末ID], [伝票番号], [日付], [担当CD], [倉庫CD], [得意先CD], [商品CD], [数量], [単価]) VALUES (?,?,?,?,?,?,?,?,?,?) "

                    Case 1                        '仕入（仕入・返品）のデータ"
                        tbName = "TMP_SHIIRE"
                        sqlText = "INSERT INTO " + tbName + " ([INPUTDATE] , [端末ID], [伝票番号], [日付] , [担当CD] , [倉庫CD] , [仕入先CD] , [商品CD] , [数量] , [単価]) VALUES (?,?,?,?,?,?,?,?,?,?) "
                        colName = "@仕入先CD"

                End Select

                ' The work table is emptied through ExecuteSQL on a separate connection before the
                ' transaction starts, so a later rollback does not bring the old rows back.
                ExecuteSQL("DELETE FROM " & tbName, SettingsMain.Setting().strConnectLink)

                dbcn1.ConnectionString = SettingsMain.Setting().strConnectLink
                sqlCmm1.Connection = dbcn1
                dbcn1.Open()

                ' One transaction covers every line, so either the whole file is staged or, after
                ' the rollback in the Catch, none of it.
                Dim trans As OleDbTransaction = dbcn1.BeginTransaction
                sqlCmm1.Transaction = trans

                Try
                    While Not parser.EndOfData
                        Dim fields As String() = parser.ReadFields()

                        ' OLE DB ignores parameter names and binds by position to the ? marks, so
                        ' parameters must be added in exactly the order of the column list in
                        ' sqlText; Clear resets them for each line.
                        sqlCmm1.Parameters.Clear()
                        Dim param20 As OleDbParameter
                        param20 = New OleDbParameter("@INPUTDATE", OleDbType.Date)
                        ' Rebuilds the timestamp from three fields: yyyyMMdd gets slashes after
                        ' the year and month, HHmm gets a colon, and the seconds field is
                        ' appended, e.g. time fields "0930" and "15" give "09:30:15". A date or
                        ' time field too short for Insert throws, which rolls back the whole file.
                        param20.Value = fields(0).Insert(4, "/").Insert(7, "/") & " " & fields(1).Insert(2, ":") & ":" & fields(2)
                        sqlCmm1.Parameters.Add(param20)

                        Dim param1 As OleDbParameter
                        param1 = New OleDbParameter("@端末ID", OleDbType.VarChar)
                        param1.Value = fields(3)
                        sqlCmm1.Parameters.Add(param1)

                        ' The terminal sends no slip number, so every staged row gets 0.
                        Dim param2 As OleDbParameter
                        param2 = New OleDbParameter("@伝票番号", OleDbType.Integer)
                        param2.Value = 0
                        sqlCmm1.Parameters.Add(param2)

                        Dim param10 As OleDbParameter
                        param10 = New OleDbParameter("@日付", OleDbType.DBDate)
                        param10.Value = fields(4)
                        sqlCmm1.Parameters.Add(param10)

                        Dim param11 As OleDbParameter
                        param11 = New OleDbParameter("@担当CD", OleDbType.VarChar)
                        ' Codes pass through NumConv, so only their digits survive and the
                        ' number's text is stored: "0012" becomes "12".
                        param11.Value = CommonUtil.NumConv(fields(5))
                        sqlCmm1.Parameters.Add(param11)

                        Dim param12 As OleDbParameter
                        param12 = New OleDbParameter("@倉庫CD", OleDbType.VarChar)
                        param12.Value = CommonUtil.NumConv(fields(6))
                        sqlCmm1.Parameters.Add(param12)

                        Dim param13 As OleDbParameter
                        param13 = New OleDbParameter(colName, OleDbType.VarChar)
                        param13.Value = CommonUtil.NumConv(fields(7))
                        sqlCmm1.Parameters.Add(param13)

                        Dim param14 As OleDbParameter
                        param14 = New OleDbParameter("@商品CD", OleDbType.VarChar)
                        MseCode = Convert.ToString(CommonUtil.ExecuteSQL("SELECT 商品コード FROM MST_SYOHIN WHERE コード='" & CommonUtil.NumConv(fields(9)) & "';", SettingsMain.Setting().strConnectLink))
                        param14.Value = CommonUtil.NumConv(fields(8))
                        sqlCmm1.Parameters.Add(param14)

                        Dim param15 As OleDbParameter
                        param15 = New OleDbParameter("@数量", OleDbType.Integer)
                        ' Quantity and price are cleaned by NumConv, so a blank field becomes "0",
                        ' while a field such as "1.2.3" throws and rolls back the file.
                        Dim val As String = Convert.ToString(CommonUtil.NumConv(fields(9)))
                        param15.Value = IIf(val Is String.Empty, 0, val)
                        sqlCmm1.Parameters.Add(param15)

                        Dim param16 As OleDbParameter
                        param16 = New OleDbParameter("@単価", OleDbType.Decimal)
                        val = Convert.ToString(CommonUtil.NumConv(fields(10)))
                        param16.Value = IIf(val Is String.Empty, 0, val)
                        sqlCmm1.Parameters.Add(param16)

                        '受信データ格納
                        sqlCmm1.CommandText = sqlText
                        sqlCmm1.ExecuteNonQuery()

                    End While
                    ' Committed only after the parser reaches the end of the file.
                    trans.Commit()
                Catch ex As Exception
                    ' Reached for parse errors, short lines, bad dates and database errors alike;
                    ' the transaction is rolled back before returning False.
                    MessageBox.Show(ex.Message, "例外発生", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Console.WriteLine(HtFile & "変換失敗")
                    trans.Rollback()
                    Return False
                End Try

            End Using
        End Using


        Return True
    End Function

    ''' <summary>
    ''' Loads the stocktake receive file into TMP_TANA with the same transaction and rollback rules
    ''' as TxtConvert1. Fields 0 to 4 match TxtConvert1, then 5 staff, 6 warehouse, 7 product and 8
    ''' quantity. Unlike TxtConvert1 there is no existence check here; CSVtoMDB tests the file
    ''' before calling.
    ''' </summary>
    Public Shared Function TxtConvert2(ByVal HtFile As String) As Boolean

        Dim FName As String = SettingsMain.Setting().HtRecvFolder & HtFile


        Using parser As New Microsoft.VisualBasic.FileIO.TextFieldParser(FName, System.Text.Encoding.GetEncoding(932))


            parser.TextFieldType = FileIO.FieldType.Delimited
            parser.SetDelimiters(",")
            parser.HasFieldsEnclosedInQuotes = True
            parser.TrimWhiteSpace = True

            Using dbcn1 As New OleDb.OleDbConnection()

                Dim sqlText As String = ""
                Dim tbName As String = ""
                Dim MseCode As String = ""
                If HtFile = SettingsMain.Setting.HtRecvFiles.Tana Then
                    tbName = "TMP_TANA"
                End If

                ExecuteSQL("DELETE FROM " & tbName, SettingsMain.Setting().strConnectLink)

                Dim sqlCmm1 As New OleDb.OleDbCommand()
                dbcn1.ConnectionString = SettingsMain.Setting().strConnectLink
                sqlCmm1.Connection = dbcn1
                dbcn1.Open()

                Dim trans As OleDbTransaction = dbcn1.BeginTransaction
                sqlCmm1.Transaction = trans

                Try
                    While Not parser.EndOfData
                        Dim fields As String() = parser.ReadFields()

                        sqlCmm1.Parameters.Clear()
                        ' The insert text is the same for every line; only the parameters change,
                        ' and they follow its seven-column order.
                        sqlText = "INSERT INTO " + tbName + " ([INPUTDATE] , [端末ID] , [日付] , [担当CD] , [倉庫CD] , [商品CD] , [数量]) VALUES (?,?,?,?,?,?,?) "

                        Dim param20 As OleDbParameter
                        param20 = New OleDbParameter("@INPUTDATE", OleDbType.Date)
                        param20.Value = fields(0).Insert(4, "/").Insert(7, "/") & " " & fields(1).Insert(2, ":") & ":" & fields(2)
                        sqlCmm1.Parameters.Add(param20)

                        Dim param15 As OleDbParameter
                        param15 = New OleDbParameter("@端末ID", OleDbType.VarChar)
                        param15.Value = fields(3)
                        sqlCmm1.Parameters.Add(param15)

                        Dim param10 As OleDbParameter
                        param10 = New OleDbParameter("@日付", OleDbType.DBDate)
                        param10.Value = fields(4)
                        sqlCmm1.Parameters.Add(param10)

                        Dim param25 As OleDbParameter
                        param25 = New OleDbParameter("@担当CD", OleDbType.VarChar)
                        MseCode = Convert.ToString(CommonUtil.ExecuteSQL("SELECT 担当者コード FROM MST_TANTO WHERE コード='" & CommonUtil.NumConv(fields(5)) & "';", SettingsMain.Setting().strConnectLink))
                        ' Codes are stored as NumConv's digits, as in TxtConvert1.
                        param25.Value = CommonUtil.NumConv(fields(5))
                        sqlCmm1.Parameters.Add(param25)

                        Dim param2 As OleDbParameter
                        param2 = New OleDbParameter("@倉庫CD", OleDbType.VarChar)
                        MseCode = Convert.ToString(CommonUtil.ExecuteSQL("SELECT 倉庫コード FROM MST_SOUKO WHERE コード='" & CommonUtil.NumConv(fields(6)) & "';", SettingsMain.Setting().strConnectLink))
                        param2.Value = CommonUtil.NumConv(fields(6))
                        sqlCmm1.Parameters.Add(param2)

                        Dim param30 As OleDbParameter
                        param30 = New OleDbParameter("@商品CD", OleDbType.VarChar)
                        MseCode = Convert.ToString(CommonUtil.ExecuteSQL("SELECT 商品コード FROM MST_SYOHIN WHERE コード='" & CommonUtil.NumConv(fields(7)) & "';", SettingsMain.Setting().strConnectLink))
                        param30.Value = CommonUtil.NumConv(fields(7))
                        sqlCmm1.Parameters.Add(param30)


                        Dim param35 As OleDbParameter
                        param35 = New OleDbParameter("@数量", OleDbType.Integer)

                        ' The quantity is passed as NumConv's Double directly, so a blank field
                        ' stores 0.
                        param35.Value = CommonUtil.NumConv(fields(8))
                        sqlCmm1.Parameters.Add(param35)


                        '受信データ格納
                        sqlCmm1.CommandText = sqlText
                        sqlCmm1.ExecuteNonQuery()

                    End While

                    trans.Commit()
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "例外発生", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Console.WriteLine(HtFile & "変換失敗")
                    trans.Rollback()
                    Return False
                End Try
            End Using
        End Using


        Return True
    End Function

    ''' <summary>
    ''' Loads the purchase receive file into TMP_SHIIRE under the same transaction and rollback
    ''' rules as TxtConvert1, using its layout without the slip number: 5 staff, 6 warehouse, 7
    ''' supplier, 8 product, 9 quantity, 10 unit price. The target table is always TMP_SHIIRE.
    ''' </summary>
    Public Shared Function TxtConvert3(ByVal HtFile As String, ByVal index As Integer) As Boolean

        Dim FName As String = SettingsMain.Setting().HtRecvFolder & HtFile

        If Not IO.File.Exists(FName) Then
            Return False
        End If

        Using parser As New Microsoft.VisualBasic.FileIO.TextFieldParser(FName, System.Text.Encoding.GetEncoding(932))


            parser.TextFieldType = FileIO.FieldType.Delimited
            parser.SetDelimiters(",")
            parser.HasFieldsEnclosedInQuotes = True
            parser.TrimWhiteSpace = True

            Using dbcn1 As New OleDb.OleDbConnection()

                Dim sqlCmm1 As New OleDb.OleDbCommand()
                Dim sqlText As String = ""
                Dim tbName As String = ""
                Dim colName As String = ""
                Dim MseCode As String = ""

                '仕入（仕入・返品）のデータ
                tbName = "TMP_SHIIRE"
                ' Nine columns and nine ? marks; the parameters below are added in the same order.
                sqlText = "INSERT INTO " + tbName + " ([INPUTDATE] , [端末ID] , [日付] , [担当CD] , [倉庫CD] , [仕入先CD] , [商品CD] , [数量] , [単価]) VALUES (?,?,?,?,?,?,?,?,?) "
                colName = "@仕入先CD"


                ExecuteSQL("DELETE FROM " & tbName, SettingsMain.Setting().strConnectLink)

                dbcn1.ConnectionString = SettingsMain.Setting().strConnectLink
                sqlCmm1.Connection = dbcn1
                dbcn1.Open()

                Dim trans As OleDbTransaction = dbcn1.BeginTransaction
                sqlCmm1.Transaction = trans

                Try
                    While Not parser.EndOfData
                        Dim fields As String() = parser.ReadFields()
                        sqlCmm1.Parameters.Clear()

                        Dim param20 As OleDbParameter
                        param20 = New OleDbParameter("@INPUTDATE", OleDbType.Date)
                        param20.Value = fields(0).Insert(4, "/").Insert(7, "/") & " " & fields(1).Insert(2, ":") & ":" & fields(2)
                        sqlCmm1.Parameters.Add(param20)

                        Dim param1 As OleDbParameter
                        param1 = New OleDbParameter("@端末ID", OleDbType.VarChar)
                        param1.Value = fields(3)
                        sqlCmm1.Parameters.Add(param1)

                        Dim param10 As OleDbParameter
                        param10 = New OleDbParameter("@日付", OleDbType.DBDate)
                        param10.Value = fields(4)
                        sqlCmm1.Parameters.Add(param10)

                        Dim param11 As OleDbParameter
                        param11 = New OleDbParameter("@担当CD", OleDbType.VarChar)
                        MseCode = Convert.ToString(CommonUtil.ExecuteSQL("SELECT 担当者コード FROM MST_TANTO WHERE コード='" & CommonUtil.NumConv(fields(5)) & "';", SettingsMain.Setting().strConnectLink))
                        ' Codes are stored as NumConv's digits, as in TxtConvert1.
                        param11.Value = CommonUtil.NumConv(fields(5))
                        sqlCmm1.Parameters.Add(param11)

                        Dim param12 As OleDbParameter
                        param12 = New OleDbParameter("@倉庫CD", OleDbType.VarChar)
                        MseCode = Convert.ToString(CommonUtil.ExecuteSQL("SELECT 倉庫コード FROM MST_SOUKO WHERE コード='" & CommonUtil.NumConv(fields(6)) & "';", SettingsMain.Setting().strConnectLink))
                        param12.Value = CommonUtil.NumConv(fields(6))
                        sqlCmm1.Parameters.Add(param12)

                        Dim param13 As OleDbParameter
                        param13 = New OleDbParameter(colName, OleDbType.VarChar)
                        MseCode = Convert.ToString(CommonUtil.ExecuteSQL("SELECT 仕入先コード FROM MST_SHIIRE WHERE コード='" & CommonUtil.NumConv(fields(7)) & "';", SettingsMain.Setting().strConnectLink))
                        param13.Value = CommonUtil.NumConv(fields(7))
                        sqlCmm1.Parameters.Add(param13)

                        Dim param14 As OleDbParameter
                        param14 = New OleDbParameter("@商品CD", OleDbType.VarChar)
                        MseCode = Convert.ToString(CommonUtil.ExecuteSQL("SELECT 商品コード FROM MST_SYOHIN WHERE コード='" & CommonUtil.NumConv(fields(8)) & "';", SettingsMain.Setting().strConnectLink))
                        param14.Value = CommonUtil.NumConv(fields(8))
                        sqlCmm1.Parameters.Add(param14)

                        Dim param15 As OleDbParameter
                        param15 = New OleDbParameter("@数量", OleDbType.Integer)
                        Dim val As String = Convert.ToString(CommonUtil.NumConv(fields(9)))
                        param15.Value = IIf(val Is String.Empty, 0, val)
                        sqlCmm1.Parameters.Add(param15)

                        Dim param16 As OleDbParameter
                        param16 = New OleDbParameter("@単価", OleDbType.Decimal)
                        val = Convert.ToString(CommonUtil.NumConv(fields(10)))
                        param16.Value = IIf(val Is String.Empty, 0, val)
                        sqlCmm1.Parameters.Add(param16)

                        '受信データ格納
                        sqlCmm1.CommandText = sqlText
                        sqlCmm1.ExecuteNonQuery()

                    End While

                    trans.Commit()
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "例外発生", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Console.WriteLine(HtFile & "変換失敗")
                    trans.Rollback()
                    Return False
                End Try
            End Using
        End Using


        Return True
    End Function

    ''' <summary>
    ''' Loads the transfer receive file into TMP_FURIKAE with the same transaction and rollback
    ''' rules as TxtConvert1. Fields 0 to 4 match TxtConvert1; fields 5 to 9 are staff, source
    ''' warehouse, destination warehouse, product and quantity.
    ''' </summary>
    Public Shared Function TxtConvert4(ByVal HtFile As String) As Boolean

        Dim FName As String = SettingsMain.Setting().HtRecvFolder & HtFile

        If Not IO.File.Exists(FName) Then
            Return False
        End If

        Using parser As New Microsoft.VisualBasic.FileIO.TextFieldParser(FName, System.Text.Encoding.GetEncoding(932))


            parser.TextFieldType = FileIO.FieldType.Delimited
            parser.SetDelimiters(",")
            parser.HasFieldsEnclosedInQuotes = True
            parser.TrimWhiteSpace = True

            Using dbcn1 As New OleDb.OleDbConnection()

                Dim sqlCmm1 As New OleDb.OleDbCommand()
                Dim sqlText As String = ""
                Dim MseCode As String = ""

                ' Eight columns and eight ? marks; the parameters below are added in the same
                ' order.
                sqlText = "INSERT INTO TMP_FURIKAE ([INPUTDATE] , [端末ID] , [日付] , [担当CD] , [出庫倉庫CD] , [入庫倉庫CD] , [商品CD] , [数量]) VALUES (?,?,?,?,?,?,?,?) "


                ExecuteSQL("DELETE FROM TMP_FURIKAE", SettingsMain.Setting().strConnectLink)


                dbcn1.ConnectionString = SettingsMain.Setting().strConnectLink
                sqlCmm1.Connection = dbcn1
                dbcn1.Open()

                Dim trans As OleDbTransaction = dbcn1.BeginTransaction
                sqlCmm1.Transaction = trans

                Try
                    While Not parser.EndOfData
                        Dim fields As String() = parser.ReadFields()

                        sqlCmm1.Parameters.Clear()
                        Dim param20 As OleDbParameter
                        param20 = New OleDbParameter("@INPUTDATE", OleDbType.Date)
                        param20.Value = fields(0).Insert(4, "/").Insert(7, "/") & " " & fields(1).Insert(2, ":") & ":" & fields(2)
                        sqlCmm1.Parameters.Add(param20)

                        Dim param1 As OleDbParameter
                        param1 = New OleDbParameter("@端末ID", OleDbType.VarChar)
                        param1.Value = fields(3)
                        sqlCmm1.Parameters.Add(param1)

                        Dim param10 As OleDbParameter
                        param10 = New OleDbParameter("@日付", OleDbType.DBDate)
                        param10.Value = fields(4)
                        sqlCmm1.Parameters.Add(param10)

                        Dim param11 As OleDbParameter
                        param11 = New OleDbParameter("@担当CD", OleDbType.VarChar)
                        ' Unlike the other converters, each code is looked up in its master table
                        ' by NumConv's digits and the master's own code column is stored; a code
                        ' with no master row, or a failed lookup, stores an empty string.
                        MseCode = Convert.ToString(CommonUtil.ExecuteScalarSQL("SELECT 担当者コード FROM MST_TANTO WHERE コード='" & CommonUtil.NumConv(fields(5)) & "';", SettingsMain.Setting().strConnectLink))
                        param11.Value = If(String.IsNullOrEmpty(MseCode), "", MseCode)
                        sqlCmm1.Parameters.Add(param11)

                        Dim param12 As OleDbParameter
                        param12 = New OleDbParameter("@出庫倉庫CD", OleDbType.VarChar)
                        MseCode = Convert.ToString(CommonUtil.ExecuteScalarSQL("SELECT 倉庫コード FROM MST_SOUKO WHERE コード='" & CommonUtil.NumConv(fields(6)) & "';", SettingsMain.Setting().strConnectLink))
                        param12.Value = IIf(String.IsNullOrEmpty(MseCode), "", MseCode)
                        sqlCmm1.Parameters.Add(param12)

                        Dim param13 As OleDbParameter
                        param13 = New OleDbParameter("@入庫倉庫CD", OleDbType.VarChar)
                        MseCode = Convert.ToString(CommonUtil.ExecuteScalarSQL("SELECT 倉庫コード FROM MST_SOUKO WHERE コード='" & CommonUtil.NumConv(fields(7)) & "';", SettingsMain.Setting().strConnectLink))
                        param13.Value = If(String.IsNullOrEmpty(MseCode), "", MseCode)
                        sqlCmm1.Parameters.Add(param13)

                        Dim param14 As OleDbParameter
                        param14 = New OleDbParameter("@商品CD", OleDbType.VarChar)
                        MseCode = Convert.ToString(CommonUtil.ExecuteScalarSQL("SELECT 商品コード FROM MST_SYOHIN WHERE コード='" & CommonUtil.NumConv(fields(8)) & "';", SettingsMain.Setting().strConnectLink))
                        param14.Value = If(String.IsNullOrEmpty(MseCode), "", MseCode)
                        sqlCmm1.Parameters.Add(param14)

                        Dim param15 As OleDbParameter
                        param15 = New OleDbParameter("@数量", OleDbType.Integer)
                        Dim val As String = Convert.ToString(CommonUtil.NumConv(fields(9)))
                        param15.Value = IIf(val Is String.Empty, 0, val)
                        sqlCmm1.Parameters.Add(param15)

                        '受信データ格納
                        sqlCmm1.CommandText = sqlText
                        sqlCmm1.ExecuteNonQuery()

                    End While

                    trans.Commit()
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "例外発生", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Console.WriteLine(HtFile & "変換失敗")
                    trans.Rollback()
                    Return False
                End Try
            End Using
        End Using


        Return True
    End Function


    ''' <summary>
    ''' 指定したコントロールのテキストを検証し、エラー箇所にエラープロバイダーを表示する
    ''' </summary>
    ''' <param name="InputControl">検査するコントロール</param>
    ''' <param name="errMsg">エラープロバイダーに表示するエラーメッセージ</param>
    ''' <param name="ErrorProvider">エラープロバイダー</param>
    ''' <param name="AlternateControl">エラープロバイダーにするコントロール</param>
    ''' <returns>検査結果　エラーならばFalseを返却する</returns>
    ''' <remarks></remarks>
    Public Shared Function CheckRequiredText(ByVal InputControl As Control, ByRef errMsg As String,
                                              ByRef ErrorProvider As ErrorProvider,
                                              Optional ByVal AlternateControl As Control = Nothing) As Boolean

        If String.IsNullOrEmpty(InputControl.Text) Then
            If AlternateControl IsNot Nothing Then
                ErrorProvider.SetError(AlternateControl, errMsg)
            Else
                ErrorProvider.SetError(InputControl, errMsg)
            End If
            Return False
        Else
            If AlternateControl IsNot Nothing Then
                ErrorProvider.SetError(AlternateControl, "")
            Else
                ErrorProvider.SetError(InputControl, "")
            End If
            Return True
        End If

    End Function

    ''' <summary>
    ''' 日付チェック
    ''' </summary>
    ''' <param name="strDate">文字列;</param>
    ''' <param name="dt">日時</param>
    ''' <param name="InputControl">エラー表示するコントロール</param>
    ''' <param name="errMsg">エラーメッセージ</param>
    ''' <param name="ErrorProvider">エラープロバイダー</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CheckDate(ByVal strDate As String, ByRef dt As DateTime,
                                                           ByVal InputControl As Control, ByRef errMsg As String,
                                                           ByVal ErrorProvider As ErrorProvider,
                                                            Optional ByVal allowNullValue As Boolean = True) As Boolean

        ' The length selects the format: 0 is accepted only when allowNullValue is True, 4
        ' characters are read as MMdd with a slash inserted, 8 as yyyyMMdd with two slashes, and
        ' anything else goes to TryParse unchanged. On success dt holds the parsed value and the
        ' error is cleared. Every failing path sets errMsg and falls out of the Select, so the
        ' function returns its default False; a Nothing strDate throws.
        Select Case strDate.Length
            Case 0
                If allowNullValue Then
                    ErrorProvider.SetError(InputControl, "")
                    Return True
                Else
                    ErrorProvider.SetError(InputControl, errMsg)
                End If

            Case 4
                ' With four digits TryParse sees month/day and fills in the current year; a value
                ' such as 13/40 fails and marks the control.
                If DateTime.TryParse(strDate.Insert(2, "/"), dt) Then
                    ErrorProvider.SetError(InputControl, "")
                    Return True
                Else
                    ErrorProvider.SetError(InputControl, errMsg)
                End If

            Case 8
                If DateTime.TryParse(strDate.Insert(4, "/").Insert(7, "/"), dt) Then
                    ErrorProvider.SetError(InputControl, "")
                    Return True
                Else
                    ErrorProvider.SetError(InputControl, errMsg)
                End If
            Case Else
                If DateTime.TryParse(strDate, dt) Then
                    ErrorProvider.SetError(InputControl, "")
                    Return True
                Else
                    ErrorProvider.SetError(InputControl, errMsg)
                End If
        End Select

    End Function

    ''' <summary>
    ''' 文字列を暗号化する
    ''' </summary>
    ''' <param name="sourceString">暗号化する文字列</param>
    ''' <param name="password">暗号化に使用するパスワード</param>
    ''' <returns>暗号化された文字列</returns>
    ''' <remarks></remarks>
    Public Shared Function EncryptString(ByVal sourceString As String,
                                         ByVal password As String) As String
        'RijndaelManagedオブジェクトを作成
        Dim rijndael As New RijndaelManaged()
        ' RijndaelManaged defaults to a 256-bit key and a 128-bit block in CBC mode with PKCS7
        ' padding, so GenerateKeyFromPassword derives a 32-byte key and a 16-byte IV. The same
        ' password always gives the same key and IV, which is what lets DecryptString reverse the
        ' result.
        Dim iv() As Byte = Nothing
        Dim key() As Byte = Nothing
        'パスワードから共有キーと初期化ベクタを作成
        GenerateKeyFromPassword(password, rijndael.KeySize, key, rijndael.BlockSize, iv)
        '共有キーと初期化ベクタを設定する
        rijndael.Key = key
        ' Padding makes the output a whole number of 16-byte blocks: "abc" (3 UTF-8 bytes)
        ' encrypts to 16 bytes, shown as 24 Base64 characters, and even an empty string yields one
        ' full block.
        rijndael.IV = iv

        '文字列をバイト型配列に変換する
        Dim strBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(sourceString)

        '対称暗号化オブジェクトの作成
        Dim encryptor As System.Security.Cryptography.ICryptoTransform = _
            rijndael.CreateEncryptor()
        '文字列を暗号化する
        Dim encBytes As Byte() = encryptor.TransformFinalBlock(strBytes, 0, strBytes.Length)
        'リソースを解放する
        encryptor.Dispose()

        'Base64で文字列に変更して結果を返す
        Return System.Convert.ToBase64String(encBytes)
    End Function

    ''' <summary>
    ''' 暗号化された文字列を復号化する
    ''' </summary>
    ''' <param name="sourceString">暗号化された文字列</param>
    ''' <param name="password">暗号化に使用したパスワード</param>
    ''' <returns>復号化された文字列</returns>
    ''' <remarks></remarks>
    Public Shared Function DecryptString(ByVal sourceString As String, ByVal password As String) As String
        'RijndaelManagedオブジェクトを作成
        Dim rijndael As New RijndaelManaged()
        ' Reverses EncryptString: the Base64 text is decoded, decrypted with the key and IV
        ' derived from the same password, and read back as UTF-8. Exceptions from decoding or
        ' decryption reach the caller.
        Dim key() As Byte = Nothing
        Dim iv() As Byte = Nothing
        'パスワードから共有キーと初期化ベクタを作成
        GenerateKeyFromPassword(password, rijndael.KeySize, key, rijndael.BlockSize, iv)
        '共有キーと初期化ベクタを設定する
        rijndael.Key = key
        rijndael.IV = iv

        '文字列をバイト型配列に戻す
        Dim strBytes As Byte() = System.Convert.FromBase64String(sourceString)
        ' An empty input decodes to zero bytes and returns an empty string without running the
        ' decryptor; EncryptString never produces that, since even empty text encrypts to one
        ' block.
        If strBytes.Length > 0 Then
            '対称暗号復号化オブジェクトの作成
            Dim decryptor As System.Security.Cryptography.ICryptoTransform = rijndael.CreateDecryptor()
            '文字列を復号化する
            Dim decBytes As Byte() = decryptor.TransformFinalBlock(strBytes, 0, strBytes.Length)
            'リソースを解放する
            decryptor.Dispose()
            '復号化された文字列を返す
            Return System.Text.Encoding.UTF8.GetString(decBytes)
        Else
            Return System.Text.Encoding.UTF8.GetString( _
                strBytes)
        End If
    End Function

    ''' <summary>
    ''' パスワードから、共有キーと初期化ベクタを生成する
    ''' </summary>
    ''' <param name="password">基になるパスワード</param>
    ''' <param name="keySize">共有キーのサイズ(ビット)</param>
    ''' <param name="key">作成された共有キー</param>
    ''' <param name="blockSize">初期化ベクタのサイズ(ビット)</param>
    ''' <param name="iv">作成された初期化ベクタ</param>
    Private Shared Sub GenerateKeyFromPassword(ByVal password As String, ByVal keySize As Integer, ByRef key() As Byte,
                                                 ByVal blockSize As Integer, ByRef iv() As Byte)
        'パスワードから共有キーと初期化ベクタを作成する
        'Rfc2898DeriveBytesの引数saltは8バイト以上でなければならない
        '.NET Framework 3.5以前では、アルゴリズムの仕様で1000回で固定
        Dim salt As Byte() = System.Text.Encoding.UTF8.GetBytes("SALT_PLACEHOLDER")
        ' Rfc2898DeriveBytes stretches the password with the fixed salt and 1000 iterations into a
        ' byte stream. The key is read first and the IV continues from the same stream, so
        ' swapping the two GetBytes calls would change both values and nothing encrypted earlier
        ' could be decrypted. keySize and blockSize are in bits, hence the division by 8: 256
        ' gives 32 bytes.
        Dim deriveBytes As New System.Security.Cryptography.Rfc2898DeriveBytes( _
            password, salt)

        '反復処理回数を指定する場合は次のようにする
        deriveBytes.IterationCount = 1000

        '共有キーを作成する
        key = deriveBytes.GetBytes(keySize \ 8)
        '初期化ベクタを作成する
        iv = deriveBytes.GetBytes(blockSize \ 8)
    End Sub

    'テーブルがデータセットにあるか確認する
    Public Shared Function HasTable(ByVal ds As DataSet, ByVal strTableName As String) As Boolean

        ' Exact, case-sensitive name comparison; when no table matches, the loop ends and the
        ' function returns its default False.
        For Each dt As DataTable In ds.Tables
            If dt.TableName = strTableName Then
                Return True
            End If
        Next
    End Function

    ''' <summary>
    ''' Integer values for slip kinds; GetAppNoFromSlipNo, GetDenNo and SetDenNo each map them to
    ''' tables with their own Select Case.
    ''' </summary>
    Public Enum DenType As Integer
        Itaku = 0           '委託伝票
        Hatcyuu = 1         '発注伝票
        Shiire = 2          '仕入伝票
        Nyuko = 3           '入庫伝票
        Uriage = 4          '売上伝票(出荷)
        Jyucyuu = 5          '受注伝票

    End Enum

    ''' <summary>
    ''' 伝票番号から登録番号を取り出す
    ''' </summary>
    ''' <param name="denNo"></param>
    ''' <param name="den"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetAppNoFromSlipNo(ByVal denNo As Integer, ByVal den As DenType) As Integer

        ' Reads 登録番号 of the slip numbered denNo from the table chosen by den. No row, a NULL or a
        ' failed query becomes 0 through Nz before Convert.ToInt32.
        Dim sql As String
        Dim tableName As String = ""

        Select Case den
            Case DenType.Itaku
                tableName = "t_ItakuDen"
            Case DenType.Hatcyuu
                tableName = "t_HatcyuuDen"
            Case DenType.Shiire
                tableName = "t_ShiireDen"
            Case DenType.Uriage
                tableName = "t_UriageDen"
            Case DenType.Jyucyuu
                tableName = "t_JyucyuuDen"
        End Select

        sql = "SELECT 登録番号 FROM " & tableName & " WHERE 伝票番号=" & denNo

        Return Convert.ToInt32(Nz(CommonUtil.ExecuteScalarSQL(sql, SettingsMain.Setting().strConnectLink)))

    End Function

    ''' <summary>
    '''入力カウンターから伝票番号を取得する()
    ''' </summary>
    ''' <param name="den"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetDenNo(ByVal den As DenType) As Integer

        ' Reads the slip-number column from the counter table for den. A missing row, NULL, 0 or a
        ' failed query all give 1, so numbering starts at 1; any other stored value is returned as
        ' is.
        Dim atableName As String = ""
        Dim sql As String
        Dim denNo As Integer
        Dim tableName As String = ""

        denNo = 0

        Select Case den
            Case DenType.Itaku
                atableName = "委託伝票番号"
                tableName = "MST_NUMBER"
            Case DenType.Hatcyuu
                atableName = "発注伝票番号"
                tableName = "MST_NUMBER_H"
            Case DenType.Shiire
                atableName = "仕入伝票番号"
                tableName = "MST_NUMBER_S"
            Case DenType.Uriage
                atableName = "売上伝票番号"
                tableName = "MST_NUMBER_U"
            Case DenType.Jyucyuu
                atableName = "受注伝票番号"
                tableName = "MST_NUMBER_J"
        End Select

        sql = "SELECT " & atableName & " FROM " & tableName

        denNo = Convert.ToInt32(Nz(CommonUtil.ExecuteScalarSQL(sql, SettingsMain.Setting().strConnectLink)))

        If denNo = 0 Then
            Return 1
        End If

        Return denNo

    End Function

    ''' <summary>
    ''' Stores a slip number for the given kind in its counter table, creating the row on first use.
    ''' </summary>
    Public Shared Function SetDenNo(ByVal slip As DenType, ByVal denNo As Integer) As Integer

        Dim column As String = ""
        Dim ret As Object

        Dim slipNumberTable As String = ""

        Select Case slip
            Case DenType.Itaku
                column = "委託伝票番号"
                slipNumberTable = "MST_NUMBER"
            Case DenType.Hatcyuu
                column = "発注伝票番号"
                slipNumberTable = "MST_NUMBER_H"
            Case DenType.Shiire
                column = "仕入伝票番号"
                slipNumberTable = "MST_NUMBER_S"
            Case DenType.Uriage
                column = "売上伝票番号"
                slipNumberTable = "MST_NUMBER_U"
            Case DenType.Jyucyuu
                column = "受注伝票番号"
                slipNumberTable = "MST_NUMBER_J"
        End Select

        ' Only the first column of the first row is examined. When the table has no row, or that
        ' value is NULL, the counter row is created with 2 whatever denNo is; otherwise denNo is
        ' written to every row of the table. Returns ExecuteSQL's affected-row count or -2 on
        ' failure. E.g. with an empty table GetDenNo returns 1 and SetDenNo then stores 2.
        ret = CommonUtil.ExecuteScalarSQL("SELECT * FROM " & slipNumberTable, SettingsMain.Setting().strConnectLink)


        Dim selCommander As String
        If ret Is System.DBNull.Value OrElse ret Is Nothing Then
            selCommander = "INSERT INTO " & slipNumberTable & "(" & column & ") VALUES(2)"
        Else
            selCommander = "UPDATE  " & slipNumberTable & " SET " & column & "=" & denNo
        End If


        '------------------------------------------------------------
        ' 伝票番号の更新    
        '------------------------------------------------------------
        Return CommonUtil.ExecuteSQL(selCommander, SettingsMain.Setting().strConnectLink)

    End Function

    ''' <summary>
    ''' ローカルドライブにあるフォルダかを確認する
    ''' </summary>
    ''' <param name="path"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function IsLocalFolder(ByVal path As String) As Boolean

        ' Returns False for an empty path, otherwise True unless the path root starts with \\:
        ' \\server\share\data gives False, C:\data gives True, and a relative path such as data,
        ' whose root is empty, also gives True.
        If String.IsNullOrEmpty(path) Then
            Return False
        End If

        Return Not System.IO.Path.GetPathRoot(path).StartsWith("\\")

    End Function

    'インストールされたHbバージョンのリストを取得
    Public Shared Function GetHbVersionList() As List(Of String)

        Dim li As New List(Of String)

        Dim keys() As String

        ' Opens a fixed key under HKEY_CURRENT_USER\Software read-only. When the key is missing
        ' the result is Nothing rather than an empty list, so callers must test for Nothing.
        Dim _regKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\TALREZA", False)
        If _regKey Is Nothing Then
            Return Nothing
        End If

        Dim folder As String = CType(_regKey.GetValue("string"), String)

        keys = _regKey.GetSubKeyNames

        ' Keeps only subkey names that begin with 販売, in the order GetSubKeyNames returns them;
        ' the key is closed before the list is returned.
        For Each sName As String In keys
            If sName.StartsWith("販売") Then
                li.Add(sName)
            End If
        Next


        _regKey.Close()

        Return li

    End Function

End Class
