' Drives a late-bound DAO engine through COM to work on an Access database file. The constructor
' creates the engine by ProgID, opens a workspace and then the database, and every method shares
' those objects plus one current recordset. Transactions go through the workspace, Execute runs
' action SQL, and OpenRecordSet and ExecuteScalar replace the current recordset. A write follows
' the order OpenRecordSet, then AddNew or Edit, then values set through the default Fields
' property, then Update, which copies and clears the buffered values. Dispose releases the COM
' objects in reverse order of creation.
Imports System
Imports System.Collections.Generic

Public Class MsDao
  Implements IDisposable


#Region "Identifies"

  Private _MdbPath As String
  Public Property MdbPath() As String
    Get
      Return _MdbPath
    End Get
    Set(ByVal value As String)
      _MdbPath = value
    End Set
  End Property

  Private _MyError As String
  Public Property MyError() As String
    Get
      Return _MyError
    End Get
    Set(ByVal value As String)
      _MyError = value
    End Set
  End Property

#End Region

#Region "DOA"

  ''' <summary>
  ''' DAO Database Engine
  ''' </summary>
  Public Enum DAOVersion
    DAO35
    DAO36
    ACE120
  End Enum 'DAOVersion

  ''' <summary>
  ''' DAO RecordsetTypeEnum
  ''' </summary>
  Public Enum RecordsetTypeEnum
    ''' <summary>
    ''' These are the numeric constants DAO expects, and they are passed straight through to
    ''' OpenRecordset.
    ''' </summary>
    dbOpenDynaset = 2
    dbOpenTable = 1
    dbOpenSnapShot = 4
    dbOpenForwardOnly = 8
    dbOpenDynamic = 16
  End Enum 'RecordsetTypeEnum

  ''' <summary>
  ''' RecordsetOptionEnum
  ''' </summary>
  Public Enum RecordsetOptionEnum
    ''' <summary>
    ''' Flags combine with Or, for example dbFailOnError Or dbSeeChanges gives 128 + 512 = 640.
    ''' </summary>
    dbDenyWrite = 1
    dbDenyRead = 2
    dbReadOnly = 4
    dbAppendOnly = 8
    dbInconsistent = 16
    dbConsistent = 32
    dbSQLPassThrough = 64
    dbFailOnError = 128
    dbForwardOnly = 256
    dbSeeChanges = 512
    dbRunAsync = 1024
    dbExecDirect = 2048
  End Enum 'RecordsetOptionEnum

  ''' <summary>
  ''' The DAO objects are typed Object, so every call on them is late bound and member names are
  ''' only checked at run time.
  ''' </summary>
  Private DaoDbEng As Object           ' DBEngine
  Private DaoDB As Object              ' Database
  Private DaoWs As Object              ' Workspace
  ''' <summary>
  ''' This is the single current recordset; opening another one closes this one first, so only one
  ''' is live at a time.
  ''' </summary>
  Private DaoRs As Object              ' Recordset

  ''' <summary>
  ''' Any version other than DAO35 or DAO36 falls to the 120 engine. If the ProgID is not
  ''' registered, CreateObject throws and the constructor fails.
  ''' </summary>
  Public Sub New(ByVal mdbPath As String, Optional ByVal version As DAOVersion = DAOVersion.ACE120)
    Me.MdbPath = mdbPath
    Dim engName As String = Nothing
    Select Case version
      Case DAOVersion.DAO35
        engName = "DAO.DBEngine.35"
      Case DAOVersion.DAO36
        engName = "DAO.DBEngine.36"
      Case Else
        engName = "DAO.DBEngine.120"
    End Select
    DaoDbEng = CreateObject(engName)
    ' The workspace is opened as user admin with an empty password, and the transaction methods
    ' act on it.
    DaoWs = DaoDbEng.CreateWorkspace("#Default Workspace", "admin", String.Empty)
    DaoDB = DaoWs.OpenDatabase(Me.MdbPath)

    _Fields = New Dictionary(Of String, Object)
  End Sub

  ''' <summary>
  ''' The Try/Catch only rethrows, so the three transaction methods return True on success and
  ''' otherwise raise the DAO error; they never return False.
  ''' </summary>
  Public Function BeginTransaction() As Boolean
    Try
      DaoWs.BeginTrans()
      Return True
    Catch
      Throw
    End Try
  End Function

  Public Function CommitTransaction() As Boolean
    Try
      DaoWs.CommitTrans()
      Return True
    Catch
      Throw
    End Try
  End Function

  Public Function RollbackTransaction() As Boolean
    Try
      DaoWs.Rollback()
      Return True
    Catch
      Throw
    End Try
  End Function


