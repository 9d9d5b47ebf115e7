''' <summary>
''' 伝票の販売大臣への転送（written in the host-slips work）
''' </summary>
Partial Public Class HbOdds

    Public Function HjjUriageToHbDirect(ByVal uriage As ConsignUriage, ByVal isNew As Boolean) As Boolean
        ' written in the host-slips work
        Throw New NotImplementedException()
    End Function

    Public Function HjjJyucyuuToHbDirect(ByVal jyucyuu As ConsignJyucyuu, ByVal isNew As Boolean) As Boolean
        ' written in the host-slips work
        Throw New NotImplementedException()
    End Function

    Public Function HtHatcyuuToHb(ByVal ds As DataSet) As Boolean
        ' written in the host-slips work
        Throw New NotImplementedException()
    End Function

    Public Function HjjShiireToHb(ByVal ds As DataSet) As Boolean
        ' written in the host-slips work
        Throw New NotImplementedException()
    End Function

    Public Function RegiUriToHb(ByVal ds As DataSet, ByVal stDate As Date, ByVal edDate As Date) As Boolean
        ' written in the host-slips work
        Throw New NotImplementedException()
    End Function

    Public Function RegiNyukinToHb(ByVal ds As DataSet, ByVal stDate As Date, ByVal edDate As Date) As Boolean
        ' written in the host-slips work
        Throw New NotImplementedException()
    End Function

End Class
