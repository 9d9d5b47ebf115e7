' Reads one MST_TANTO row, matched on its コード column, into Code, Name1 and EditDate through a
' JetDbAccess connection that is opened when the object is constructed and closed by Dispose.
Imports DatabaseAccess

Public Class Manager
    Implements IDisposable

    Private db As DbInterface
    ''' <summary>
    ''' DBFolder is joined to the file name with no separator added, so it must already end with
    ''' one.
    ''' </summary>
    Private dbPath As String = Common.SettingsMain.Setting().DBFolder & "LINK.dat"

    Protected Friend Property Code() As Integer = 0
    Protected Friend Property Name1() As String = String.Empty
    Protected Friend Property EditDate() As Nullable(Of DateTime)

    Public Function Read(ByVal Code As String) As Boolean
        Const cSQL_SELECT As String = _
            "SELECT * FROM MST_TANTO " & _
            "WHERE コード='{0}'"

        ' Quotes are doubled, so O'Neil becomes O''Neil inside the SQL literal. A Nothing code
        ' returns False without querying, and if no row matches, the properties keep their earlier
        ' values.
        If (Code IsNot Nothing) AndAlso (db.QueryAndRead(String.Format(cSQL_SELECT, Code.Replace("'", "''"))) = True) Then
            Me.Code = db.GetInt32("コード")
            Name1 = db.GetValue("名称")
            EditDate = db.GetDate("更新日")
            Return True
        End If
        Return False
    End Function

    Public Sub New()
        db = New JetDbAccess(dbPath)
    End Sub

#Region "IDisposableの実装"
    Private disposedValue As Boolean = False        ' 重複する呼び出しを検知するには

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                db.CloseAndDispose()
            End If
        End If
        ' The flag is set on every call, so only the first call can close the connection.
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Visual Basic がオブジェクトを破棄できるようにポリモーフィズム インターフェイスを追加します。
    Public Sub Dispose() Implements IDisposable.Dispose
        ' このコードを変更しないでください。クリーンアップ コードを上の Dispose(ByVal disposing As Boolean) に記述します。
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
#End Region
End Class
