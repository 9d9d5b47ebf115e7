' Stand-in for HBODDSLib, the host package's COM automation entry point (Application /
' ApplicationClass): login, company data selection, the company record and the objects of the other
' HB*Lib libraries, all working on the company database (HbHost.CompanyDb). Only the members that
' LorroVia calls.
Imports System.IO
Imports System.Windows.Forms
Imports HbHost

Namespace HBODDSLib

    Public Class Application
        Private _db As CompanyDb
        Private _dataPath As String = ""
        Private ReadOnly _objects As New Dictionary(Of String, Object)

        ' The company record (SYSKAN), read when the company data is opened.
        Public strSysSmc As String = ""
        Public strSysSad1 As String = ""
        Public strSysSad2 As String = ""
        Public strSysStel As String = ""
        Public strSysSfax As String = ""
        Public dateSysKhd As Date
        Public dateSysInks As Date
        Public dateSysInke As Date
        Public lSysScd As Integer
        Public lSysTcd As Integer
        Public lSysSicd As Integer
        Public lSysScdk As Integer
        Public lSysTcdk As Integer

        ''' <summary>
        ''' 1 when the user logs in with the current OS account.
        ''' </summary>
        Public lUseCurrentUserLogin As Integer
        Public strUserName As String = ""

        ''' <summary>
        ''' 1: a login is asked for (set by the setup).
        ''' </summary>
        Public ReadOnly Property lAuthenticationMode As Integer
            Get
                Return Convert.ToInt32(HostSetup.Setting("AuthenticationMode", 1))
            End Get
        End Property

        ''' <summary>
        ''' 1 is the cloud edition, whose catalog names carry the drive; this stand-in is not.
        ''' </summary>
        Public ReadOnly Property lDaijinMode As Integer
            Get
                Return 0
            End Get
        End Property

        ''' <summary>
        ''' The database server: for the stand-in, the folder that holds the company databases.
        ''' </summary>
        Public ReadOnly Property strServerName As String
            Get
                Return If(_dataPath = "", "", Path.GetDirectoryName(_dataPath))
            End Get
        End Property

        ''' <summary>
        ''' Fails with E_FAIL unless the user and password are the ones the setup registered.
        ''' </summary>
        Public Sub SetLoginInfo(ByVal userName As String, ByVal password As String)
            If userName <> CStr(HostSetup.Setting("LoginUser", "")) OrElse password <> CStr(HostSetup.Setting("LoginPassword", "")) Then
                Throw CompanyDb.Fail("ユーザー名またはパスワードが正しくありません。")
            End If
            strUserName = userName
        End Sub

        ''' <summary>
        ''' Lets the user pick a company data file; 0 when cancelled.
        ''' </summary>
        Public Function SelectData(ByRef dataPath As String) As Integer
            Using dialog As New OpenFileDialog
                dialog.Title = "会社データの選択"
                dialog.InitialDirectory = CStr(HostSetup.Setting("DataFolder", ""))
                If dialog.ShowDialog() <> DialogResult.OK Then Return 0
                dataPath = dialog.FileName
            End Using
            Return 1
        End Function

        ''' <summary>
        ''' Opens the company data file and reads its company record.
        ''' </summary>
        Public Sub SetCurrentData(ByVal dataPath As String)
            _db = New CompanyDb(dataPath)
            _dataPath = dataPath
            _objects.Clear()
            If lUseCurrentUserLogin = 1 Then strUserName = Environment.UserName
            Dim table As DataTable = _db.Table("SELECT SMC AS strSysSmc, SAD1 AS strSysSad1, SAD2 AS strSysSad2, STEL AS strSysStel, " &
                                               "SFAX AS strSysSfax, KHD AS dateSysKhd, INKS AS dateSysInks, INKE AS dateSysInke, SCD AS lSysScd, " &
                                               "TCD AS lSysTcd, SICD AS lSysSicd, SCDK AS lSysScdk, TCDK AS lSysTcdk FROM SYSKAN")
            If table.Rows.Count = 0 Then Throw CompanyDb.Fail("会社情報がありません。")
            CompanyDb.Fill(Me, table.Rows(0))
        End Sub

        Private Function Db() As CompanyDb
            If _db Is Nothing Then Throw CompanyDb.Fail("会社データが選択されていません。")
            Return _db
        End Function

        ''' <summary>
        ''' Each object is made once per company and handed out again on every call.
        ''' </summary>
        Private Function Item(ByVal name As String, ByVal create As Func(Of CompanyDb, Object)) As Object
            If Not _objects.ContainsKey(name) Then _objects(name) = create(Db())
            Return _objects(name)
        End Function

        Public Sub BeginTransaction()
            Db().Exec("BEGIN")
        End Sub

        Public Sub CommitTransaction()
            Db().Exec("COMMIT")
        End Sub

        Public Sub RollbackTransaction()
            Db().Exec("ROLLBACK")
        End Sub

        ''' <summary>Sales slips.</summary>
        Public ReadOnly Property Uriden As HBDENLib.Denpyo
            Get
                Return Item("Uriden", Function(d) New HBDENLib.Denpyo(d, "U"))
            End Get
        End Property

        ''' <summary>Order slips.</summary>
        Public ReadOnly Property Jyuden As HBDENLib.Denpyo
            Get
                Return Item("Jyuden", Function(d) New HBDENLib.Denpyo(d, "J"))
            End Get
        End Property

        ''' <summary>Purchase-order slips.</summary>
        Public ReadOnly Property Hatden As HBDENLib.Denpyo
            Get
                Return Item("Hatden", Function(d) New HBDENLib.Denpyo(d, "H"))
            End Get
        End Property

        ''' <summary>Purchase slips.</summary>
        Public ReadOnly Property Shiden As HBDENLib.Denpyo
            Get
                Return Item("Shiden", Function(d) New HBDENLib.Denpyo(d, "S"))
            End Get
        End Property

        ''' <summary>Warehouse-transfer slips.</summary>
        Public ReadOnly Property Souden As HBDENLib.Denpyo
            Get
                Return Item("Souden", Function(d) New HBDENLib.Denpyo(d, "W"))
            End Get
        End Property

        ''' <summary>Payment slips.</summary>
        Public ReadOnly Property Nyuden As HBNHDENLib.Nhden
            Get
                Return Item("Nyuden", Function(d) New HBNHDENLib.Nhden(d))
            End Get
        End Property

        Public ReadOnly Property Seikyu As HBSEIKYULib.Seikyu
            Get
                Return Item("Seikyu", Function(d) New HBSEIKYULib.Seikyu(d))
            End Get
        End Property

        Public ReadOnly Property Shihar As HBSHIHARLib.Shihar
            Get
                Return Item("Shihar", Function(d) New HBSHIHARLib.Shihar(d))
            End Get
        End Property

        Public ReadOnly Property Sho As HBSHOLib.Shohin
            Get
                Return Item("Sho", Function(d) New HBSHOLib.Shohin(d))
            End Get
        End Property

        Public ReadOnly Property Nou As HBNOULib.Nounyu
            Get
                Return Item("Nou", Function(d) New HBNOULib.Nounyu(d))
            End Get
        End Property

        Public ReadOnly Property Zichi As Object
            Get
                Return Item("Zichi", Function(d) New HBZICHILib.Zichi(d))
            End Get
        End Property

        ''' <summary>Stock (late bound by its callers).</summary>
        Public ReadOnly Property Zai As Object
            Get
                Return Item("Zai", Function(d) New HBZAILib.Zaiko(d))
            End Get
        End Property

        ''' <summary>Customer-product items (late bound by its callers).</summary>
        Public ReadOnly Property Tokshokou As Object
            Get
                Return Item("Tokshokou", Function(d) New HBTSKOULib.Tokshokou(d))
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The creatable class of Application.
    ''' </summary>
    Public Class ApplicationClass
        Inherits Application
    End Class

End Namespace
