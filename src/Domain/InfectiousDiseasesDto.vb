Namespace Cylaza.Mediware.CAS.Domain
    'A disease of a patient to record (InfectStat True) or to update (False, the record Ptc_SlNo).
    Public Class InfectiousDiseasesDto
        Public Property PtNo As String
        Public Property VscSlNo As String
        Public Property VscSlNoUniq As String
        Public Property IpNo As String
        Public Property DsCode As String
        Public Property DsType As String
        Public Property DoCode As String
        Public Property PtdStartDate As DateTime
        Public Property PtdReleaseDate As DateTime
        Public Property UserCode As String
        Public Property MultiHospitalCode As String
        Public Property PtcReleaseUsCode As String
        Public Property DiseaseRemarks As String
        Public Property InfectStat As Boolean
        Public Property Ptc_SlNo As String
    End Class
End Namespace
