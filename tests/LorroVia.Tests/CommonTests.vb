Imports Common

''' <summary>
''' Common's settings and the rules that need no database.
''' </summary>
Public Class CommonTests

    <Fact>
    Public Sub SettingsAreSavedAndLoadedAgain()
        ' A Guid-named folder under the temp path keeps each run's SettingsMain.xml apart from
        ' other runs.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "LorroViaTests", Guid.NewGuid().ToString())
        Directory.CreateDirectory(folder)
        SettingsMain.Setting().SettingsFolder = folder
        SettingsMain.Setting().AppName = "テスト商店"
        SettingsMain.Save()
        ' Clearing AppName before Load means the check below passes only if the name is read back
        ' from the saved file.
        SettingsMain.Setting().AppName = ""

        SettingsMain.Load()

        Assert.Equal("テスト商店", SettingsMain.Setting().AppName)
        ' Save writes SettingsMain.xml into whatever SettingsFolder holds at that moment.
        Assert.True(File.Exists(Path.Combine(folder, "SettingsMain.xml")))
    End Sub

    <Fact>
    Public Sub MissingSettingsFileGivesDefaults()
        ' SettingsHbUser takes its folder from SettingsMain's SettingsFolder, so a new empty
        ' folder means no file is found and Load must fall back to defaults.
        SettingsMain.Setting().SettingsFolder = Path.Combine(Path.GetTempPath(), "LorroViaTests", Guid.NewGuid().ToString())
        Directory.CreateDirectory(SettingsMain.Setting().SettingsFolder)
        SettingsHbUser.Load()
        Assert.Equal("", SettingsHbUser.Setting().HbLoginUser)
    End Sub

    <Fact>
    Public Sub AmountsAreRoundedByTheirRule()
        ' Rule 1 drops the fraction toward zero, so 12.7 becomes 12 and -12.7 becomes -12.
        Assert.Equal(12D, CommonUtil.CalcKingaku(12.7D, 1))
        Assert.Equal(-12D, CommonUtil.CalcKingaku(-12.7D, 1))
        Assert.Equal(13D, CommonUtil.CalcKingaku(12.3D, 2))
        Assert.Equal(12D, CommonUtil.CalcKingaku(12.05D, 2))
        ' Rule 0 rounds halves upward: 12.5 becomes 13, while -12.5 becomes -12 rather than -13.
        Assert.Equal(13D, CommonUtil.CalcKingaku(12.5D, 0))
        Assert.Equal(-12D, CommonUtil.CalcKingaku(-12.5D, 0))
    End Sub

    <Fact>
    Public Sub TextIsCutByShiftJisBytes()
        ' Shift_JIS counts a kana as 2 bytes and an ASCII letter as 1, so 5 bytes hold only two
        ' kana and no character is split.
        Assert.Equal("あい", CommonUtil.ByteCutString("あいう", 5))
        Assert.Equal("aあ", CommonUtil.ByteCutString("aあい", 3))
        Assert.Equal("", CommonUtil.ByteCutString("あ", 0))
        Assert.Equal(6, CommonUtil.StringByteCount("あいう"))
    End Sub

    <Fact>
    Public Sub DatesAreReadInTheirShortForms()
        Dim dt As DateTime
        Dim errMsg As String = "日付エラー"
        Using box As New TextBox, provider As New ErrorProvider
            Assert.True(CommonUtil.CheckDate("20261214", dt, box, errMsg, provider))
            Assert.Equal(New DateTime(2026, 12, 14), dt)
            ' Month 13 is refused, and errMsg is put on the box through the provider.
            Assert.False(CommonUtil.CheckDate("20261341", dt, box, errMsg, provider))
            Assert.Equal("日付エラー", provider.GetError(box))
            ' Empty input is refused when the optional flag is False and accepted under its
            ' default.
            Assert.False(CommonUtil.CheckDate("", dt, box, errMsg, provider, False))
            Assert.True(CommonUtil.CheckDate("", dt, box, errMsg, provider))
        End Using
    End Sub

    <Fact>
    Public Sub NzMapsEmptyValuesToTheDefault()
        Assert.Equal(0, CommonUtil.Nz(DBNull.Value))
        Assert.Equal("x", CommonUtil.Nz(CObj(Nothing), "x"))
        Assert.Equal("abc", CommonUtil.Nz(CObj("abc"), "x"))
    End Sub

    <Fact>
    Public Sub PasswordsComeBackFromTheirEncryptedForm()
        Dim secret As String = CommonUtil.EncryptString("pass123", "key")
        Assert.NotEqual("pass123", secret)
        Assert.Equal("pass123", CommonUtil.DecryptString(secret, "key"))
    End Sub

End Class
