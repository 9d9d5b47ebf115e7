' Dialog that lets the user pick one version string from a list the caller supplies. The caller
' sets VersionList before showing the form, and Load copies it into the list box. OK requires a
' selection, then stores it in SelectVersion and sets IsOk before closing. Cancel clears IsOk, so
' the caller checks IsOk before trusting SelectVersion.
Imports System.Windows.Forms

Public Class frmSelectVersion

    Private _VersionList As New List(Of String)
    Public Property VersionList() As List(Of String)
        Get
            _IsOk = True
            Return _VersionList
        End Get
        Set(ByVal value As List(Of String))
            _VersionList = value
        End Set
    End Property

    Private _IsOk As Boolean
    Public ReadOnly Property IsOk() As Boolean
        Get
            Return _IsOk
        End Get
    End Property

    Private _SelectVersion As String
    Public ReadOnly Property SelectVersion() As String
        Get
            Return _SelectVersion
        End Get
    End Property

    Private Sub frmSelectVersion_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If _IsOk = False Then
            _IsOk = False
        End If
    End Sub

    Private Sub frmSelectVersion_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The items are copied once at load, so later changes to VersionList do not reach the list
        ' box.
        Me.listDaijinVer.Items.AddRange(Me._VersionList.ToArray())
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' With nothing selected SelectedIndex is -1, so the form stays open and SelectVersion
        ' keeps its old value.
        If Me.listDaijinVer.SelectedIndex < 0 Then
            MessageBox.Show("選択して下さい", "未選択", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        Me._IsOk = True
        Me._SelectVersion = Me.listDaijinVer.SelectedItem.ToString()
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me._IsOk = False
        Me.Close()
    End Sub

End Class
