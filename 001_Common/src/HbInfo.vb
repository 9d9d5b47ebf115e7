''' <summary>
''' Holds process-wide session and company values as Shared fields, so code reads and writes them
''' through the class without an instance, and each starts at its type default until assigned.
''' </summary>
Public Class HbInfo

#Region "開発者設定"
    ''' <summary>ユーザー名</summary>
    Public Shared UserName As String

    'インストール前社長名：取得する
    Public Shared DaijinMode As Integer

    'DataCode 
    Public Shared DataCode As String

    ''' <summary>会社コード</summary>
    Public Shared CompanyCode As String

    ''' <summary>会社名</summary>
    Public Shared CompanyName As String

    ''' <summary>住所１</summary>
    Public Shared CompanyAddress1 As String

    ''' <summary>住所２</summary>
    Public Shared CompanyAddress2 As String

    ''' <summary>電話番号</summary>
    Public Shared CompanyTel As String

    ''' <summary>Fax番号</summary>
    Public Shared CompanyFax As String

    ''' <summary>当該データベース作成日</summary>
    Public Shared OpeningDate As DateTime

    '入力処理表示期間開始
    Public Shared InputStartDate As Date

    '入力処理表示期間終了
    Public Shared InputEndDate As Date

    'ユーザーサーバー名
    Public Shared ServerName As String


#End Region

    Public Enum CodeType
        Numeric = 1 '(数字)
        Ank = 2     '(AN)
        _4桁 = 3    '(4桁)
    End Enum

    ''' <summary>
    ''' These digit counts are separate from the persisted SettingsHb.HbSyohinDigit; assigning one
    ''' does not change the other.
    ''' </summary>
    Public Shared HbSyohinDigit As Integer
    Public Shared HbTokuiDigit As Integer
    Public Shared HbShiireDigit As Integer

    ''' <summary>
    ''' CodeType starts at 1, so a type field never assigned holds 0, which matches neither Numeric,
    ''' Ank nor _4桁.
    ''' </summary>
    Public Shared SyohinCodeType As CodeType
    Public Shared TokuiCodeType As CodeType
    Public Shared ShiireCodeType As CodeType

    Public Shared HbAuthenticationMode As Integer        'Sql認証モード
    Public Shared HbDatabaseName As String
End Class
