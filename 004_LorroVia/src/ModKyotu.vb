''' <summary>
''' Shared state of the caller-ID lines: one ClsChakusin per line (index 0 to 3), the event codes
''' that the line window's DoAnything receives, and the phone-number form used to match them.
''' </summary>
Public Module ModKyotu

    ''' <summary>回線ごとの着信情報（回線１～４ = 0～3）</summary>
    Public Gt_Chakusin(3) As ClsChakusin

    ''' <summary>True のとき着信しても顧客情報画面を開かない</summary>
    Public Gl_Teisi As Boolean = False

    ''' <summary>
    ''' Event codes passed to DoAnything: 2 ring (caller ID), 3 call start, 4 disconnect.
    ''' </summary>
    Public Enum TORLETROMsg As Integer
        EV_CID = 2
        EV_CONNECT = 3
        EV_DISCONNECT = 4
    End Enum

    ''' <summary>
    ''' Phone number as the caller-ID box sends it: digits only (full-width digits become
    ''' half-width; hyphens, brackets and blanks are dropped).
    ''' </summary>
    Public Function Tel_Henkan2(ByVal tel As String) As String
        Dim sb As New System.Text.StringBuilder
        For Each c As Char In If(tel, "")
            If Char.IsDigit(c) Then
                sb.Append(CInt(Char.GetNumericValue(c)))
            End If
        Next
        Return sb.ToString
    End Function

End Module
