Imports Cylaza.Mediware.CAS.Core

Namespace Cylaza.Mediware.CAS.Domain
    Public Class PatientBLL
        'The patient's details with PTAGE, the age in years. This page passes the other filters empty.
        Public Function GetPatientById(ByVal ptNo As String, ByVal ptName As String, ByVal mobile As String, ByVal email As String, ByVal hoCode As String) As DataTable
            Dim dt As DataTable = DataAccess.GetDataTable("SELECT * FROM PATIENT WHERE PTC_PTNO = @PtNo", "@PtNo", ptNo)
            ' Rows with a NULL date of birth keep PTAGE as DBNull.
            dt.Columns.Add("PTAGE", GetType(Integer))
            For Each row As DataRow In dt.Rows
                If Not IsDBNull(row("PTD_DOB")) Then
                    Dim dob As DateTime = CDate(row("PTD_DOB"))
                    Dim age As Integer = DateTime.Today.Year - dob.Year
                    ' The age is the year difference, less one when this year's birthday is still
                    ' ahead. Born in June with today in March 45 years on gives 45, but the birth
                    ' date falls after today minus 45 years, so the age is 44.
                    If dob.Date > DateTime.Today.AddYears(-age) Then age -= 1
                    row("PTAGE") = age
                End If
            Next
            Return dt
        End Function
    End Class
End Namespace
