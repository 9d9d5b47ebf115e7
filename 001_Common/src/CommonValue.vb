' Holds program-wide constants and shared state: database table names grouped in TableName, file
' names for data and settings, and enums that fix the numeric codes for master kinds, digit
' handling, setting modes and delete conditions. Because CommonValue is a Module, every member is
' reachable without qualification anywhere in the project. Its non-constant fields therefore act
' as global variables that any code may read or overwrite at any time. The enums carry meaning
' through their integer values, so member order and explicit numbers must stay as they are when
' anything is added.
Option Explicit On
''' <summary>
''' Module members are implicitly Shared; only the nested TableName class needs qualification, as in
''' TableName.RegiUri.
''' </summary>
Public Module CommonValue

#Region "データベースのテーブル名に関するもの"
    '''<summary>
    '''データベースのテーブル名を定義
    '''</summary>
    Public Class TableName

#Region "オープンコースのテーブル名"

#Region "売上伝票のテーブル"
        ''' <summary>
        ''' RegiUri and UriageDen below both sit under the 売上伝票 region label but name different
        ''' tables, so choose the constant by table name, not by label.
        ''' </summary>
        Public Const RegiUri As String = "t_RegiUri"
#End Region

#Region "売上伝票明細のテーブル"
        Public Const RegiUriMei As String = "t_RegiUriMei"
#End Region

#Region "取得日付" '集計済みまたはパージ済みの日付を保存（t_Rep_Ver2内に作成されたテーブルを使用）
        Public Const AcquiredDate As String = "t_AcquiredDate"
#End Region

#Region "ハンディ関連"
        ''' <summary>
        ''' Each of the five handy kinds (Uri, Shi, Furi, Tana, Itaku) has three names listed in the
        ''' same kind order: a t_Ht table, a _Bk-suffixed table and a TMP_ table; a new kind needs
        ''' all three to keep the pattern.
        ''' </summary>
        Public Const HandyUri As String = "t_HtUri"
        Public Const HandyShi As String = "t_HtShi"
        Public Const HandyFuri As String = "t_HtFuri"
        Public Const HandyTana As String = "t_HtTana"
        Public Const HandyItaku As String = "t_HtItaku"
        Public Const HandyUriBk As String = "t_HtUri_Bk"
        Public Const HandyShiBk As String = "t_HtShi_Bk"
        Public Const HandyFuriBk As String = "t_HtFuri_Bk"
        Public Const HandyTanaBk As String = "t_HtTana_Bk"
        Public Const HandyItakuBk As String = "t_HtItaku_Bk"
        Public Const HandyUriTmp As String = "TMP_URIAGE"
        Public Const HandyShiTmp As String = "TMP_SHIIRE"
        Public Const HandyFuriTmp As String = "TMP_FURIKAE"
        Public Const HandyTanaTmp As String = "TMP_TANA"
        Public Const HandyItakuTmp As String = "TMP_ITAKU"
#End Region

