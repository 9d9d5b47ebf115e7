Imports LorroVia.ModKyotu

Public Class FormKanrenSelect
    Private m_cid As String = ("")

    Private Sub BtnTokuisaki_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTokuisaki.Click
        ' The second argument selects the link type: 0 links to a customer. When the add window
        ' closes, this chooser closes too.
        AddHandler FormKanrenAdd.Instance(m_cid, 0).Closed, AddressOf Me.FormkanrenAddClosed
        FormKanrenAdd.Instance(m_cid, 0).ShowDialog(Me)
    End Sub

    Private Sub BtnShiire_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnShiire.Click
        ' 1 links to a supplier, using the same close handler.
        AddHandler FormKanrenAdd.Instance(m_cid, 1).Closed, AddressOf Me.FormkanrenAddClosed
        FormKanrenAdd.Instance(m_cid, 1).ShowDialog(Me)
    End Sub

    Public Sub New(ByVal cid As String)
        InitializeComponent()
        m_cid = cid
    End Sub
    Public Sub FormkanrenAddClosed(ByVal sender As Object, ByVal e As System.EventArgs)
        ' This dialog is still disabled by the add dialog here, and Mono ignores Close on a disabled
        ' form; a dialog result closes it all the same.
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub
End Class
