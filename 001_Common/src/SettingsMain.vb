Option Explicit On
Option Strict On

''' <summary>
''' Application settings held in one shared object: the constructor supplies defaults and
''' SettingsBase handles loading and saving.
''' </summary>
<Serializable()> Public Class SettingsMain : Inherits SettingsBase(Of SettingsMain)

#Region "ClassInstance"

    ''' <summary>
    ''' Shared, so the object lives per process and is never part of a saved settings object; Load
    ''' and Save exchange it with the base class.
    ''' </summary>
    <NonSerialized()> Private Shared instance As SettingsMain = Nothing

    ''' <summary>
    ''' Before Load has run, this creates and keeps an object holding only the constructor defaults.
    ''' </summary>
    Public Shared Function Setting() As SettingsMain
        If instance Is Nothing Then instance = New SettingsMain
        Return instance
    End Function

    ''' <summary>
    ''' Replaces the shared object outright, so references taken from Setting() before this call
    ''' still point at the old object and miss the loaded values.
    ''' </summary>
    Public Shared Sub Load()
        instance = LoadSettings()
    End Sub

    ''' <summary>
    ''' Writes whatever object is currently in instance. Nothing here creates one, so Setting or
    ''' Load must have run first.
    ''' </summary>
    Public Shared Sub Save()
        SaveSettings(instance)
    End Sub

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Sets the defaults used when no saved settings exist. Field initializers, including every
    ''' folder path, run before this body.
    ''' </summary>
    Public Sub New()
        HTSyoIdxFile = "syohin.idx"
        HTShiIdxFile = "shiire.idx"
        HTTokIdxFile = "tokui.idx"
        HTSouIdxFile = "souko.idx"
        HTTanIdxFile = "tanto.idx"

        AppName = "通信事務次官**販売大臣対応**"
        InputManagerCode = 0
        ' With SendToRecycleBin, files removed through Microsoft.VisualBasic.FileIO go to the
        ' recycle bin; DeletePermanently skips it.
        SendToRecycle = Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin
        DataDelDate = 5
        IsStartUpSelectHbData = 0

        '価格設定
        AppType = ApplicationType.DefalutType
        RegiSysDate = 0                         'レジ用システム日時取得選択
        RegiActualDate = 0
        RegiKana = 0                            'レジ用カナ画面選択
        UseTanka = 0                            '単価を使用するか
        ZeroTanka = 0                           '単価がゼロの時に警告
        ReplaceSyoCode = 0                      'レジに送る商品コード選択
        ReplaceTokuiCode = 0
        ReplaceShiireCode = 0
        SoukoDataAdd = 0
        ZaikoSouko = 0

        'レジ送信用
        SendSuryo = 0                       '送信数量選択
        SendRegiTokui = ""
        BumonDataAdd = 0
        SendRegiBumon = ""
        SuryoMultiply = 0

        'レジ取込選択用
        UriageGet = DataType.Database                  '変換台帳選択(0:DB 1:Text)
        MasterGet = DataType.Database

        RegiReceiptNo = 0                       'レシート用処理区分取得選択
        CreateNyukinData = 0                    'レジ用入金データ作成選択
        SendRegiNo = 0                          'レジ登録用連番
        UnRegistItemTankDecimalDigit = 0

        DuplicateCodeCheck = True               '商品コードの重複禁止[True:禁止、False:許可]
        BarcodeType = Barcode.Code39            'バーコードの種類
        LabelAutoSizing = 0                     'ラベルの自動サイズ調整(ON/OFF)
        SendChangeDelete = False
        SendCredit = 0
        CreditNm = "クレジット"
        SyohinKenNm = "商品券"
        CouponNm = "クーポン券"
        EMoneyNm = "電子マネー"

        'HB全般
        HbLogin = LoginProcess.LastSelectUser   'ログインプロセス設定
        UseHbTransaction = 0                    'トランザクション使用フラグ

        '取得条件設定
        GetDenRirekiGetCnt = 30                 '伝票履歴最大取得数

        '【マスタ取得設定】
        CanGetSyoMst = True
        CanGetSyoBun1Mst = True
        CanGetSyoBun2Mst = False
        CanGetSyoBun3Mst = False
        CanGetSyoBun4Mst = False
        CanGetSyoBun5Mst = False
        CanGetTokuiMst = True
        CanGetTokuiBun1Mst = True
        CanGetTokuiBun2Mst = False
        CanGetTokuiBun3Mst = False
        CanGetTokuiBun4Mst = False
        CanGetTokuiBun5Mst = False
        CanGetShiireMst = True
        CanGetShiireBun1Mst = False
        CanGetShiireBun2Mst = False
        CanGetShiireBun3Mst = False
        CanGetShiireBun4Mst = False
        CanGetShiireBun5Mst = False
        CanGetBumon1Mst = False
        CanGetBumon2Mst = False
        CanGetBumon3Mst = False
        CanGetBumon4Mst = False
        CanGetBumon5Mst = False
        CanGetSoukoMst = True
        CanGetTantoMst = True
        CanGetTantoBun1Mst = False
        CanGetTankaRirekiMst = False
        CanGetZaikoMst = False
        CanGetNounyusakiMst = False
        CanGetTankaHyo = False
        CanGetTokSyo = False
        CanGetUnit = True

        CodeGetNumeric = False

        '検索画面
        ShowMstSyoUseCode = True
        ShowMstSyoCode = True
        ShowMstSyoKensakuCode = True
        ShowMstSyoBun1 = True
        ShowMstSyoBun2 = False
        ShowMstSyoName1 = True
        ShowMstSyoName2 = True
        ShowMstSyoName3 = False
        ShowMstSyoName4 = False
        ShowMstSyoName5 = False
        ShowMstSyoUseTanka = True
        ShowMstSyoTanka = True
        ShowMstSyoBaika1 = False
        ShowMstSyoBaika2 = False
        ShowMstSyoBaika3 = False
        ShowMstSyoBaika4 = False
        ShowMstSyoBaika5 = False
        ShowMstSyoGenka = False
        ShowMstSyoJisseki = False
        ShowMstSyoZei = False
        ShowMstSyoTani = False
        ShowMstSyoIrisu = False
        ShowMstSyoHasu = False
        ShowMstSyoEditDate = True
        ShowMstSyoTankaDigit = False
        ShowMstSyoQuantityDigit = False

        'どれか1台でもプリンターの名前が一致しなかったらダイアログを表示するフラグ
        EmptyLabelPrinterName = False
        EmptyReportPrinterName = False

        PrtDialog = True
        LabelPrinterName = ""
        ReportPrinterName = ""

        '委託納品書
        ItakuNouhinSyoTitle = "委託納品書"
        ItakuHeaderMemo1 = ""
        ItakuHeaderMemo2 = ""
        ItakuFooterMemo1 = ""

        'タイトル設定
        SearchTitle = 0

        'リスト画面
        ShowListSyoUseCode = True
        ShowListSyoCode = False
        ShowListSyoKensaku = True
        ShowListSyoName1 = True
        ShowListSyoName2 = True
        ShowListSyoName3 = False
        ShowListSyoName4 = False
        ShowListSyoName5 = False
        ShowListSyoShiire = False
        ShowListSyoUseTanka = False
        ShowListSyoEditDate = False

        'ハンディ端末
        HtPortNo = 3                            'ハンディ端末　ポート選択
        HandyBackUpDate = 10                    'ハンディデータバックアップ作成日数

        HtUriDenSyu = 51                        'HTで置き換える売上伝票種コード
        HtShiDenSyu = 11                        'HTで置き換える仕入伝票種コード

        '伝票マスタ取得桁数設定
        Digit = New MasterDigit With {
            .Syohin = 13,
            .Tokui = 0,
            .Shiire = 0,
            .Tanto = 0,
            .Souko = 0}
        DigitMethod = New MasterDigitMethod With {
            .Syohin = 0,
            .Tokui = -1,
            .Shiire = -1,
            .Tanto = -1,
            .Souko = -1}

        'レジ送信用マスタファイル名
        SendRegiMaster = New SendRegiMst With {
            .Syohin = "SyohinMst.csv",
            .Bunrui = "BumonMst.csv",
            .Tokui = "TokuiMst.csv",
            .TokuiBunrui = "TokuiBunMst.csv",
            .Shiire = "ShiireMst.csv",
            .Tanto = "TantoMst.csv",
            .TokuiTank = "TokuiTankMst.csv",
            .GenZaiko = "GenZaikoMst.csv",
            .Nounyu = "NounyuMst.csv",
            .Bumon1 = "Bumon1Mst.csv",
            .Bumon2 = "Bumon2Mst.csv",
            .Bumon3 = "Bumon3Mst.csv",
            .Bumon4 = "Bumon4Mst.csv",
            .Bumon5 = "Bumon5Mst.csv",
            .TankaHyo = "TankaHyoMst.csv",
            .ChangeDelete = "ChangeDelete.csv"}

        'HTへの送信マスタ選択
        HtSendMaster = New HtMaster With {
            .Syohin = True,
            .Shiire = True,
            .Tokui = True,
            .Souko = True,
            .Tanto = True,
            .SyohinNm = "syohin.txt",
            .ShiireNm = "shiire.txt",
            .TokuiNm = "tokui.txt",
            .SoukoNm = "souko.txt",
            .TantoNm = "tanto.txt"}
        ' These five names are what HtRecv.Contains and List compare against and return.
        HtRecvFiles = New HtRecv With {
            .Uri = "uriagelog.txt",
            .Shi = "shiirelog.txt",
            .Furi = "furikaelog.txt",
            .Tana = "tanalog.txt",
            .Itaku = "itakulog.txt"}

    End Sub

#End Region

    Public HTSyoIdxFile As String
    Public HTShiIdxFile As String
    Public HTTokIdxFile As String
    Public HTSouIdxFile As String
    Public HTTanIdxFile As String

    '環境設定－一般－全般－アプリ名の変更
    Public AppName As String                    'アプリケーション名
    Public InputManagerCode As Integer          '入力マネージャーコード
    Public SendToRecycle As Microsoft.VisualBasic.FileIO.RecycleOption
    Public DataDelDate As Integer               '過去データ削除日数
    Public IsStartUpSelectHbData As Integer
    ''' <summary>
    ''' Members are numbered from 0 in declaration order, so inserting or reordering changes the
    ''' number behind each existing member.
    ''' </summary>
    Public Enum ApplicationType
        DefalutType
        Ixnefen
        Midetor
        Alretia
        Obterex
        Evlevex
    End Enum
    Public AppType As ApplicationType
    Public RegiSysDate As Integer
    Public RegiActualDate As Integer
    Public RegiKana As Integer
    Public UseTanka As Integer
    Public ZeroTanka As Integer
    Public ReplaceSyoCode As Integer            'レジに持ってくときの商品コード変換選択
    Public ReplaceTokuiCode As Integer            'レジに持ってくときの得意先コード変換選択
    Public ReplaceShiireCode As Integer            'レジに持ってくときの仕入先コード変換選択
    Public SoukoDataAdd As Integer
    Public ZaikoSouko As Integer
    Public SendSuryo As Integer
    Public SendRegiTokui As String
    Public BumonDataAdd As Integer              'レジ連番取得 初期値追加選択
    Public SendRegiBumon As String
    Public SuryoMultiply As Integer
    ''' <summary>
    ''' Members take 0 and 1 in declaration order, which the 0:DB 1:Text comments on UriageGet and
    ''' MasterGet rely on. Reordering them swaps the meaning.
    ''' </summary>
    Public Enum DataType
        Database
        Text
    End Enum
    Public UriageGet As DataType                  '変換台帳選択(0:DB 1:Text)
    Public MasterGet As DataType                  'マスタ取込選択(0:DB 1:Text)
    Public RegiReceiptNo As Integer             'レジ用処理区分取得選択
    Public CreateNyukinData As Integer          'レジ用入金データ作成選択
    Public SendRegiNo As Integer                'レジ用連番
    Public UnRegistItemTankDecimalDigit As Integer
    Public DuplicateCodeCheck As Boolean                   '商品コードの重複禁止[True:禁止、False:許可]
    Public Enum Barcode
        Code39
        Code128
        NW7
        JAN
        GS1_128
        QRCode
        CODE39Mod43
        UPC_A
        CODE39_NC
        ITF
    End Enum
    Public BarcodeType As Barcode          'バーコードの種類
    Public LabelAutoSizing As Integer           'ラベルの自動サイズ調整(ON/OFF)
    Public SendChangeDelete As Boolean
    Public SendCredit As Integer
    Public CreditNm As String
    Public SyohinKenNm As String
    Public CouponNm As String
    Public EMoneyNm As String

    ''' <summary>
    ''' A value type like the other nested structures: edits must go through SendRegiMaster, not a
    ''' local copy.
    ''' </summary>
    Public Structure SendRegiMst
        Dim Syohin As String
        Dim Bunrui As String
        Dim Tokui As String
        Dim TokuiBunrui As String
        Dim Shiire As String
        Dim Tanto As String
        Dim TokuiTank As String
        Dim GenZaiko As String
        Dim Nounyu As String
        Dim Bumon1 As String
        Dim Bumon2 As String
        Dim Bumon3 As String
        Dim Bumon4 As String
        Dim Bumon5 As String
        Dim TankaHyo As String
        Dim ChangeDelete As String
    End Structure
    Public SendRegiMaster As SendRegiMst

    '環境設定－一般－HB全般－HB接続オプション
    Public Enum LoginProcess
        LastSelectUser = 0                      '前回使用したユーザーのパスワードを使ってアプリ起動
        InputUser = 1                           'アプリ起動後に認証画面を表示する
        SpecifyUser = 2                         '固定ユーザーを登録してアプリを起動する
    End Enum
    Public HbLogin As LoginProcess
    Public UseHbTransaction As Integer      'トランザクションを使用するかどうか選択(0:する 1:しない)
    Public GetDenRirekiGetCnt As Integer    '伝票履歴データの最大取得数

    '環境設定－一般－HB全般－伝票マスタ取得オプション
    Public GetSyoMstCheck As Boolean
    Public GetSyoLimitType1 As Integer
    Public GetSyoLimitType2 As Integer
    Public GetSyoLimitType3 As Integer
    Public GetSyoRegexLimitType1 As Integer
    Public GetSyoLimitIndex As Integer
    Public GetSyoRegexLimitIndex As Integer
    Public GetSyoLimitValue As String
    Public GetSyoCodeValue As String
    Public GetSyoRegexLimitValue As String
    Public GetTokuiMstCheck As Boolean
    Public GetTokuiLimitType1 As Integer
    Public GetTokuiLimitType2 As Integer
    Public GetTokuiLimitType3 As Integer
    Public GetTokuiRegexLimitType1 As Integer
    Public GetTokuiLimitIndex As Integer
    Public GetTokuiRegexLimitIndex As Integer
    Public GetTokuiLimitValue As String
    Public GetTokuiCodeValue As String
    Public GetTokuiRegexLimitValue As String

    '伝票マスタ取得桁数設定
    Public Structure MasterDigit

        Dim Syohin As Integer
        Dim Tokui As Integer
        Dim Shiire As Integer
        Dim Souko As Integer
        Dim Tanto As Integer

    End Structure
    Public Structure MasterDigitMethod

        Dim Syohin As Integer
        Dim Tokui As Integer
        Dim Shiire As Integer
        Dim Souko As Integer
        Dim Tanto As Integer

    End Structure
    Public Digit As MasterDigit
    Public DigitMethod As MasterDigitMethod

    '取得対象マスター
    Public CanGetSyoMst As Boolean
    Public CanGetSyoBun1Mst As Boolean
    Public CanGetSyoBun2Mst As Boolean
    Public CanGetSyoBun3Mst As Boolean
    Public CanGetSyoBun4Mst As Boolean
    Public CanGetSyoBun5Mst As Boolean
    Public CanGetTokuiMst As Boolean
    Public CanGetTokuiBun1Mst As Boolean
    Public CanGetTokuiBun2Mst As Boolean
    Public CanGetTokuiBun3Mst As Boolean
    Public CanGetTokuiBun4Mst As Boolean
    Public CanGetTokuiBun5Mst As Boolean
    Public CanGetShiireMst As Boolean
    Public CanGetShiireBun1Mst As Boolean
    Public CanGetShiireBun2Mst As Boolean
    Public CanGetShiireBun3Mst As Boolean
    Public CanGetShiireBun4Mst As Boolean
    Public CanGetShiireBun5Mst As Boolean
    Public CanGetBumon1Mst As Boolean
    Public CanGetBumon2Mst As Boolean
    Public CanGetBumon3Mst As Boolean
    Public CanGetBumon4Mst As Boolean
    Public CanGetBumon5Mst As Boolean
    Public CanGetSoukoMst As Boolean
    Public CanGetTantoMst As Boolean
    Public CanGetTantoBun1Mst As Boolean
    Public CanGetTankaRirekiMst As Boolean
    Public CanGetZaikoMst As Boolean
    Public CanGetNounyusakiMst As Boolean
    Public CanGetTankaHyo As Boolean
    Public CanGetTokSyo As Boolean
    Public CanGetUnit As Boolean

    'ダイアログ設定
    Public CodeGetNumeric As Boolean
    Public ShowMstSyoUseCode As Boolean
    Public ShowMstSyoCode As Boolean
    Public ShowMstSyoKensakuCode As Boolean
    Public ShowMstSyoBun1 As Boolean
    Public ShowMstSyoBun2 As Boolean
    Public ShowMstSyoName1 As Boolean
    Public ShowMstSyoName2 As Boolean
    Public ShowMstSyoName3 As Boolean
    Public ShowMstSyoName4 As Boolean
    Public ShowMstSyoName5 As Boolean
    Public ShowMstSyoUseTanka As Boolean
    Public ShowMstSyoTanka As Boolean
    Public ShowMstSyoBaika1 As Boolean
    Public ShowMstSyoBaika2 As Boolean
    Public ShowMstSyoBaika3 As Boolean
    Public ShowMstSyoBaika4 As Boolean
    Public ShowMstSyoBaika5 As Boolean
    Public ShowMstSyoGenka As Boolean
    Public ShowMstSyoJisseki As Boolean
    Public ShowMstSyoZei As Boolean
    Public ShowMstSyoTani As Boolean
    Public ShowMstSyoIrisu As Boolean
    Public ShowMstSyoHasu As Boolean
    Public ShowMstSyoEditDate As Boolean
    Public ShowMstSyoTankaDigit As Boolean
    Public ShowMstSyoQuantityDigit As Boolean

    'どれか1台でもプリンターの名前が一致しなかったらダイアログを表示するフラグ
    Public EmptyLabelPrinterName As Boolean
    Public EmptyReportPrinterName As Boolean

    Public PrtDialog As Boolean
    Public LabelPrinterName As String
    Public ReportPrinterName As String
    Public ItakuNouhinSyoTitle As String        '委託納品書のタイトル
    Public ItakuHeaderMemo1 As String           '委託納品書のヘッダーメモ
    Public ItakuHeaderMemo2 As String
    Public ItakuFooterMemo1 As String           '委託納品書のフッターメモ
    Public SearchTitle As Integer
    Public ShowListSyoUseCode As Boolean
    Public ShowListSyoCode As Boolean
    Public ShowListSyoKensaku As Boolean
    Public ShowListSyoName1 As Boolean
    Public ShowListSyoName2 As Boolean
    Public ShowListSyoName3 As Boolean
    Public ShowListSyoName4 As Boolean
    Public ShowListSyoName5 As Boolean
    Public ShowListSyoShiire As Boolean
    Public ShowListSyoUseTanka As Boolean
    Public ShowListSyoEditDate As Boolean
    '環境設定－一般－ハンディ端末
    Public HtPortNo As Integer
    Public HandyBackUpDate As Integer
    ''' <summary>
    ''' A value type. Copying HtSendMaster into a local and editing the copy leaves the settings
    ''' unchanged; assign through the field itself.
    ''' </summary>
    Public Structure HtMaster
        Dim Syohin As Boolean
        Dim Shiire As Boolean
        Dim Tokui As Boolean
        Dim Souko As Boolean
        Dim Tanto As Boolean
        Dim SyohinNm As String
        Dim ShiireNm As String
        Dim TokuiNm As String
        Dim SoukoNm As String
        Dim TantoNm As String
    End Structure
    Public Structure HtRecv
        Dim Uri As String
        Dim Shi As String
        Dim Furi As String
        Dim Tana As String
        Dim Itaku As String
        ''' <summary>
        ''' String.Equals is ordinal and case-sensitive, so "URIAGELOG.TXT" does not match the
        ''' default "uriagelog.txt". Passing Nothing returns True when any of the five names is
        ''' still Nothing.
        ''' </summary>
        Function Contains(ByVal filename As String) As Boolean
            If String.Equals(Uri, filename) OrElse
               String.Equals(Shi, filename) OrElse
               String.Equals(Furi, filename) OrElse
               String.Equals(Tana, filename) OrElse
               String.Equals(Itaku, filename) Then
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' Returns a new list in the fixed order Uri, Shi, Furi, Tana, Itaku, keeping Nothing
        ''' entries and duplicates. Editing the list does not change the settings.
        ''' </summary>
        Function List() As List(Of String)
            Dim l As New List(Of String)
            l.AddRange({Uri, Shi, Furi, Tana, Itaku})
            Return l
        End Function
    End Structure
    Public HtRecvFiles As HtRecv
    Public HtSendMaster As HtMaster
    Public HtAfterData As Integer
    Public HtUriDenSyu As Integer
    Public HtShiDenSyu As Integer
    Public HtInputTankaZero As Integer
    Public strConnectMaster As String
    Public strConnectData As String
    Public strConnectLink As String
    Public strConnectLog As String
    Public strConnectTmp As String
    Public strConnectZip As String
    Public strConnectPos As String

    '環境設定内使用フォルダ
    Dim applicationDataFolder As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) & "\IMP\" & System.Windows.Forms.Application.ProductName & "\"
    ''' <summary>
    ''' Follows the executing assembly's location, not the current directory, and ends in a
    ''' backslash.
    ''' </summary>
    Public AppPath As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) & "\"
    Public DBFolder As String = applicationDataFolder & "Data\"
    Public BkFolder As String = applicationDataFolder & "Bk\"
    ''' <summary>
    ''' Built from the system temp path, not from applicationDataFolder, so it is per user and
    ''' outside the backed-up data folder.
    ''' </summary>
    Public TempFolder As String = System.IO.Path.GetTempPath() & "IMP\"
    Public OutPutFolder As String = applicationDataFolder & "Output\"
    ''' <summary>
    ''' Unlike the other folders this has no trailing backslash, so joining a file name onto it
    ''' needs a separator.
    ''' </summary>
    Public SettingsFolder As String = applicationDataFolder & "Settings"
    Public HtSendFolder As String = applicationDataFolder & "HT\HTSend\"
    Public HtRecvFolder As String = applicationDataFolder & "HT\HTRecv\"
    ''' <summary>
    ''' Field initializers run in declaration order, so this must stay below HtRecvFolder. Moved
    ''' above it, HtRecvFolder is still Nothing and the result is the relative path "BK\" instead of
    ''' "...\HT\HTRecv\BK\".
    ''' </summary>
    Public HtBkFolder As String = HtRecvFolder & "BK\"


    'イレギュラー対応
    Public PosDbFolder As String = "\\POS001\@Reji\Database\"
    Public PosDataOutPutFolder As String = applicationDataFolder & "PosData\"
    Public PosCsvMasterFolder1 As String = applicationDataFolder & "PosCsv\"
    Public PosCsvMasterFolder2 As String = ""
    ''' <summary>
    ''' Depends on BkFolder being initialized first, as HtBkFolder does on HtRecvFolder. The result
    ''' is applicationDataFolder &amp; "Bk\PosData\".
    ''' </summary>
    Public PosDataBkFolder As String = BkFolder & "PosData\"

    Public PortNo As String
    Public BaudRate As Integer
    Public iTokuisaki_Get As Integer
    Public iTokuisaki_Gets As Integer
    Public iShiiresaki_Get As Integer
    Public iShiiresaki_Gets As Integer
    Public iSyohin_Get As Integer
    Public iSyohin_Gets As Integer
    Public isTokuisaki_Get As Integer
    Public isTokuisaki_Gets As Integer
    Public isShiiresaki_Get As Integer
    Public isShiiresaki_Gets As Integer
    Public isSyohin_Get As Integer
    Public isSyohin_Gets As Integer
    Public iIntvl As Integer
    Public sZenkai As String
    Public iWinClose As Boolean
    Public lColor_1 As Integer
    Public lColor_2 As Integer
    Public lColor_3 As Integer
    Public lColor_1S As Integer
    Public lColor_2S As Integer
    Public lColor_3S As Integer
    ''' <summary>
    ''' Read from the machine when the object is constructed.
    ''' </summary>
    Public sMyName As String = System.Windows.Forms.SystemInformation.ComputerName
    Public iLeft As Integer
    Public iTop As Integer
    Public iLineLeft As Integer
    Public iLineTop As Integer
    Public iWinOpenDjnDat As Integer
    Public iWinOpenNewdat As Boolean
    Public iCallZeroAdd As Boolean

End Class
