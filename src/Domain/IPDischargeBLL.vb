Imports Cylaza.Mediware.CAS.Core

Namespace Cylaza.Mediware.CAS.Domain
    Public Class IPDischargeBLL
        'The discharge date of a discharged admission, else "".
        Public Function CheckDischarge(ByVal ipNo As String) As String
            ' The query leaves out rows without a discharge date, so an admission not yet
            ' discharged and an unknown IP number both give no row and so "".
            Dim dt As DataTable = DataAccess.GetDataTable("SELECT IPD_DISCHARGEDATE FROM IP_ADMISSION WHERE IPC_IPNO = @IpNo AND IPD_DISCHARGEDATE IS NOT NULL",
                "@IpNo", ipNo)
            If dt.Rows.Count = 0 Then Return ""
            ' Only the first row is read, and it is written on a 12-hour clock with AM or PM.
            Return New GenFunction().GetDateString(dt.Rows(0)("IPD_DISCHARGEDATE"), "dd/MM/yyyy hh:mm:ss tt")
        End Function
    End Class
End Namespace