#Region "受託伝票"
        ''' <summary>
        ''' The five slip families here (Itaku, Hatcyuu, Shiire, Uriage, Jyucyuu) share one layout
        ''' of five names each: a t_ header table, a t_ Mei detail table, a w_-prefixed detail
        ''' table, and t_ Del and MeiDel tables.
        ''' </summary>
        Public Const ItakuDen As String = "t_ItakuDen"
#End Region
#Region "受託伝票明細"
        Public Const ItakuDenMei As String = "t_ItakuDenMei"
#End Region
#Region "受託伝票明細テンポラリー"
        Public Const ItakuDenMeiTmp As String = "w_ItakuDenMei"
#End Region
#Region "受託伝票削除"
        Public Const ItakuDenDel As String = "t_ItakuDenDel"
#End Region
#Region "受託伝票明細削除"
        Public Const ItakuDenMeiDel As String = "t_ItakuDenMeiDel"
#End Region

#Region "発注伝票のテーブル"
        Public Const HatcyuuDen As String = "t_HatcyuuDen"
#End Region
#Region "発注伝票明細のテーブル"
        Public Const HatcyuuDenMei As String = "t_HatcyuuDenMei"
#End Region
#Region "発注伝票明細テンポラリー"
        Public Const HatcyuuDenMeiTmp As String = "w_HatcyuuDenMei"
#End Region
#Region "発注伝票削除"
        Public Const HatcyuuDenDel As String = "t_HatcyuuDenDel"
#End Region
#Region "発注伝票明細削除"
        Public Const HatcyuuDenMeiDel As String = "t_HatcyuuDenMeiDel"
#End Region

#Region "仕入伝票のテーブル"
        Public Const ShiireDen As String = "t_ShiireDen"
#End Region
#Region "仕入伝票明細のテーブル"
        Public Const ShiireDenMei As String = "t_ShiireDenMei"
#End Region
#Region "仕入伝票明細テンポラリー"
        Public Const ShiireDenMeiTmp As String = "w_ShiireDenMei"
#End Region
#Region "仕入伝票削除"
        Public Const ShiireDenDel As String = "t_ShiireDenDel"
#End Region
#Region "仕入伝票明細削除"
        Public Const ShiireDenMeiDel As String = "t_ShiireDenMeiDel"
#End Region

#Region "売上伝票のテーブル"
        Public Const UriageDen As String = "t_UriageDen"
#End Region
#Region "売上伝票明細のテーブル"
        Public Const UriageDenMei As String = "t_UriageDenMei"
#End Region
#Region "売上伝票明細テンポラリー"
        Public Const UriageDenMeiTmp As String = "w_UriageDenMei"
#End Region
#Region "売上伝票削除"
        Public Const UriageDenDel As String = "t_UriageDenDel"
#End Region
#Region "売上伝票明細削除"
        Public Const UriageDenMeiDel As String = "t_UriageDenMeiDel"
#End Region

#Region "受注伝票のテーブル"
        Public Const JyucyuuDen As String = "t_JyucyuuDen"
#End Region
#Region "受注伝票明細のテーブル"
        Public Const JyucyuuDenMei As String = "t_JyucyuuDenMei"
#End Region
#Region "受注伝票明細テンポラリー"
        Public Const JyucyuuDenMeiTmp As String = "w_JyucyuuDenMei"
#End Region
#Region "受注伝票削除"
        Public Const JyucyuuDenDel As String = "t_JyucyuuDenDel"
#End Region
#Region "受注伝票明細削除"
        Public Const JyucyuuDenMeiDel As String = "t_JyucyuuDenMeiDel"
#End Region

#Region "ダミー"
        Public Const Dammy99 As String = "p_dammy99"
#End Region
#Region "ダミー999"
        Public Const Dammy999 As String = "p_dammy999"
        ''' <summary>
        ''' BarcodeTmp uses the TMP_ prefix of the handy tables rather than the p_ prefix of the two
        ''' constants above it.
        ''' </summary>
        Public Const BarcodeTmp As String = "TMP_BARCODE"
#End Region


#End Region

#Region "マスター"
#Region "部門１マスター"
        ''' <summary>
        ''' Every master name uses the MST_ prefix, but the suffix does not always repeat the
        ''' constant name: SyohinBun1 maps to MST_SYOBUN1, SyohinInfo to MST_SYOINFO and TankRireki
        ''' to MST_TANKARIREKI, so search by the string when tracing SQL.
        ''' </summary>
        Public Const Bumon1 As String = "MST_BUMON1"
#End Region

#Region "部門２マスター"
        Public Const Bumon2 As String = "MST_BUMON2"
#End Region

#Region "部門３マスター"
        Public Const Bumon3 As String = "MST_BUMON3"
#End Region

#Region "部門４マスター"
        Public Const Bumon4 As String = "MST_BUMON4"
#End Region

#Region "部門５マスター"
        Public Const Bumon5 As String = "MST_BUMON5"
#End Region

#Region "現在庫"
        Public Const GenZaiko As String = "MST_GENZAIKO"
#End Region

#Region "納入先"
        Public Const Nounyu As String = "MST_NOUNYU"
#End Region

#Region "仕入先"
        Public Const Shiire As String = "MST_SHIIRE"
#End Region

#Region "仕入先分類１"
        Public Const ShiireBun1 As String = "MST_SHIIREBUN1"
#End Region

#Region "仕入先分類２"
        Public Const ShiireBun2 As String = "MST_SHIIREBUN2"
#End Region

#Region "仕入先分類３"
        Public Const ShiireBun3 As String = "MST_SHIIREBUN3"
#End Region

#Region "仕入先分類４"
        Public Const ShiireBun4 As String = "MST_SHIIREBUN4"
#End Region

#Region "仕入先分類５"
        Public Const ShiireBun5 As String = "MST_SHIIREBUN5"
#End Region

#Region "倉庫"
        Public Const Souko As String = "MST_SOUKO"
#End Region

#Region "商品"
        Public Const Syohin As String = "MST_SYOHIN"
#End Region

#Region "商品情報"
        Public Const SyohinInfo As String = "MST_SYOINFO"
