' Wraps an external COM application object (HbObj) that opens a company data set and turns it into
' SQL Server access for the rest of the program. Connect must run first: it passes login
' information to the object, lets the user pick a data path or reuses the stored one, and works
' out the catalog name. HbSqlServerConnectionString combines that catalog name with the server
' name from the object and the credentials from SettingsHbUser. GetHbSettings then reads system,
' title and item-limit tables through SqlDbAccess and writes the results into SettingsHb.Setting,
' which GetTitle reads to build master labels. GetDisplayMst pairs the same master keys with flags
' from SettingsMain. Close, and any failure in Connect or CheckLoginUser, set HbObj to Nothing, so
' later calls that use it fail until HbObj is assigned again.
Imports Common

''' <summary>
''' 販売大臣奉行クラス
''' </summary>
''' <remarks></remarks>
Partial Public Class HbOdds
    Implements IDisposable

    Private MasterTitleDic As Generic.Dictionary(Of CommonValue.MasterType, String) = New Generic.Dictionary(Of CommonValue.MasterType, String) 'マスターのタイトルを取得する
    ''' <summary>
    ''' Captured once when the instance is built and never refreshed, so a long-lived instance keeps
    ''' the date and time of its construction.
    ''' </summary>
    Private CurrentDate As DateTime = Now ' システム日付取得