#Region "Update With DAO"

  ''' <summary>
  ''' Pending column values are keyed by column name with the default case-sensitive comparer, so
  ''' "Name" and "name" become two separate entries.
  ''' </summary>
  Private _Fields As Dictionary(Of String, Object)

  ''' <summary>
  ''' Reading an unknown name adds an empty DAOFields, so db("Price").Value = 9.5 both creates and
  ''' fills the entry. Merely reading a name also adds it, but its Value stays Nothing and SetValue
  ''' skips it.
  ''' </summary>
  Public Default ReadOnly Property Fields(ByVal fieldName As String) As DAOFields
    Get
      If Not _Fields.ContainsKey(fieldName) Then
        _Fields.Add(fieldName, New DAOFields)
      End If
      Return DirectCast(_Fields.Item(fieldName), DAOFields)
    End Get
  End Property
  ''' <summary>
  ''' 执行更新语句，成功时返回0.
  ''' <para>发生错误时返回-1，错误消息在 MyError 中</para>
  ''' </summary>
  ''' <param name="strSQL"></param>
  ''' <param name="options">查询选项，缺省 dbInconsistent</param>
  ''' <returns>成功时返回 0，发生错误时返回 -1</returns>
  Public Function Execute(ByVal strSQL As String, Optional ByVal options As RecordsetOptionEnum = RecordsetOptionEnum.dbInconsistent) As Integer
    ' Unlike the transaction methods, errors are caught here: the message goes to MyError and -1
    ' is returned. MyError is not reset on success, so callers should check the return value.
    Try
      DaoDB.Execute(strSQL, options)
      Return 0
    Catch ex As Exception
      MyError = ex.Message
      Return -1
    End Try
  End Function
  ''' <summary>
  ''' 执行合法的SQL命令，返回执行结果，或没有记录时返回空值（Nothing）
  ''' </summary>
  Public Function ExecuteScalar(ByVal strSQL As String, Optional ByVal options As RecordsetTypeEnum = RecordsetTypeEnum.dbOpenSnapShot) As Object
    ' The new recordset stays open as the current one, so BOF, AddNew and Edit act on it
    ' afterwards.
    CloseRecordset()
    DaoRs = DaoDB.OpenRecordset(strSQL, options)
    ' BOF is True when there are no rows, and then Nothing is returned; otherwise the first column
    ' of the first row is returned.
    If DaoRs.BOF = False Then
      Return DaoRs(0).Value
    End If
    Return Nothing
  End Function

  ''' <summary>
  ''' This needs an open recordset from OpenRecordSet or ExecuteScalar.
  ''' </summary>
  Public Function BOF() As Boolean
    Return CType(DaoRs.BOF, Boolean)
  End Function

  ''' <summary>
  ''' AddNew and Edit only put the record into edit mode; values are set through Fields and saved by
  ''' Update.
  ''' </summary>
  Public Sub AddNew()
    DaoRs.AddNew()
  End Sub

  Public Sub Edit()
    DaoRs.Edit()
  End Sub

  Public Sub Update()
    ' Buffered values are copied in before the save, and the buffer is cleared only after
    ' DaoRs.Update returns, so a failed save keeps the values.
    SetValue()
    DaoRs.Update()
    _Fields.Clear()
  End Sub

  Private Sub SetValue()
    ' Each key is looked up as a column name in the current recordset.
    For Each i As KeyValuePair(Of String, Object) In _Fields
      Dim field As DAOFields = DirectCast(i.Value, DAOFields)
      ' Only the listed types are written. A value of Nothing or any other type is
      ' skipped without error, and the column keeps its value.
      If TypeOf field.Value Is DBNull Then
        ' To set a column to null, assign DBNull.Value.
        DaoRs.Fields(i.Key).Value = DBNull.Value
      ElseIf TypeOf field.Value Is Long Then
        ' Each branch converts to the type it has just tested, so the value keeps its .NET type
        ' when handed to DAO.
        DaoRs.Fields(i.Key).Value = Convert.ToInt64(field.Value)
      ElseIf TypeOf field.Value Is Boolean Then
        DaoRs.Fields(i.Key).Value = Convert.ToBoolean(field.Value)
      ElseIf TypeOf field.Value Is Byte Then
        DaoRs.Fields(i.Key).Value = Convert.ToByte(field.Value)
      ElseIf TypeOf field.Value Is Short Then
        DaoRs.Fields(i.Key).Value = Convert.ToInt16(field.Value)
      ElseIf TypeOf field.Value Is Integer Then
        DaoRs.Fields(i.Key).Value = Convert.ToInt32(field.Value)
      ElseIf TypeOf field.Value Is Single Then
        DaoRs.Fields(i.Key).Value = Convert.ToSingle(field.Value)
      ElseIf TypeOf field.Value Is Double Then
        DaoRs.Fields(i.Key).Value = Convert.ToDouble(field.Value)
      ElseIf TypeOf field.Value Is Decimal Then
        DaoRs.Fields(i.Key).Value = Convert.ToDecimal(field.Value)
      ElseIf TypeOf field.Value Is DateTime Then
        DaoRs.Fields(i.Key).Value = Convert.ToDateTime(field.Value)
      ElseIf TypeOf field.Value Is String Then
        DaoRs.Fields(i.Key).Value = Convert.ToString(field.Value)
      End If
    Next
  End Sub

