' Defines an export target path and two Put overloads, one taking a DataTable and one taking SQL
' text, each returning success as a Boolean.
Imports System.Data.Common

Public Interface IExportFile

    ' テーブルを渡してファイルを作成する
    Property ExportFilePath As String

    Function Put(table As DataTable) As Boolean
    Function Put(SQL As String, con As String) As Boolean
End Interface