#Region "初期設定関連"
    ''' <summary>
    ''' 販売大臣体験版用プロパティ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property HbObj() As HBODDSLib.Application

    ''' <summary>
    ''' 販売大臣顧問用販売大臣データパス（顧問視点）
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property HbDataPath() As String

    ''' <summary>
    ''' 販売大臣データにアクセスするためのサーバー名を取得します
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property HbSqlServerName() As String
        Get
            ' Reads straight from the COM object, so this throws once HbObj has been set to
            ' Nothing by Close, a cancelled selection or a failed Connect.
            Return HbObj.strServerName
        End Get
    End Property

    ''' <summary>
    ''' 販売大臣データにアクセスするための接続文字列を取得する
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property HbSqlServerConnectionString() As String
        Get
            Dim strBuf As String
            Dim hbLoginUser As String
            Dim hbLoginPassword As String

            ' Credentials always come from the saved SettingsHbUser values, not from the name and
            ' password typed into the login dialog during Connect.
            hbLoginUser = SettingsHbUser.Setting.HbLoginUser
            hbLoginPassword = SettingsHbUser.Setting.HbLoginDecryptPassword
            strBuf = ""
            ' Connect must have run before this is read, because the Initial Catalog value on the
            ' next line is only filled in there and is empty until then.
            strBuf = "Data Source           =" & Me.HbSqlServerName & ";"
            strBuf = strBuf & "Initial Catalog         =" & Me.HbSqlServerIncetanceName & ";"

            ' Integrated Security is added only in the LastSelectUser login mode, while the User
            ' Id and password parts below are appended in every mode.
            If Common.SettingsMain.Setting.HbLogin = SettingsMain.LoginProcess.LastSelectUser Then
                strBuf = strBuf & "Integrated Security = TRUE;"
            End If

            strBuf = strBuf & "User Id=" & hbLoginUser & ";"
            strBuf = strBuf & "password=" & hbLoginPassword & ";"
            Return strBuf
        End Get
    End Property
    '''' <summary>
    '''' 販売大臣データにアクセスするためのSQL Serverインスタンス名を返します
    '''' </summary>
    '''' <value></value>
    '''' <returns></returns>
    '''' <remarks></remarks>
    Private _HbSqlServerIncetanceName As String
    ''' <summary>
    ''' Despite its name, this value is placed in the Initial Catalog part of the connection string.
    ''' It is set only inside Connect, either derived from the data path or taken from
    ''' HbPriorityInstanceName.
    ''' </summary>
    Public ReadOnly Property HbSqlServerIncetanceName() As String
        Get
            Return _HbSqlServerIncetanceName
        End Get
    End Property

    ''' <summary>
    ''' Evaluated when the instance is constructed, so at least one form must already be open;
    ''' Item(0) on an empty OpenForms collection throws.
    ''' </summary>
    Private _ProgressBaseForm As Form = Application.OpenForms.Item(0)
    Private _ShowProgressBar As Boolean
    Public WriteOnly Property ProgressBaseForm() As Form
        Set(ByVal value As Form)
            ' Only a non-Nothing form switches the progress flag on. Assigning Nothing later
            ' replaces the form but leaves _ShowProgressBar True.
            If Not IsNothing(value) Then
                _ShowProgressBar = True
            End If
            _ProgressBaseForm = value
        End Set
    End Property

    Public Sub New()
        ' Each instance creates its own COM application object; Connect and every later call
        ' depend on it until something sets it to Nothing.
        HbObj = New HBODDSLib.ApplicationClass()
    End Sub

    ''' <summary>
    ''' 販売大臣データ選択
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Connect(Optional ByVal IsInteractive As Boolean = True) As Integer
        Dim strBuf As String
        Dim strDaijin As String
        Dim ret As Integer
        Dim lngBuf As Integer
        Try

            ' Both cached values must be empty for the first-time login path. If either one is
            ' filled, the Else branch reuses whatever the pair holds.
            If String.IsNullOrEmpty(CommonValue.HbLoginUserNameTmp) AndAlso String.IsNullOrEmpty(CommonValue.HbLoginUserPasswordTmp) Then
                ' Login information is only chosen here when the object reports authentication
                ' mode 1; in any other mode nothing is set before the data is selected.
                If HbObj.lAuthenticationMode = 1 Then
                    Select Case SettingsMain.Setting.HbLogin
                        Case SettingsMain.LoginProcess.LastSelectUser
                            HbObj.lUseCurrentUserLogin = 1
                        Case SettingsMain.LoginProcess.InputUser
                            ' Typed credentials are cached in CommonValue, so later Connect calls
                            ' in the same run skip this dialog and go through the Else branch
                            ' instead.
                            Using frm As New frmHbLogin
                                frm.ShowDialog()
                                If frm.DialogResult = Windows.Forms.DialogResult.OK Then
                                    CommonValue.HbLoginUserNameTmp = frm.UserName
                                    CommonValue.HbLoginUserPasswordTmp = frm.Password
                                    HbObj.SetLoginInfo(CommonValue.HbLoginUserNameTmp, CommonValue.HbLoginUserPasswordTmp)
                                ElseIf frm.DialogResult = DialogResult.Cancel Then
                                    ' A cancel returns 0 with HbObj still alive. A dialog result
                                    ' other than OK or Cancel falls through and continues to data
                                    ' selection without setting any login information.
                                    Return 0
                                End If
                            End Using
                        Case SettingsMain.LoginProcess.SpecifyUser
                            HbObj.SetLoginInfo(SettingsHbUser.Setting.HbLoginUser, SettingsHbUser.Setting.HbLoginDecryptPassword)
                    End Select
                Else
                    '基本不使用
                End If
            Else
                'すでにログインユーザー情報が入っている(2回目以降)
                HbObj.SetLoginInfo(CommonValue.HbLoginUserNameTmp, CommonValue.HbLoginUserPasswordTmp)
            End If


            '販売大臣データ選択
            lngBuf = 0
            ' In interactive mode the object shows its own selection and fills HbDataPath. In
            ' non-interactive mode the path saved in SettingsHb by an earlier GetHbSettings run is
            ' used.
            If IsInteractive = True Then
                lngBuf = HbObj.SelectData(HbDataPath)
                If lngBuf = 0 Then
                    ' A zero result means nothing was selected. The object is dropped here, so
                    ' this instance cannot be connected again unless HbObj is assigned anew.
                    HbObj = Nothing
                    Return 0
                End If
            Else
                HbDataPath = Common.SettingsHb.Setting.DataPath
            End If

            'データパス分解
            Console.WriteLine(HbDataPath)
            ' The chosen path is handed back to the object before it is split, so the object and
            ' the derived catalog name refer to the same data.
            HbObj.SetCurrentData(HbDataPath)
            strDaijin = HbDataPath
            strBuf = ""
            Select Case HbObj.lDaijinMode
                ' Only in mode 1 is the first character of the path appended to the catalog name;
                ' Chars(0) throws if the path is empty.
                Case 1 : strBuf = strDaijin.Chars(0)
                Case Else : strBuf = ""
            End Select

            '販売大臣奉行SQLServerインスタンス名
            If String.IsNullOrEmpty(Common.SettingsHb.Setting.HbPriorityInstanceName) Then
                ' Example: for the path C:\data\ABC.D01, the file name gives ABC and the extension
                ' with its dot removed gives D01. The result is HBABC_D01, or HBABC_D01C in mode
                ' 1, where the path's first character C is appended.
                _HbSqlServerIncetanceName = "HB" & IO.Path.GetFileNameWithoutExtension(strDaijin) & "_" & IO.Path.GetExtension(strDaijin).Replace(".", "") & strBuf
            Else
                ' A non-empty priority name from settings replaces the derived one entirely,
                ' whatever the data path is.
                _HbSqlServerIncetanceName = Common.SettingsHb.Setting.HbPriorityInstanceName
            End If

            ret = 1

        Catch ex As Exception
            ' Any failure drops the COM object before rethrowing, so callers must not keep using
            ' this instance after an exception.
            HbObj = Nothing
            Throw
        End Try

        Return ret
    End Function

    ''' <summary>
    ''' 販売大臣ログインユーザーのチェック
    ''' </summary>
    ''' <param name="userName"></param>
    ''' <param name="Password"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CheckLoginUser(ByVal userName As String, ByVal Password As String) As Integer
        Dim ret As Integer

        ' Only forwards the pair to the COM object. The result variable is never assigned, so
        ' success returns 0.
        Try
            '販売大臣ログインユーザーをセットする
            HbObj.SetLoginInfo(userName, Password)

        Catch ex As Exception
            HbObj = Nothing
            Throw
        End Try

        Return ret
    End Function

    ''' <summary>
    ''' 販売大臣トランザクション開始
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function BeginTrans() As Boolean
        Try
            ' When the setting is off, all three transaction methods do nothing and still return
            ' True. Callers therefore cannot tell from the result whether a transaction was really
            ' opened.
            If Common.SettingsMain.Setting.UseHbTransaction = SettingsMain.UseHbExport.Use Then
                HbObj.BeginTransaction()
            End If
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' 販売大臣トランザクション終了
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CommitTrans() As Boolean
        Try
            If Common.SettingsMain.Setting.UseHbTransaction = SettingsMain.UseHbExport.Use Then
                HbObj.CommitTransaction()
            End If
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' 販売大臣トランザクションロールバック
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function RollbackTrans() As Boolean
        Try
            If Common.SettingsMain.Setting.UseHbTransaction = SettingsMain.UseHbExport.Use Then
                HbObj.RollbackTransaction()
            End If
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    '販売大臣データを閉じる
    Public Function Close() As Boolean
        Try
            ' Only the reference is released. HbSqlServerName, the transaction methods and Connect
            ' fail on this instance afterwards.
            HbObj = Nothing
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "奉行の設定を取得する"

