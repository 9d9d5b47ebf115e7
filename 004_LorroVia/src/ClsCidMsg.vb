''' <summary>
''' One caller-ID event for the line window's RcvEv: event code (ModKyotu.TORLETROMsg), line
''' index 0 to 3 and the caller's number.
''' </summary>
Public Class ClsCidMsg
    Public EvCode As Integer
    Public index As Integer
    Public Cid As String = ""
End Class
