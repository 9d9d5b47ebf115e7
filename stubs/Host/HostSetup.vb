' Setup of the host package stand-in (Host.exe): installs the host on this machine as LorroVia finds
' it. It writes the registry entries that CommonUtil.GetHbVersionList and HbOdds.GetBasePath read
' (HKCU\Software\TALREZA\<version>, HKCU\Software\OHKEN\<version>\ServerLongPath; under Mono they
' live in ~/.mono/registry), puts the program file whose version HbOdds.GetHbExeInfo reads at
' <folder>\BIN\HSERP.EXE (a copy of this assembly), makes an empty company database in
' <folder>/DATA and registers the login user and password.
'   mono Host.exe [folder [user password]]
Imports System.IO
Imports Microsoft.Win32

Namespace HbHost

    Public Module HostSetup
        ''' <summary>
        ''' The version entry; GetHbVersionList lists the subkeys that begin with 販売.
        ''' </summary>
        Public Const VersionKey As String = "販売ホスト"
        Public Const CompanyFile As String = "0001.001"

        Public Function Main(ByVal args() As String) As Integer
            Dim folder As String = If(args.Length > 0, args(0), Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "HostStandIn"))
            Dim user As String = If(args.Length > 2, args(1), "admin")
            Dim password As String = If(args.Length > 2, args(2), "admin")
            Dim dataPath As String = Install(folder, user, password)
            Console.WriteLine("Installed the host stand-in in " & folder)
            Console.WriteLine("Company data: " & dataPath & "  Login: " & user)
            Return 0
        End Function

        ''' <summary>
        ''' Installs into folder and returns the company data path. A company database that is
        ''' already there is kept.
        ''' </summary>
        Public Function Install(ByVal folder As String, ByVal user As String, ByVal password As String) As String
            folder = Path.GetFullPath(folder)
            Dim dataFolder As String = Path.Combine(folder, "DATA")
            Directory.CreateDirectory(Path.Combine(folder, "BIN"))
            Directory.CreateDirectory(dataFolder)
            File.Copy(GetType(CompanyDb).Assembly.Location, Path.Combine(folder, "BIN", "HSERP.EXE"), True)

            Dim dataPath As String = Path.Combine(dataFolder, CompanyFile)
            If Not File.Exists(dataPath) Then
                CompanyDb.Create(dataPath)
                Dim db As New CompanyDb(dataPath)
                Dim opening As New Date(Today.Year, 1, 1)
                db.Exec("UPDATE SYSKAN SET SMC = @p0, KHD = @p1, INKS = @p1, INKE = @p2", Path.GetFileNameWithoutExtension(CompanyFile), opening, opening.AddYears(2).AddDays(-1))
            End If

            Using key As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\TALREZA")
                key.SetValue("string", folder)
            End Using
            Using key As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\TALREZA\" & VersionKey)
                key.SetValue("DataFolder", dataFolder)
                key.SetValue("LoginUser", user)
                key.SetValue("LoginPassword", password)
                key.SetValue("AuthenticationMode", 1)
            End Using
            Using key As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\OHKEN\" & VersionKey)
                key.SetValue("ServerLongPath", folder)
            End Using
            Return dataPath
        End Function

        ''' <summary>
        ''' A value the setup registered, or defaultValue.
        ''' </summary>
        Friend Function Setting(ByVal name As String, ByVal defaultValue As Object) As Object
            Using key As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\TALREZA\" & VersionKey, False)
                If key Is Nothing Then Return defaultValue
                Return key.GetValue(name, defaultValue)
            End Using
        End Function
    End Module

End Namespace