#End Region

#Region "Retrieve Data"

  ''' <summary>
  ''' The overloads pass one, two or three arguments, so DAO applies its own defaults for the ones
  ''' left out.
  ''' </summary>
  Public Sub OpenRecordSet(ByVal strSQL As String, ByVal type As RecordsetTypeEnum, ByVal options As RecordsetOptionEnum)
    CloseRecordset()
    DaoRs = DaoDB.OpenRecordset(strSQL, type, options)
  End Sub

  Public Sub OpenRecordSet(ByVal strSQL As String, ByVal type As RecordsetTypeEnum)
    CloseRecordset()
    DaoRs = DaoDB.OpenRecordset(strSQL, type)
  End Sub

  Public Sub OpenRecordSet(ByVal strSQL As String)
    CloseRecordset()
    DaoRs = DaoDB.OpenRecordset(strSQL)
  End Sub

  ''' <summary>
  ''' This closes without releasing the COM object; clearing DaoRs lets the next call skip the
  ''' close.
  ''' </summary>
  Private Sub CloseRecordset()
    If Not DaoRs Is Nothing Then
      DaoRs.Close()
      DaoRs = Nothing
    End If
  End Sub
#End Region

#End Region

#Region "Destructor"

  Public Sub Connect()
  End Sub

  ''' <summary>
  ''' Child objects are released before their parents. FinalReleaseComObject drops all wrapper
  ''' references at once, and IsComObject guards it because the fields are typed Object.
  ''' </summary>
  Private Sub CloseAndDispose()
    If Not DaoRs Is Nothing Then
      DaoRs.Close()
      If System.Runtime.InteropServices.Marshal.IsComObject(DaoRs) Then
        System.Runtime.InteropServices.Marshal.FinalReleaseComObject(DaoRs)
      End If
      DaoRs = Nothing
    End If


    If Not DaoDB Is Nothing Then
      If System.Runtime.InteropServices.Marshal.IsComObject(DaoDB) Then
        System.Runtime.InteropServices.Marshal.FinalReleaseComObject(DaoDB)
      End If
      DaoDB = Nothing
    End If

    If Not DaoWs Is Nothing Then
      If System.Runtime.InteropServices.Marshal.IsComObject(DaoWs) Then
        System.Runtime.InteropServices.Marshal.FinalReleaseComObject(DaoWs)
      End If
      DaoWs = Nothing
    End If

    If Not DaoDbEng Is Nothing Then
      If System.Runtime.InteropServices.Marshal.IsComObject(DaoDbEng) Then
        System.Runtime.InteropServices.Marshal.FinalReleaseComObject(DaoDbEng)
      End If
      DaoDbEng = Nothing
    End If


  End Sub

  Private disposedValue As Boolean = False        ' To detect redundant calls

  ' IDisposable
  Protected Overridable Sub Dispose(ByVal disposing As Boolean)
    ' Cleanup runs once and only when disposing is True; later calls do nothing.
    If Not Me.disposedValue Then
      If disposing Then
        CloseAndDispose()
      End If
    End If
    Me.disposedValue = True
  End Sub

#Region " IDisposable Support "
  ' This code added by Visual Basic to correctly implement the disposable pattern.
  Public Sub Dispose() Implements IDisposable.Dispose
    ' Do not change this code. Put cleanup code in Dispose(ByVal disposing As Boolean) above.
    Dispose(True)
    GC.SuppressFinalize(Me)
  End Sub
#End Region

#End Region

End Class
