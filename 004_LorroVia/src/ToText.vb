Imports System.IO

''' <summary>
''' DataTable を区切り文字付きテキスト（Shift-JIS、1行目は列名）に出力する。
''' </summary>
Public Class ToText
    Implements IExportFile, IDisposable

    Public Enum DelimiterType
        TAB
        Comma
    End Enum

    ''' <summary>区切り文字（既定はカンマ）</summary>
    Public Property Delimiter As DelimiterType = DelimiterType.Comma

    ''' <summary>出力先ファイル（既存のファイルは置き換える）</summary>
    Public Property ExportFilePath As String Implements IExportFile.ExportFilePath

    Public Sub New()
    End Sub

    Public Sub New(ByVal path As String)
        Me.ExportFilePath = path
    End Sub

    ''' <summary>
    ''' table を ExportFilePath に書き出す。書き込みの失敗は例外のまま呼び出し元へ返す。
    ''' </summary>
    Public Function Put(ByVal table As DataTable) As Boolean Implements IExportFile.Put
        ' Only these two separators are possible. Any value other than TAB writes commas.
        Dim sep As String = If(Me.Delimiter = DelimiterType.TAB, vbTab, ",")
        Dim folder As String = Path.GetDirectoryName(Me.ExportFilePath)
        ' GetDirectoryName returns an empty string for a bare file name, and then no folder is
        ' created and the file goes to the current directory.
        If Not String.IsNullOrEmpty(folder) AndAlso Not Directory.Exists(folder) Then
            Directory.CreateDirectory(folder)
        End If
        ' Code page 932 is Shift-JIS, and the False argument overwrites an existing file instead
        ' of appending to it.
        Using sw As New StreamWriter(Me.ExportFilePath, False, System.Text.Encoding.GetEncoding(932))
            sw.WriteLine(String.Join(sep, table.Columns.Cast(Of DataColumn).Select(Function(c) Field(c.ColumnName, sep))))
            For Each row As DataRow In table.Rows
                ' Convert.ToString writes DBNull as an empty field, and other values in their
                ' current-culture text form.
                sw.WriteLine(String.Join(sep, row.ItemArray.Select(Function(v) Field(Convert.ToString(v), sep))))
            Next
        End Using
        Return True
    End Function

    ''' <summary>
    ''' SQL の結果（con のデータベース）を書き出す。
    ''' </summary>
    Public Function Put(ByVal SQL As String, ByVal con As String) As Boolean Implements IExportFile.Put
        Using db As New JetDbAccess(con)
            ' Return inside Using still disposes the connection after the table has been written.
            Return Put(db.GetDataTable(SQL))
        End Using
    End Function

    ''' <summary>区切り文字・引用符・改行を含む値は引用符で囲み、引用符は二重にする。</summary>
    Private Shared Function Field(ByVal value As String, ByVal sep As String) As String
        ' With a TAB separator, commas are not quoted. Example: He said "hi" becomes "He said
        ' ""hi""", with the inner quotes doubled.
        If value.Contains(sep) OrElse value.Contains("""") OrElse value.Contains(vbCr) OrElse value.Contains(vbLf) Then
            Return """" & value.Replace("""", """""") & """"
        End If
        Return value
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub

End Class
