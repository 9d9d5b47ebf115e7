' Reads a comma-separated file into a DataTable using code page 932, with quoted fields and
' trimmed whitespace. FilePath must name an existing file, which is checked when it is set. Get
' then treats the first record either as column names or, when IsHeaderTitle is False, as a data
' row under columns F1, F2 and so on. While reading, ErrorLine follows the current record, and on
' failure ErrorLine and ErrorField keep where it stopped.
Imports System.IO
Imports Common
Imports Microsoft.VisualBasic.FileIO

Public Class ConvertToDataTable
    ''' <summary>
    ''' CSVのパス
    ''' </summary>
    ''' <value>CSVファイルの物理パスを設定します</value>
    ''' <returns>CSVファイルの物理パスが取得できます</returns>
    ''' <remarks>不正なパスを設定した際に、ApplicationExceptionが発生します</remarks>
    Public Property FilePath As String
        Get
            Return _FilePath
        End Get
        Set(value As String)
            If File.Exists(value) Then
                _FilePath = value
            Else
                Throw New ApplicationException("不正なパスが指定されました。")
            End If
        End Set
    End Property
    Private _FilePath As String


    ''' <summary>
    ''' 1行目がヘッダー名であればTrue それ以外はFalseを設定します
    ''' </summary>
    ''' <value>真偽</value>
    ''' <returns>真偽</returns>
    ''' <remarks>ヘッダー名が設定されていればコレクション名として設定します。なければ(F+番号)をつけます</remarks>
    Public Property IsHeaderTitle As Boolean = False

    ''' <summary>
    ''' 現在変換中のカウントが取れます
    ''' </summary>
    ''' <returns>インクリメントされた値(Int32)</returns>
    Public ReadOnly Property ErrorLine As Integer
        Get
            Return mErrorLine
        End Get
    End Property
    ''' <summary>
    ''' Counts loop passes, and the first pass reads nothing, so it equals the 1-based record being
    ''' read. For a header and two rows it is 2 on the first data row and ends at 3.
    ''' </summary>
    Private mErrorLine As Integer = 0

    Public ReadOnly Property ErrorField As String()
        Get
            Return mErrorField
        End Get
    End Property
    ''' <summary>
    ''' Written only in the Catch block, so after a successful Get it still holds what an earlier
    ''' failure left.
    ''' </summary>
    Private mErrorField As String() = Nothing

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()

    End Sub


    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="filePath">CSVパスを指定しインスタンスを作成します。</param>
    Public Sub New(ByVal filePath As String)
        Me.FilePath = filePath
    End Sub

    ''' <summary>
    ''' DataTableを取得します
    ''' </summary>
    ''' <returns>DataTable</returns>
    Public Function [Get]() As DataTable
        Dim iwork As Integer = 0
        Dim lastRows As String() = Nothing

        Try
            Dim reader As DataTable = New DataTable()
            Using mp As New TextFieldParser(FilePath, System.Text.Encoding.GetEncoding(932))
                mp.TextFieldType = FieldType.Delimited

                Dim currentRow As String()

                mp.Delimiters = New String() {","}
                mp.HasFieldsEnclosedInQuotes = True
                mp.TrimWhiteSpace = True
                '各フィールドを順番にtokenに取り込む
                currentRow = mp.ReadFields()
                ' An empty first read or duplicate header names fail here, before the loop, so
                ' iwork is still 0 and the exception is rethrown unchanged.
                If (IsHeaderTitle) Then
                    For Each item As String In currentRow
                        reader.Columns.Add(item)
                    Next
                Else
                    For i As Integer = 1 To currentRow.Length
                        reader.Columns.Add("F" & i)
                    Next
                    reader.Rows.Add(currentRow)
                End If

                ' The first pass only counts, so mErrorLine already includes the first record
                ' before the next one is read.
                Dim intput As Boolean = True
                Do Until mp.EndOfData
                    iwork = iwork + 1
                    mErrorLine = iwork
                    If (intput) Then
                        intput = False
                    Else
                        currentRow = mp.ReadFields()
                        ' Set before Rows.Add, so a row with more fields than columns shows up in
                        ' ErrorField, while a ReadFields failure leaves the previous row there.
                        lastRows = currentRow
                        reader.Rows.Add(currentRow)
                    End If
                Loop

                Return reader
            End Using

        Catch ex As Exception
            mErrorLine = iwork
            mErrorField = lastRows
            ' Failures inside the loop become CsvConvertExceptiorn carrying the original exception
            ' text. The position is kept only in ErrorLine and ErrorField.
            If (iwork > 0) Then
                Throw New CsvConvertExceptiorn(ex.ToString())
            Else
                Throw
            End If
        End Try
    End Function


End Class