#End Region

#Region "商品分類１"
        Public Const SyohinBun1 As String = "MST_SYOBUN1"
#End Region

#Region "商品分類２"
        Public Const SyohinBun2 As String = "MST_SYOBUN2"
#End Region

#Region "商品分類３"
        Public Const SyohinBun3 As String = "MST_SYOBUN3"
#End Region

#Region "商品分類４"
        Public Const SyohinBun4 As String = "MST_SYOBUN4"
#End Region

#Region "商品分類５"
        Public Const SyohinBun5 As String = "MST_SYOBUN5"
#End Region

#Region "得意先"
        Public Const Tokui As String = "MST_TOKUI"
#End Region

#Region "得意先分類１"
        Public Const TokuiBun1 As String = "MST_TOKUIBUN1"
#End Region

#Region "得意先分類２"
        Public Const TokuiBun2 As String = "MST_TOKUIBUN2"
#End Region

#Region "得意先分類３"
        Public Const TokuiBun3 As String = "MST_TOKUIBUN3"
#End Region

#Region "得意先分類４"
        Public Const TokuiBun4 As String = "MST_TOKUIBUN4"
#End Region

#Region "得意先分類５"
        Public Const TokuiBun5 As String = "MST_TOKUIBUN5"
#End Region

#Region "単価履歴"
        Public Const TankRireki As String = "MST_TANKARIREKI"
#End Region

#Region "単価表"
        Public Const TankaHyo As String = "MST_TANKAHYO"
#End Region

#Region "担当者"
        Public Const Tanto As String = "MST_TANTO"
#End Region

#Region "担当者分類"
        Public Const TantoBun As String = "MST_TANTOBUN"
#End Region

#Region "特価商品"
        Public Const TokSyo As String = "MST_TOKSYO"
#End Region

#Region "単位"
        Public Const Unit As String = "MST_UNIT"
#End Region

#End Region

#Region "その他"
#Region "伝票番号"
        ''' <summary>
        ''' Besides MST_NUMBER, the four suffixed tables pair by letter with the Hatcyuu (H), Shiire
        ''' (S), Uriage (U) and Jyucyuu (J) slip families above.
        ''' </summary>
        Public Const SlipNumber As String = "MST_NUMBER"
#End Region
#Region "発注伝票番号"
        Public Const HatcyuuNumber As String = "MST_NUMBER_H"
#End Region
#Region "仕入伝票番号"
        Public Const ShiireNumber As String = "MST_NUMBER_S"
#End Region
#Region "売上伝票番号"
        Public Const UriageNumber As String = "MST_NUMBER_U"
#End Region
#Region "受注伝票番号"
        Public Const JyucyuuNumber As String = "MST_NUMBER_J"
#End Region

#Region "ＬＯＧ"
        Public Const Log As String = "TBL_LOG"
#End Region
#End Region


    End Class
#End Region


    '================================
    '計算に関する定数
    Public Const SlipDigit As Integer = 10
    '================================
    Public HbLoginUserNameTmp As String = ""
    ''' <summary>
    ''' Like HbLoginUserNameTmp above, this is a mutable module field: a value one screen stores
    ''' here stays visible to every other caller until it is overwritten or the process ends.
    ''' </summary>
    Public HbLoginUserPasswordTmp As String = ""

    ''' <summary>
    ''' This is a bare file name with no folder part; if a caller opens it without joining a
    ''' directory, it resolves against the process's current directory.
    ''' </summary>
    Public Const OutPutTanaFileName As String = "Tana.csv"

#Region "パスワードキー"
    ''' <summary>
    ''' パスワード暗号化・復号化のキーを保持する変数
    ''' </summary>
    ''' 
    Public PasswordKey As String = "PASSWORD_KEY_PLACEHOLDER"
#End Region

#Region "データ集計(DBファイル)(本来であれば設定ファイルへ)"
    'マスター
    Public Const DbMstName As String = "MST.dat"
    'データ
    Public Const DbDataName As String = "DATA.dat"
    'リンク
    Public Const DbLinkName As String = "LINK.dat"
    'ログ
    Public Const DbLogName As String = "LOG.dat"
    '登録単価
    Public Const DbTmpName As String = "TMP.dat"
#End Region

#Region "データベース(定数)"
    ' PCのURI先頭３文字
    Public Const DbPosPcUriName As String = "PcUri.dat"
    ' PCのSYS先頭３文字
    Public Const DbPosPcSysName As String = "PcSys.dat"
    ' PCの全てのデータ
    Public Const DbPosPcMstName As String = "PcMst.dat"