#Region "奉行のバージョン"

    ''' <summary>
    ''' 販売大臣のマスタータイトルを取得する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetHbSettings() As Boolean
        Try
            Dim dt As DataTable
            Dim saveSettings As SettingsHb = SettingsHb.Setting

            'Getting
            dt = New DataTable
            ' Each query opens its own SqlDbAccess through the connection string, so Connect must
            ' have succeeded first. An error text from the access object is turned into an
            ' exception.
            Using da As New SqlDbAccess(HbSqlServerConnectionString)
                dt = da.GetDataTable("SELECT * FROM SYSKAN;", "")
                If da.myError <> "" Then
                    Throw New Exception(da.myError)
                End If
            End Using
            If dt Is Nothing Then
                Throw New Exception("システムデータベースの接続に失敗しました。")
            End If
            saveSettings.DataPath = HbDataPath
            ' Only the first SYSKAN row is read; an empty result table makes Rows(0) throw.
            saveSettings.HbSyohinDigit = Convert.ToInt32(Nz(dt.Rows(0).Item("SCDK"), Nothing))

            ' The DATAEXTEND column is read only from version 15 on, and the flag is True only
            ' when the value equals 1.
            If SettingsHbVer.Setting.HbVersion >= 15 Then
                saveSettings.UseAdvanceUnit = Convert.ToInt32(Nz(dt.Rows(0).Item("DATAEXTEND"), Nothing)) = 1
            End If

            '項目のタイトルを取得
            Using da As New SqlDbAccess(HbSqlServerConnectionString)
                dt = da.GetDataTable("SELECT * FROM BUNTIT ORDER BY BUNTITFLG;", "")
                If da.myError <> "" Then
                    Throw New Exception(da.myError)
                End If
            End Using

            If dt Is Nothing Then
                Throw New Exception("項目タイトルを取得時にエラーが発生しました。")
            End If

            Dim tmp As String = ""
            Dim intCntr As Integer = 0

            ' Rows come ordered by BUNTITFLG. From version 15 on, flags 1 to 24 map to five levels
            ' for customer, supplier, product and department, then staff, staff class, delivery
            ' and warehouse. Before that, flags 1 to 12 cover two levels each. Flags outside these
            ' ranges are ignored.
            For Each dr As DataRow In dt.Rows
                ' Titles are right-trimmed because the columns may return padded text. An empty
                ' value becomes an empty title, not Nothing.
                tmp = RTrim(Convert.ToString(dr.Item("TIT")))
                If SettingsHbVer.Setting.HbVersion >= 15 Then

                    intCntr = Convert.ToInt32(dr("BUNTITFLG"))
                    Select Case intCntr
                        Case 1
                            saveSettings.TokuiBun1Nm = tmp
                        Case 2
                            saveSettings.TokuiBun2Nm = tmp
                        Case 3
                            saveSettings.TokuiBun3Nm = tmp
                        Case 4
                            saveSettings.TokuiBun4Nm = tmp
                        Case 5
                            saveSettings.TokuiBun5Nm = tmp
                        Case 6
                            saveSettings.ShiireBun1Nm = tmp
                        Case 7
                            saveSettings.ShiireBun2Nm = tmp
                        Case 8
                            saveSettings.ShiireBun3Nm = tmp
                        Case 9
                            saveSettings.ShiireBun4Nm = tmp
                        Case 10
                            saveSettings.ShiireBun5Nm = tmp
                        Case 11
                            saveSettings.SyohinBun1Nm = tmp
                        Case 12
                            saveSettings.SyohinBun2Nm = tmp
                        Case 13
                            saveSettings.SyohinBun3Nm = tmp
                        Case 14
                            saveSettings.SyohinBun4Nm = tmp
                        Case 15
                            saveSettings.SyohinBun5Nm = tmp
                        Case 16
                            saveSettings.Bumon1Nm = tmp
                        Case 17
                            saveSettings.Bumon2Nm = tmp
                        Case 18
                            saveSettings.Bumon3Nm = tmp
                        Case 19
                            saveSettings.Bumon4Nm = tmp
                        Case 20
                            saveSettings.Bumon5Nm = tmp
                        Case 21
                            saveSettings.TantoNm = tmp
                        Case 22
                            saveSettings.TantoBun1Nm = tmp
                        Case 23
                            saveSettings.NounyuNm = tmp
                        Case 24
                            saveSettings.SoukoNm = tmp
                    End Select
                Else
                    intCntr = Convert.ToInt32(dr("BUNTITFLG"))
                    Select Case intCntr
                        Case 1
                            saveSettings.TokuiBun1Nm = tmp
                        Case 2
                            saveSettings.TokuiBun2Nm = tmp
                        Case 3
                            saveSettings.ShiireBun1Nm = tmp
                        Case 4
                            saveSettings.ShiireBun2Nm = tmp
                        Case 5
                            saveSettings.SyohinBun1Nm = tmp
                        Case 6
                            saveSettings.SyohinBun2Nm = tmp
                        Case 7
                            saveSettings.Bumon1Nm = tmp
                        Case 8
                            saveSettings.Bumon2Nm = tmp
                        Case 9
                            saveSettings.TantoNm = tmp
                        Case 10
                            saveSettings.TantoBun1Nm = tmp
                        Case 11
                            saveSettings.NounyuNm = tmp
                        Case 12
                            saveSettings.SoukoNm = tmp
                    End Select
                End If
            Next

            '項目制限のタイトルを取得する
            Using da As New SqlDbAccess(HbSqlServerConnectionString)
                dt = da.GetDataTable("SELECT * FROM ADMIT ORDER BY ID, ADMIT;", "")
                If da.myError <> "" Then
                    Throw New Exception(da.myError)
                End If
            End Using

            '売上伝票の上書き
            saveSettings.UridenHakosu = RTrim(RecordValue(dt.Select("ID=11 AND ADMIT=123"), "TITLE"))
            saveSettings.UridenIrisuu = RTrim(RecordValue(dt.Select("ID=11 AND ADMIT=122"), "TITLE"))
            saveSettings.UridenSuryo = RTrim(RecordValue(dt.Select("ID=11 AND ADMIT=124"), "TITLE"))
            saveSettings.UridenSuuti1 = RTrim(RecordValue(dt.Select("ID=11 AND ADMIT=108"), "TITLE"))
            saveSettings.UridenSuuti2 = RTrim(RecordValue(dt.Select("ID=11 AND ADMIT=109"), "TITLE"))
            saveSettings.UridenSuuti3 = RTrim(RecordValue(dt.Select("ID=11 AND ADMIT=110"), "TITLE"))
            saveSettings.UridenSuuti4 = RTrim(RecordValue(dt.Select("ID=11 AND ADMIT=111"), "TITLE"))
            saveSettings.UridenSuuti5 = RTrim(RecordValue(dt.Select("ID=11 AND ADMIT=112"), "TITLE"))
            saveSettings.UridenSuuti6 = RTrim(RecordValue(dt.Select("ID=11 AND ADMIT=113"), "TITLE"))
            ' The titles are taken anew on every call (a start that changed the company data
            ' calls this on loaded settings).
            saveSettings.HbUridenCredit.Clear()
            ' Clearing all three dictionaries first is needed because Add throws on a key that is
            ' already present, which would happen on a second call.
            saveSettings.HbSyoLimitKomoku.Clear()
            saveSettings.HbTokuiLimitKomoku.Clear()
            ' The first entry has an empty title and stands for sending nothing, so a list built
            ' from this dictionary starts with that choice.
            saveSettings.HbUridenCredit.Add("送らない", "")
            saveSettings.HbUridenCredit.Add("摘要", RTrim(RecordValue(dt.Select("ID=11 AND ADMIT=27"), "TITLE")))
            saveSettings.HbUridenCredit.Add("予備摘要", RTrim(RecordValue(dt.Select("ID=11 AND ADMIT=30"), "TITLE")))

            '商品マスタ
            saveSettings.HbSyoLimitKomoku.Add("商品コード", RTrim(RecordValue(dt.Select("ID=3 AND ADMIT=1"), "TITLE")))
            saveSettings.HbSyoLimitKomoku.Add("商品名１", RTrim(RecordValue(dt.Select("ID=3 AND ADMIT=2"), "TITLE")))
            saveSettings.HbSyoLimitKomoku.Add("商品名２", RTrim(RecordValue(dt.Select("ID=3 AND ADMIT=3"), "TITLE")))
            saveSettings.HbSyoLimitKomoku.Add("商品名３", RTrim(RecordValue(dt.Select("ID=3 AND ADMIT=4"), "TITLE")))
            saveSettings.HbSyoLimitKomoku.Add("商品名４", RTrim(RecordValue(dt.Select("ID=3 AND ADMIT=5"), "TITLE")))
            saveSettings.HbSyoLimitKomoku.Add("商品名５", RTrim(RecordValue(dt.Select("ID=3 AND ADMIT=6"), "TITLE")))
            saveSettings.HbSyoLimitKomoku.Add("検索用コード", RTrim(RecordValue(dt.Select("ID=3 AND ADMIT=7"), "TITLE")))
            saveSettings.HbSyoLimitKomoku.Add("摘要", RTrim(RecordValue(dt.Select("ID=3 AND ADMIT=8"), "TITLE")))
            saveSettings.HbSyoLimitKomoku.Add("商品分類１コード", RTrim(RecordValue(dt.Select("ID=3 AND ADMIT=9"), "TITLE")))
            saveSettings.HbSyoLimitKomoku.Add("商品分類２コード", RTrim(RecordValue(dt.Select("ID=3 AND ADMIT=10"), "TITLE")))
            saveSettings.HbSyoLimitKomoku.Add("商品分類３コード", RTrim(RecordValue(dt.Select("ID=3 AND ADMIT=66"), "TITLE")))
            saveSettings.HbSyoLimitKomoku.Add("予備数値", RTrim(RecordValue(dt.Select("ID=3 AND ADMIT=13"), "TITLE")))
            saveSettings.HbSyoLimitKomoku.Add("予備摘要", RTrim(RecordValue(dt.Select("ID=3 AND ADMIT=8"), "TITLE")))
            saveSettings.HbSyoLimitKomoku.Add("標準単価", RTrim(RecordValue(dt.Select("ID=3 AND ADMIT=28"), "TITLE")))
            saveSettings.HbSyoLimitKomoku.Add("原価", RTrim(RecordValue(dt.Select("ID=3 AND ADMIT=29"), "TITLE")))
            saveSettings.HbSyoLimitKomoku.Add("売価１", RTrim(RecordValue(dt.Select("ID=3 AND ADMIT=30"), "TITLE")))
            saveSettings.HbSyoLimitKomoku.Add("売価２", RTrim(RecordValue(dt.Select("ID=3 AND ADMIT=31"), "TITLE")))
            saveSettings.HbSyoLimitKomoku.Add("売価３", RTrim(RecordValue(dt.Select("ID=3 AND ADMIT=32"), "TITLE")))
            saveSettings.HbSyoLimitKomoku.Add("売価４", RTrim(RecordValue(dt.Select("ID=3 AND ADMIT=33"), "TITLE")))
            saveSettings.HbSyoLimitKomoku.Add("売価５", RTrim(RecordValue(dt.Select("ID=3 AND ADMIT=34"), "TITLE")))
            saveSettings.HbSyoLimitKomoku.Add("在庫管理", RTrim(RecordValue(dt.Select("ID=3 AND ADMIT=42"), "TITLE")))


            '得意先マスタ
            saveSettings.HbTokuiLimitKomoku.Add("得意先コード", RTrim(RecordValue(dt.Select("ID=1 AND ADMIT=1"), "TITLE")))
            saveSettings.HbTokuiLimitKomoku.Add("得意先名１", RTrim(RecordValue(dt.Select("ID=1 AND ADMIT=2"), "TITLE")))
            saveSettings.HbTokuiLimitKomoku.Add("得意先名２", RTrim(RecordValue(dt.Select("ID=1 AND ADMIT=3"), "TITLE")))
            saveSettings.HbTokuiLimitKomoku.Add("検索用コード", RTrim(RecordValue(dt.Select("ID=1 AND ADMIT=4"), "TITLE")))
            saveSettings.HbTokuiLimitKomoku.Add("住所１", RTrim(RecordValue(dt.Select("ID=1 AND ADMIT=7"), "TITLE")))
            saveSettings.HbTokuiLimitKomoku.Add("住所２", RTrim(RecordValue(dt.Select("ID=1 AND ADMIT=8"), "TITLE")))
            saveSettings.HbTokuiLimitKomoku.Add("電話番号", RTrim(RecordValue(dt.Select("ID=1 AND ADMIT=9"), "TITLE")))
            saveSettings.HbTokuiLimitKomoku.Add("FAX番号", RTrim(RecordValue(dt.Select("ID=1 AND ADMIT=10"), "TITLE")))
            saveSettings.HbTokuiLimitKomoku.Add("得意先分類１", RTrim(RecordValue(dt.Select("ID=1 AND ADMIT=14"), "TITLE")))
            saveSettings.HbTokuiLimitKomoku.Add("得意先分類２", RTrim(RecordValue(dt.Select("ID=1 AND ADMIT=15"), "TITLE")))
            saveSettings.HbTokuiLimitKomoku.Add("得意先分類３", RTrim(RecordValue(dt.Select("ID=1 AND ADMIT=50"), "TITLE")))
            saveSettings.HbTokuiLimitKomoku.Add("予備数値", RTrim(RecordValue(dt.Select("ID=1 AND ADMIT=44"), "TITLE")))
            saveSettings.HbTokuiLimitKomoku.Add("予備摘要", RTrim(RecordValue(dt.Select("ID=1 AND ADMIT=45"), "TITLE")))

            ' This clears only the local reference. The values written above stay on the object
            ' that SettingsHb.Setting returned.
            saveSettings = Nothing
            Return True

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' 販売大臣マスタのタイトルを取得する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetTitle() As Dictionary(Of CommonValue.MasterType, String)

        ' Keys match GetDisplayMst, so callers can pair a label with its fetch flag. Fixed masters
        ' use literal labels, while class, department, staff, delivery and warehouse labels come
        ' from the titles GetHbSettings stored.
        Dim returnValue As New Dictionary(Of CommonValue.MasterType, String)
        Dim saveSettings As SettingsHb = SettingsHb.Setting
        returnValue.Add(CommonValue.MasterType.Syohin, "商品")
        returnValue.Add(CommonValue.MasterType.Tokui, "得意先")
        returnValue.Add(CommonValue.MasterType.Shiire, "仕入先")
        ' These labels are only as current as the last GetHbSettings run. Levels that an older
        ' version does not report keep whatever value the settings already held.
        returnValue.Add(CommonValue.MasterType.SyohinBun1, saveSettings.SyohinBun1Nm)
        returnValue.Add(CommonValue.MasterType.SyohinBun2, saveSettings.SyohinBun2Nm)
        returnValue.Add(CommonValue.MasterType.SyohinBun3, saveSettings.SyohinBun3Nm)
        returnValue.Add(CommonValue.MasterType.SyohinBun4, saveSettings.SyohinBun4Nm)
        returnValue.Add(CommonValue.MasterType.SyohinBun5, saveSettings.SyohinBun5Nm)
        returnValue.Add(CommonValue.MasterType.TokuiBun1, saveSettings.TokuiBun1Nm)
        returnValue.Add(CommonValue.MasterType.TokuiBun2, saveSettings.TokuiBun2Nm)
        returnValue.Add(CommonValue.MasterType.TokuiBun3, saveSettings.TokuiBun3Nm)
        returnValue.Add(CommonValue.MasterType.TokuiBun4, saveSettings.TokuiBun4Nm)
        returnValue.Add(CommonValue.MasterType.TokuiBun5, saveSettings.TokuiBun5Nm)
        returnValue.Add(CommonValue.MasterType.ShiireBun1, saveSettings.ShiireBun1Nm)
        returnValue.Add(CommonValue.MasterType.ShiireBun2, saveSettings.ShiireBun2Nm)
        returnValue.Add(CommonValue.MasterType.ShiireBun3, saveSettings.ShiireBun3Nm)
        returnValue.Add(CommonValue.MasterType.ShiireBun4, saveSettings.ShiireBun4Nm)
        returnValue.Add(CommonValue.MasterType.ShiireBun5, saveSettings.ShiireBun5Nm)
        returnValue.Add(CommonValue.MasterType.Bumon1, saveSettings.Bumon1Nm)
        returnValue.Add(CommonValue.MasterType.Bumon2, saveSettings.Bumon2Nm)
        returnValue.Add(CommonValue.MasterType.Bumon3, saveSettings.Bumon3Nm)
        returnValue.Add(CommonValue.MasterType.Bumon4, saveSettings.Bumon4Nm)
        returnValue.Add(CommonValue.MasterType.Bumon5, saveSettings.Bumon5Nm)
        returnValue.Add(CommonValue.MasterType.Tanto, saveSettings.TantoNm)
        returnValue.Add(CommonValue.MasterType.TantoBun1, saveSettings.TantoBun1Nm)
        returnValue.Add(CommonValue.MasterType.Nounyu, saveSettings.NounyuNm)
        returnValue.Add(CommonValue.MasterType.Souko, saveSettings.SoukoNm)
        returnValue.Add(CommonValue.MasterType.Zaiko, "現在庫")
        returnValue.Add(CommonValue.MasterType.TankRireki, "単価履歴")
        returnValue.Add(CommonValue.MasterType.TankHyo, "単価表")
        returnValue.Add(CommonValue.MasterType.TokShoYobi, "得意先別商品毎項目")
        ' TokShoYobi and TokShoCalc get the same label, so the two cannot be told apart by their
        ' text.
        returnValue.Add(CommonValue.MasterType.TokShoCalc, "得意先別商品毎項目")
        returnValue.Add(CommonValue.MasterType.Unit, "単位")
        saveSettings = Nothing
        Return returnValue
    End Function

