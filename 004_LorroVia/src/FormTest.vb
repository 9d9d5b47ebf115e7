''' <summary>
''' Test form that simulates four telephone channels, numbered 0 to 3, by raising caller-ID, connect
''' and disconnect events through DoAnything, which forwards them to frmMain.gFrmLstts.DoAnything.
''' Before a caller-ID event, the ring buttons store the typed number in the matching Gt_Chakusin
''' slot. The preset buttons fill a channel's textbox from a number chosen in FormTestTelNo. The
''' exit button shows frmMain again and closes the application through it.
''' </summary>
Public Class FormTest
    Delegate Sub DoAnythingDelegate(ByVal ev As Integer, ByVal ch As Integer, ByVal cid As String)
    ''' <summary>
    ''' The delegate matches DoAnything so that Me.Invoke can run it on the form's thread; called
    ''' from a click handler, Invoke runs it at once, before the handler returns.
    ''' </summary>
    Dim rev As New DoAnythingDelegate(AddressOf DoAnything)
    ''' <summary>
    ''' Passes the event code, channel index and caller-ID text on unchanged.
    ''' </summary>
    Private Sub DoAnything(ByVal ev As Integer, ByVal ch As Integer, ByVal cid As String)
        frmMain.gFrmLstts.DoAnything(ev, ch, cid)
    End Sub

#Region "回線１の処理"
    Private Sub BtnRing1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRing1.Click
        ' Empty or non-numeric text raises nothing; IsNumeric also accepts text such as "1.5",
        ' which is passed on as typed.
        If IsNumeric(TxtTel1.Text) = True Then
            ' The number goes into slot 0 before the event fires, so the slot already holds it
            ' when the event is handled.
            Gt_Chakusin(0).SetTelNo(TxtTel1.Text)
            Me.Invoke(rev, TORLETROMsg.EV_CID, 0, TxtTel1.Text)
        End If
    End Sub

    Private Sub BtnConnect1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnConnect1.Click
        ' Connect and disconnect carry an empty caller-ID string; only the channel index
        ' identifies the line.
        Me.Invoke(rev, TORLETROMsg.EV_CONNECT, 0, "")
    End Sub

    Private Sub BtnDisconn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisconn1.Click
        Me.Invoke(rev, TORLETROMsg.EV_DISCONNECT, 0, "")
    End Sub

#End Region
    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        ' frmMain is made visible before AppClose runs.
        frmMain.Visible = True
        frmMain.AppClose()
    End Sub
#Region "回線２の処理"
    Private Sub BtnRing2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRing2.Click
        If IsNumeric(TxtTel2.Text) = True Then
            ' Same as the first group, using channel 1, slot 1 and TxtTel2; the third and fourth
            ' groups use indexes 2 and 3.
            Gt_Chakusin(1).SetTelNo(TxtTel2.Text)
            Me.Invoke(rev, TORLETROMsg.EV_CID, 1, TxtTel2.Text)
        End If
    End Sub

    Private Sub BtnConnect2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnConnect2.Click
        Me.Invoke(rev, TORLETROMsg.EV_CONNECT, 1, "")
    End Sub

    Private Sub BtnDisconn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisconn2.Click
        Me.Invoke(rev, TORLETROMsg.EV_DISCONNECT, 1, "")
    End Sub
#End Region
#Region "回線３の処理"
    Private Sub BtnRing3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRing3.Click
        If IsNumeric(TxtTel3.Text) = True Then
            Gt_Chakusin(2).SetTelNo(TxtTel3.Text)
            Me.Invoke(rev, TORLETROMsg.EV_CID, 2, TxtTel3.Text)
        End If
    End Sub

    Private Sub BtnConnect3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnConnect3.Click
        Me.Invoke(rev, TORLETROMsg.EV_CONNECT, 2, "")
    End Sub

    Private Sub BtnDisconn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisconn3.Click
        Me.Invoke(rev, TORLETROMsg.EV_DISCONNECT, 2, "")
    End Sub
#End Region
#Region "回線４の処理"
    Private Sub BtnRing4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRing4.Click
        If IsNumeric(TxtTel4.Text) = True Then
            Gt_Chakusin(3).SetTelNo(TxtTel4.Text)
            Me.Invoke(rev, TORLETROMsg.EV_CID, 3, TxtTel4.Text)
        End If
    End Sub

    Private Sub BtnConnect4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnConnect4.Click
        Me.Invoke(rev, TORLETROMsg.EV_CONNECT, 3, "")
    End Sub

    Private Sub BtnDisconn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisconn4.Click
        Me.Invoke(rev, TORLETROMsg.EV_DISCONNECT, 3, "")
    End Sub
#End Region

    Private Sub BtnPreset1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPreset1.Click
        Dim dl As New FormTestTelNo
        ' Modal: the next line runs only after the dialog closes, and it reads mSelectTel however
        ' the dialog was closed.
        dl.ShowDialog()
        ' Only converts and displays the number; nothing is sent until Ring is pressed.
        TxtTel1.Text = Tel_Henkan2(dl.mSelectTel)
        ' Dispose comes after reading mSelectTel, because a form closed from ShowDialog is hidden,
        ' not disposed.
        dl.Dispose()
    End Sub
    Private Sub BtnPreset2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPreset2.Click
        Dim dl As New FormTestTelNo
        dl.ShowDialog()
        TxtTel2.Text = Tel_Henkan2(dl.mSelectTel)
        dl.Dispose()
    End Sub
    Private Sub BtnPreset3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPreset3.Click
        Dim dl As New FormTestTelNo
        dl.ShowDialog()
        TxtTel3.Text = Tel_Henkan2(dl.mSelectTel)
        dl.Dispose()
    End Sub
    Private Sub BtnPreset4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPreset4.Click
        Dim dl As New FormTestTelNo
        dl.ShowDialog()
        TxtTel4.Text = Tel_Henkan2(dl.mSelectTel)
        dl.Dispose()
    End Sub
End Class