#End Region

#Region "デジタルタコグラフ用定数(本来であれば設定ファイルへ)"
    '作るメッセージの数
    Public Const MessageCnt As Integer = 7
#End Region

#Region "入力状態トラッキング"
    ''' <summary>
    ''' 入力状態の管理変数
    ''' </summary>
    Public IsHandySendingAndReceiving As Boolean

#End Region

#Region "ハンディ連携用マスター種別"
    ''' <summary>
    ''' マスターの種類
    ''' </summary>
    Public Enum MasterType
        ''' <summary>
        ''' Member values come only from declaration order (Syohin = 0 up to Unit = 33, 34 members);
        ''' inserting or moving one renumbers every later member and changes the meaning of any
        ''' integer already stored or compared, so new kinds belong at the end.
        ''' </summary>
        Syohin        '0
        SyohinBun1    '1
        SyohinBun2    '2
        SyohinBun3    '3
        SyohinBun4    '4
        SyohinBun5    '5
        Shiire        '6
        ShiireBun1    '7
        ShiireBun2    '8
        ShiireBun3    '9
        ShiireBun4    '10
        ShiireBun5    '11
        Tokui         '12
        TokuiBun1     '13
        TokuiBun2     '14
        TokuiBun3     '15
        TokuiBun4     '16
        TokuiBun5     '17
        Tanto         '18
        TantoBun1     '19
        Bumon1        '20
        Bumon2        '21
        Bumon3        '22
        Bumon4        '23
        Bumon5        '24
        Souko         '25
        Nounyu        '26
        TankRireki    '27
        TankHyo       '28
        Zaiko         '29
        YobiCodeAndTanaNo      '30
        ''' <summary>
        ''' The spelling here is TokSho, while TableName and HbMstLastDate spell it TokSyo; code
        ''' that matches names as text must use each spelling as written.
        ''' </summary>
        TokShoYobi          '31  
        TokShoCalc          '32     
        Unit   '33
    End Enum
#End Region

#Region "マスタ桁数の処理"
    ''' <summary>
    ''' SettingsMain.DigitMethod の値（環境設定の桁数処理コンボの順）
    ''' </summary>
    Public Enum DigitMethod
        ''' <summary>
        ''' The explicit values tie each member to its position in the settings combo, so reordering
        ''' the combo items means changing these numbers to match.
        ''' </summary>
        LeftZero = 0    '０埋め
        LeftDelete = 1  '削除
    End Enum

    ''' <summary>
    ''' SettingsMain.ReplaceSyoCode の値（0～3 はレジに送る商品コードの選択）
    ''' </summary>
    Public Enum ReplaceSyoCode
        ''' <summary>
        ''' Only 4 has a name; a stored setting of 0 to 3 converts to an unnamed value, e.g.
        ''' CType(2, ReplaceSyoCode) is valid but equals no member, so comparing against AddMark is
        ''' the only named test available.
        ''' </summary>
        AddMark = 4     '記号付加
    End Enum
#End Region

#Region "アプリケーション 開発設定"
    ''' <summary>
    ''' Values are implicit: Normal = 0, Demo = 1, None = 2, so any SettingType variable left
    ''' unassigned holds Normal, not None.
    ''' </summary>
    Public Enum SettingType
        Normal
        Demo
        None    '初回起動（設定前）
    End Enum
    '開発設定
    Public ApplicationSettingType As SettingType = SettingType.Normal
#End Region

    '***************************************
    'スーパーワイドバージョン用
    'アプリケーションの設定に関する定数
    '***************************************
    Public ApplicationVersion As String = ""
    'メイン画面にてログアウトボタンを押した場合にTrueに設定される
    Public AllowApplicationCloseFlg As Boolean = True

#Region "マスター削除の条件"
    '***************************************
    'スーパーワイドバージョン用
    'マスター削除条件
    '***************************************
    Public Enum DeleteConditionItem
        ''' <summary>
        ''' NoItem is 0, the default of any DeleteConditionItem variable, so an unset condition
        ''' means no condition; the rest follow declaration order, Densyu = 1 through YobiTeki = 10.
        ''' </summary>
        NoItem '条件除外
        Densyu '伝票種
        Tokui  '得意先
        Tanto  '担当者
        Bumon1 '部門1
        Bumon2 '部門2
        Bumon3 '部門3
        Souko  '倉庫
        Tekiyo '摘要
        YobiSu '予備数値
        YobiTeki '予備摘要
    End Enum
#End Region

End Module
