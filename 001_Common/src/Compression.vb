Imports Ionic.Zlib
Imports Ionic.Zip

''' <summary>
''' 圧縮クラス
''' </summary>
''' <remarks></remarks>
Public Class Compression
    Implements IDisposable

    Private Zip As ZipFile

#Region "IDisposable Support"
    Private disposedValue As Boolean = False        ' 重複する呼び出しを検出するには


#End Region


    ''' <summary>
    ''' 圧縮クラス初期化(圧縮レベルによる圧縮率の変更)
    ''' </summary>
    ''' <param name="CompLv">圧縮レベル</param>
    ''' <remarks>ただし、CompressionLevel列挙素が無圧縮の場合は無圧縮である</remarks>
    Sub New(ByVal CompLv As CompressionLevel)

        ' Code page 932 (Shift_JIS) is used for entry names, so Japanese file names are stored in
        ' that encoding.
        Zip = New ZipFile(System.Text.Encoding.GetEncoding(932))

        '圧縮レベルを設定する
        Zip.CompressionLevel = CompLv

    End Sub

    ''' <summary>
    ''' 圧縮クラスにファイルを追加する
    ''' </summary>
    ''' <param name="AddFilePath">ファイルパス</param>
    ''' <remarks></remarks>
    Sub AddFile(ByVal AddFilePath As String)
        ' The empty folder argument puts every file at the archive root, so two files with the
        ' same name from different folders collide, and DotNetZip rejects the second one.
        Zip.AddFile(AddFilePath, "")
    End Sub

    ''' <summary>
    ''' 圧縮する
    ''' </summary>
    ''' <param name="SavePath">保存先のパス</param>
    ''' <returns>圧縮成功時はTrueを返す</returns>
    ''' <remarks></remarks>
    Function CompZip(ByRef SavePath As String) As Boolean

        '拡張子が明記されていない場合は付加する
        If SavePath.EndsWith(".zip") = False Then
            ' SavePath is passed ByRef, so the caller sees the new name: "out" becomes "out.zip".
            ' EndsWith is case-sensitive, so "OUT.ZIP" becomes "OUT.ZIP.zip".
            SavePath = SavePath & ".zip"
        End If

        ' Failures surface as exceptions from Save. The return value below is always True.
        Zip.Save(SavePath)

        Return True
    End Function

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                If Zip IsNot Nothing Then
                    Zip.Dispose()
                End If
                Zip = Nothing
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' このコードは、破棄可能なパターンを正しく実装できるように Visual Basic によって追加されました。
    Public Sub Dispose() Implements IDisposable.Dispose
        ' このコードを変更しないでください。クリーンアップ コードを上の Dispose(ByVal disposing As Boolean) に記述します。
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class
