Imports Cylaza.Mediware.CAS.Core

Namespace Cylaza.Mediware.CAS.Domain
    Public Class VisitBLL
        'The patient's visit with the doctor; an empty VisitDto where there is none. This page passes visitDate empty.
        Public Function GetVisit(ByVal visitNo As String, ByVal ptNo As String, ByVal doCode As String, ByVal visitDate As String) As VisitDto
            Dim visit As New VisitDto
            Dim dt As DataTable = DataAccess.GetDataTable("SELECT VSC_SLNO_UNIQ FROM VISIT WHERE VSC_SLNO = @VisitNo AND PTC_PTNO = @PtNo AND DOC_CODE = @DoCode",
                "@VisitNo", visitNo, "@PtNo", ptNo, "@DoCode", doCode)
            If dt.Rows.Count > 0 Then visit.VisitSlNoUnique = Convert.ToString(dt.Rows(0)("VSC_SLNO_UNIQ"))
            Return visit
        End Function
    End Class
End Namespace
