' Holds the lines of one slip as parallel lists plus a key, where entry i of each list describes
' the same line. The properties hand out the live lists, so callers fill them directly: Read
' appends one entry per row to every list, while Add and Edit loop over LineNo's count and read
' the other lists at the same index. The setters replace a list outright. Nothing here checks that
' the lists have equal lengths; keeping them in step is up to whoever fills them.
Imports System.Data.OleDb

Public Class ConsignShiireDetail

    ''' <summary>
    ''' Read sets this key to the slip number (伝票番号) it was given; Add and Edit key the line rows by
    ''' AppNo instead.
    ''' </summary>
    Private _HeaderNo As Integer            '伝票登録番号(キー)

    '各伝票明細部のプロパティ ※Listにすること
    '伝票明細番号
    Private _DenDetailNo As New List(Of Integer)
    '行
    Private _LineNo As New List(Of Integer)
    '明細区分
    Private _DetailCategory As New List(Of Integer?)
    '商品コード
    Private _ItemCode As New List(Of String)
    '商品名
    Private _ItemName As New List(Of String)
    '単位名
    Private _Unit As New List(Of String)
    '単位ID
    Private _UnitId As New List(Of Integer)
    '金額
    Private _Kingaku As New List(Of Decimal)
    '数量
    Private _Quantity As New List(Of Integer)
    '単価
    Private _Tanka As New List(Of Decimal)
    '備考
    Private _DetailNote As New List(Of String)
    '*********************************************************************************
    '*   プロパティ
    '*********************************************************************************

    '****************************************************
    '    機能: 伝票登録番号
    '
    '  備  考: 
    '*****************************************************
    Protected Friend Property HeaderNo() As Integer
        Get
            ' HeaderNo is a plain integer; reading it has no side effects.
            Return Me._HeaderNo
        End Get
        Set(ByVal value As Integer)
            Me._HeaderNo = value
        End Set
    End Property

    '****************************************************
    '    機能: 明細伝票明細番号
    '
    '  備  考: 
    '*****************************************************
    Protected Friend Property SlipDetailNo() As List(Of Integer)
        Get
            ' The getter returns the list itself, so a caller's Add or Clear changes this
            ' instance's contents directly.
            Return Me._DenDetailNo
        End Get
        Set(ByVal value As List(Of Integer))
            ' Replacing the list makes this instance share it with the caller.
            Me._DenDetailNo = value
        End Set
    End Property

    '****************************************************
    '    機能: 行
    '
    '  備  考: 
    '*****************************************************
    Protected Friend Property LineNo() As List(Of Integer)
        Get
            ' The Count of LineNo decides how many indexes Add and Edit visit, so the other lists
            ' must be at least this long.
            Return Me._LineNo
        End Get
        Set(ByVal value As List(Of Integer))
            Me._LineNo = value
        End Set
    End Property

    '明細区分
    '****************************************************
    '    機能: 明細区分
    '
    '
    '*****************************************************
    Protected Friend Property DetailCategory() As List(Of Integer?)
        Get
            ' Integer? lets an entry carry no category value.
            Return Me._DetailCategory
        End Get
        Set(ByVal value As List(Of Integer?))
            Me._DetailCategory = value
        End Set
    End Property
    '****************************************************
    '    機能: 商品コード
    '
    '  備  考: 
    '*****************************************************
    Protected Friend Property ItemCode() As List(Of String)
        Get
            ' A null or empty entry makes Add and Edit skip that line entirely.
            Return Me._ItemCode
        End Get
        Set(ByVal value As List(Of String))
            Me._ItemCode = value
        End Set
    End Property

    '****************************************************
    '    機能: 商品名
    '
    '  備  考: 
    '*****************************************************
    Protected Friend Property ItemName() As List(Of String)
        Get
            Return Me._ItemName
        End Get
        Set(ByVal value As List(Of String))
            Me._ItemName = value
        End Set
    End Property

    '****************************************************
    '    機能: 単位名
    '
    '  備  考: 
    '*****************************************************
    Protected Friend Property Unit() As List(Of String)
        Get
            Return Me._Unit
        End Get
        Set(ByVal value As List(Of String))
            Me._Unit = value
        End Set
    End Property

    '****************************************************
    '    機能: 単位ID
    '
    '  備  考: 
    '*****************************************************
    Protected Friend Property UnitId() As List(Of Integer)
        Get
            Return Me._UnitId
        End Get
        Set(ByVal value As List(Of Integer))
            Me._UnitId = value
        End Set
    End Property

    '****************************************************
    '    機能: 数量
    '
    '  備  考: 
    '*****************************************************
    Protected Friend Property Quantity() As List(Of Integer)
        Get
            ' Quantity is held as an integer, so Read stores 数量 through GetInt32.
            Return Me._Quantity
        End Get
        Set(ByVal value As List(Of Integer))
            Me._Quantity = value
        End Set
    End Property

    '****************************************************
    '    機能: 単価
    '
    '  備  考: 
    '*****************************************************
    Protected Friend Property Tanka() As List(Of Decimal)
        Get
            ' Tanka and Kingaku are Decimal, and Read fills them through GetDecimal.
            Return Me._Tanka
        End Get
        Set(ByVal value As List(Of Decimal))
            Me._Tanka = value
        End Set
    End Property

    '****************************************************
    '    機能: 金額
    '
    '  備  考: 
    '*****************************************************
    Protected Friend Property Kingaku() As List(Of Decimal)
        Get
            Return Me._Kingaku
        End Get
        Set(ByVal value As List(Of Decimal))
            Me._Kingaku = value
        End Set
    End Property

    '****************************************************
    '    機能: 備考
    '
    '  備  考: 
    '*****************************************************
    Protected Friend Property DetailNote() As List(Of String)
        Get
            ' DetailNote is quoted with its single quotes doubled when Add or Edit write it.
            Return Me._DetailNote
        End Get
        Set(ByVal value As List(Of String))
            Me._DetailNote = value
        End Set
    End Property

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

        ' The field initializers already create empty lists, so a new instance always starts with
        ' HeaderNo 0 and no lines.
        Me._HeaderNo = 0

        Me._DenDetailNo.Clear()
        Me._LineNo.Clear()
        Me._DetailCategory.Clear()
        Me._ItemCode.Clear()
        Me._ItemName.Clear()
        Me._Unit.Clear()
        Me._UnitId.Clear()
        Me._Quantity.Clear()
        Me._Tanka.Clear()
        Me._Kingaku.Clear()
        Me._DetailNote.Clear()

    End Sub

End Class