#End Region

#Region "マスタの取得可否"
    ''' <summary>
    ''' マスターの取得可否を返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetDisplayMst() As Dictionary(Of CommonValue.MasterType, Boolean)
        ' The set of keys is the same as in GetTitle, with each flag read from SettingsMain. A new
        ' master type has to be added to both methods.
        Dim returnValue As New Dictionary(Of CommonValue.MasterType, Boolean)
        Dim saveSettings As SettingsMain = SettingsMain.Setting
        returnValue.Add(CommonValue.MasterType.Syohin, saveSettings.CanGetSyoMst)
        returnValue.Add(CommonValue.MasterType.Tokui, saveSettings.CanGetTokuiMst)
        returnValue.Add(CommonValue.MasterType.Shiire, saveSettings.CanGetShiireMst)
        returnValue.Add(CommonValue.MasterType.SyohinBun1, saveSettings.CanGetSyoBun1Mst)
        returnValue.Add(CommonValue.MasterType.SyohinBun2, saveSettings.CanGetSyoBun2Mst)
        returnValue.Add(CommonValue.MasterType.SyohinBun3, saveSettings.CanGetSyoBun3Mst)
        returnValue.Add(CommonValue.MasterType.SyohinBun4, saveSettings.CanGetSyoBun4Mst)
        returnValue.Add(CommonValue.MasterType.SyohinBun5, saveSettings.CanGetSyoBun5Mst)
        returnValue.Add(CommonValue.MasterType.TokuiBun1, saveSettings.CanGetTokuiBun1Mst)
        returnValue.Add(CommonValue.MasterType.TokuiBun2, saveSettings.CanGetTokuiBun2Mst)
        returnValue.Add(CommonValue.MasterType.TokuiBun3, saveSettings.CanGetTokuiBun3Mst)
        returnValue.Add(CommonValue.MasterType.TokuiBun4, saveSettings.CanGetTokuiBun4Mst)
        returnValue.Add(CommonValue.MasterType.TokuiBun5, saveSettings.CanGetTokuiBun5Mst)
        returnValue.Add(CommonValue.MasterType.ShiireBun1, saveSettings.CanGetShiireBun1Mst)
        returnValue.Add(CommonValue.MasterType.ShiireBun2, saveSettings.CanGetShiireBun2Mst)
        returnValue.Add(CommonValue.MasterType.ShiireBun3, saveSettings.CanGetShiireBun3Mst)
        returnValue.Add(CommonValue.MasterType.ShiireBun4, saveSettings.CanGetShiireBun4Mst)
        returnValue.Add(CommonValue.MasterType.ShiireBun5, saveSettings.CanGetShiireBun5Mst)
        returnValue.Add(CommonValue.MasterType.Bumon1, saveSettings.CanGetBumon1Mst)
        returnValue.Add(CommonValue.MasterType.Bumon2, saveSettings.CanGetBumon2Mst)
        returnValue.Add(CommonValue.MasterType.Bumon3, saveSettings.CanGetBumon3Mst)
        returnValue.Add(CommonValue.MasterType.Bumon4, saveSettings.CanGetBumon4Mst)
        returnValue.Add(CommonValue.MasterType.Bumon5, saveSettings.CanGetBumon5Mst)
        returnValue.Add(CommonValue.MasterType.Tanto, saveSettings.CanGetTantoMst)
        returnValue.Add(CommonValue.MasterType.TantoBun1, saveSettings.CanGetTantoBun1Mst)
        returnValue.Add(CommonValue.MasterType.Nounyu, saveSettings.CanGetNounyusakiMst)
        returnValue.Add(CommonValue.MasterType.Souko, saveSettings.CanGetSoukoMst)
        returnValue.Add(CommonValue.MasterType.Zaiko, saveSettings.CanGetZaikoMst)
        returnValue.Add(CommonValue.MasterType.TankRireki, saveSettings.CanGetTankaRirekiMst)
        returnValue.Add(CommonValue.MasterType.TankHyo, saveSettings.CanGetTankaHyo)
        returnValue.Add(CommonValue.MasterType.TokShoYobi, saveSettings.CanGetTokSyo)
        ' Both per-customer product item types share the single CanGetTokSyo flag, so they are
        ' always enabled or disabled together.
        returnValue.Add(CommonValue.MasterType.TokShoCalc, saveSettings.CanGetTokSyo)
        returnValue.Add(CommonValue.MasterType.Unit, saveSettings.CanGetUnit)

        saveSettings = Nothing
        Return returnValue

    End Function

#End Region

#End Region

#Region "IDisposable Support"
    ''' <summary>
    ''' Starts False and is the flag the dispose logic checks to see whether disposal has already
    ''' happened.
    ''' </summary>
    Private disposedValue As Boolean = False        ' 重複する呼び出しを検出するには

#End Region

End Class
