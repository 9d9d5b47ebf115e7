''' <summary>
''' Holds the header values of one slip and inherits the line lists, so one instance carries a whole
''' slip. ConsignShiire inherits this class and reads and writes every value through the Protected
''' Friend properties, which store and return their fields without checks. The defaults are AppNo 1,
''' DenNo 1, DenCategory 0, Transfer 0, empty strings and null dates, and Add and Edit write these
''' defaults unless they are replaced first.
''' </summary>
Public Class ConsignShiireHeader

    Inherits ConsignShiireDetail

    '登録番号(MST_KEIRI_NO) 主キー
    '物件登録時の最終番号(MAXの数値を自動更新したもの)
    '直接値は代入せず、FNC_NEW_ID1Cから取得する
    Private _AppNo As Integer = 1

    '伝票区分による初期番号指定(初期番号)
    Private _DenNo As Integer = 1

    '伝票区分
    Private _DenCategory As Integer = 0

    '伝票日付
    Private _DenDate As Nullable(Of DateTime) = Nothing

    '仕入先コード, 仕入先名
    Private _ShiireCode As String = String.Empty
    ''' <summary>
    ''' The empty default means an unset name is written as an empty quoted literal by Add and Edit.
    ''' </summary>
    Private _ShiireName As String = String.Empty

    '担当者コード
    Private _ManagerCode As String = String.Empty

    '倉庫コード
    Private _SoukoCode As String = String.Empty

    '備考1、2
    Private _Note1 As String = String.Empty
    ''' <summary>
    ''' Both notes are quoted, with their single quotes doubled, when a slip is saved.
    ''' </summary>
    Private _Note2 As String = String.Empty

    '転送フラグ
    Private _Trancefer As Integer = 0
    '2012/03/08追加ここから
    '更新日
    Private _EditDate As Nullable(Of DateTime) = Nothing
    '作成日
    Private _AddDate As Nullable(Of DateTime) = Nothing
    '2012/03/08追加ここまで


#Region " プロパティ "


    '********************************************************************************
    '機能      : 登録番号
    '
    '備考      : 
    '********************************************************************************
    Protected Friend Property AppNo() As Integer
        Get
            ' Holds the database key of the header. Add sets it from @@IDENTITY, Edit sets it by a
            ' lookup that yields 0 when no row is found, and Read sets it from 登録番号. Delete and
            ' SetTransferFlag ignore it and take their own argument.
            Return Me._AppNo
        End Get
        Set(ByVal value As Integer)
            Me._AppNo = value
        End Set
    End Property

    '********************************************************************************
    '機能      : 伝票番号
    '
    '備考      : 
    '********************************************************************************
    Protected Friend Property DenNo() As Integer
        Get
            ' Edit matches the header row by this value, and Read copies its argument into it.
            Return Me._DenNo
        End Get
        Set(ByVal value As Integer)
            Me._DenNo = value
        End Set
    End Property

    '********************************************************************************
    '機能      : 伝票区分
    '
    '備考      : 
    '********************************************************************************
    Protected Friend Property DenCategory() As Integer
        Get
            ' The value is written into the SQL unquoted, as a number.
            Return Me._DenCategory
        End Get
        Set(ByVal value As Integer)
            Me._DenCategory = value
        End Set
    End Property

    '********************************************************************************
    '機能      : 伝票日付
    '
    '備考      : 
    '********************************************************************************
    Protected Friend Property DenDate() As Nullable(Of DateTime)
        Get
            ' Add and Edit place this value between # delimiters; Read fills it through GetDate.
            Return Me._DenDate
        End Get
        Set(ByVal value As Nullable(Of DateTime))
            Me._DenDate = value
        End Set
    End Property

    '********************************************************************************
    '機能      : 仕入先コード
    '
    '返り値    : なし
    '
    '機能説明  :
    '
    '備考      : 
    '********************************************************************************
    Protected Friend Property ShiireCode() As String
        Get
            ' Read can narrow its header query to this supplier code.
            Return Me._ShiireCode
        End Get
        Set(ByVal value As String)
            Me._ShiireCode = value
        End Set
    End Property

    '********************************************************************************
    '機能      : 仕入先名
    '
    '返り値    : なし
    '
    '機能説明  :
    '
    '備考      : 
    '********************************************************************************
    Protected Friend Property ShiireName() As String
        Get
            Return Me._ShiireName
        End Get
        Set(ByVal value As String)
            Me._ShiireName = value
        End Set
    End Property

    '********************************************************************************
    '機能      : 担当者コード
    '
    '返り値    : なし
    '
    '機能説明  :
    '
    '備考      : 
    '********************************************************************************
    Protected Friend Property ManagerCode() As String
        Get
            ' Read joins MST_TANTO on this code to get the manager name.
            Return Me._ManagerCode
        End Get
        Set(ByVal value As String)
            Me._ManagerCode = value
        End Set
    End Property

    '********************************************************************************
    '機能      : 倉庫コード
    '
    '返り値    : なし
    '
    '機能説明  :
    '
    '備考      : 
    '********************************************************************************
    Protected Friend Property SoukoCode() As String
        Get
            ' Stored in the column 倉庫.
            Return Me._SoukoCode
        End Get
        Set(ByVal value As String)
            Me._SoukoCode = value
        End Set
    End Property

    '********************************************************************************
    '機能      : 備考１
    '
    '返り値    : なし
    '
    '機能説明  :
    '
    '備考      : 
    '********************************************************************************
    Protected Friend Property Note1() As String
        Get
            Return Me._Note1
        End Get
        Set(ByVal value As String)
            Me._Note1 = value
        End Set
    End Property

    '********************************************************************************
    '機能      : 備考２
    '
    '返り値    : なし
    '
    '機能説明  :
    '
    '備考      : 
    '********************************************************************************
    Protected Friend Property Note2() As String
        Get
            Return Me._Note2
        End Get
        Set(ByVal value As String)
            Me._Note2 = value
        End Set
    End Property

    '********************************************************************************
    '機能      : 転送フラグ
    '
    '返り値    : なし
    '
    '機能説明  :
    '
    '備考      : 
    '********************************************************************************
    Protected Friend Property Transfer() As Integer
        Get
            ' Backed by the field _Trancefer and filled by Read from 転送フラグ. SetTransferFlag
            ' changes only the database row, not this value.
            Return Me._Trancefer
        End Get
        Set(ByVal value As Integer)
            Me._Trancefer = value
        End Set
    End Property

    '2012/03/08追加ここから
    '********************************************************************************
    '機能      : 更新日
    '
    '返り値    : なし
    '
    '機能説明  :
    '
    '備考      : 
    '********************************************************************************
    Protected Friend Property EditDate() As Nullable(Of DateTime)
        Get
            ' Only Read sets this value; Add and Edit stamp 更新日 in the SQL and leave it unchanged.
            Return Me._EditDate
        End Get
        Set(ByVal value As Nullable(Of DateTime))
            Me._EditDate = value
        End Set
    End Property

    '********************************************************************************
    '機能      : 作成日
    '
    '返り値    : なし
    '
    '機能説明  :
    '
    '備考      : 
    '********************************************************************************
    Protected Friend Property AddDate() As Nullable(Of DateTime)
        Get
            ' Set by Read from 作成日; Add writes 作成日 itself without updating this value.
            Return Me._AddDate
        End Get
        Set(ByVal value As Nullable(Of DateTime))
            Me._AddDate = value
        End Set
    End Property
    '2012/03/08追加ここまで


#End Region

    '********************************************************************************
    '機能      : コンストラクタ
    '
    '返り値    : なし
    '
    '機能説明  :
    '
    '備考      : 
    '********************************************************************************
    Public Sub New()
    End Sub


End Class
