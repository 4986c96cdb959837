Imports System.Data.Common
Imports Cylaza.Mediware.CAS.Core

Namespace Cylaza.Mediware.CAS.Domain
    Public Class InfectiousDiseasesBLL
        'The page shows and parses the record dates in this format.
        Private Const PageDateFormat As String = "dd/MM/yyyy hh:mm:ss tt"

        'The diseases, narrowed by group (CN, VL) and by code where given.
        Public Function GetDiseaseList(ByVal disType As String, ByVal disCode As String) As DataTable
            ' Empty strings, not Nothing, mean no filter. Nothing would be sent as NULL, and then
            ' neither @DisType = '' nor DS_TYPE = @DisType is true, so every row would drop out.
            Return DataAccess.GetDataTable("SELECT DS_CODE AS DisCode, DS_DESC AS DisDesc, DS_TYPE AS DisType FROM INFECTIOUS_DISEASE" &
                " WHERE (@DisType = '' OR DS_TYPE = @DisType) AND (@DisCode = '' OR DS_CODE = @DisCode) ORDER BY DS_CODE",
                "@DisType", If(disType, ""), "@DisCode", If(disCode, ""))
        End Function

        'The patient's recorded diseases, narrowed by code where given; released ones too where showAll is "Y".
        Public Function GetPatInfectiousDiseaseList(ByVal ptNo As String, ByVal dsCode As String, ByVal showAll As String) As DataTable
            Dim objGen As New GenFunction
            ' showAll is passed as it comes, and only 'Y' includes released records. Nothing and
            ' 'N' both keep just the rows whose PTD_RELEASEDATE is NULL.
            Dim dt As DataTable = DataAccess.GetDataTable("SELECT DS_CODE AS DsCode, PTC_SLNO AS PtcSlno, PTD_STARTDATE, PTD_RELEASEDATE, REMARKS AS Remarks" &
                " FROM PAT_INFECTIOUS_DISEASE WHERE PTC_PTNO = @PtNo AND (@DsCode = '' OR DS_CODE = @DsCode)" &
                " AND (@ShowAll = 'Y' OR PTD_RELEASEDATE IS NULL) ORDER BY PTC_SLNO",
                "@PtNo", ptNo, "@DsCode", If(dsCode, ""), "@ShowAll", showAll)
            ' Text columns sit beside the raw date columns and are filled from them; a NULL date
            ' leaves its text column DBNull.
            dt.Columns.Add("PtdStartDate", GetType(String))
            dt.Columns.Add("PtdReleaseDate", GetType(String))
            For Each row As DataRow In dt.Rows
                ' A start at 21:30 shows as 09:30:00 PM, and the invariant culture keeps AM and PM
                ' in English whatever the server culture is.
                If Not IsDBNull(row("PTD_STARTDATE")) Then row("PtdStartDate") = objGen.GetDateString(row("PTD_STARTDATE"), PageDateFormat)
                If Not IsDBNull(row("PTD_RELEASEDATE")) Then row("PtdReleaseDate") = objGen.GetDateString(row("PTD_RELEASEDATE"), PageDateFormat)
            Next
            Return dt
        End Function

        'Records the new diseases and updates the others, all or none.
        Public Function InsertInfectiousDisease(ByVal ptNo As String, ByVal diseases As List(Of InfectiousDiseasesDto)) As Boolean
            ' One connection and one transaction cover every disease in the list, so a failure on
            ' any row saves none of them.
            Using connection As DbConnection = DataAccess.OpenConnection()
                Dim transaction As DbTransaction = connection.BeginTransaction()
                Try
                    For Each disease As InfectiousDiseasesDto In diseases
                        'The page doubles quotes for SQL text; here values go as parameters.
                        Dim remarks As String = If(disease.DiseaseRemarks, "").Replace("''", "'")
                        ' True inserts a new row from the DTO's fields; False updates the existing
                        ' row picked by Ptc_SlNo and the patient number.
                        If disease.InfectStat Then
                            DataAccess.Execute(transaction, "INSERT INTO PAT_INFECTIOUS_DISEASE (PTC_PTNO, DS_CODE, DS_TYPE, VSC_SLNO, VSC_SLNO_UNIQ," &
                                " IPC_IPNO, DOC_CODE, PTD_STARTDATE, REMARKS, USC_USCODE, HOC_HOCODE) VALUES (@PtNo, @DsCode, @DsType, @VscSlNo," &
                                " @VscSlNoUniq, @IpNo, @DoCode, @StartDate, @Remarks, @UserCode, @HoCode)",
                                "@PtNo", ptNo, "@DsCode", disease.DsCode, "@DsType", disease.DsType, "@VscSlNo", disease.VscSlNo,
                                "@VscSlNoUniq", disease.VscSlNoUniq, "@IpNo", disease.IpNo, "@DoCode", disease.DoCode,
                                "@StartDate", disease.PtdStartDate, "@Remarks", remarks, "@UserCode", disease.UserCode,
                                "@HoCode", disease.MultiHospitalCode)
                        Else
                            ' PtdReleaseDate is a DateTime, so Nothing here is DateTime.MinValue,
                            ' the value of a DTO whose release date was never set.
                            Dim released As Boolean = disease.PtdReleaseDate <> Nothing
                            ' COALESCE keeps the stored release date when none is sent. It also
                            ' keeps the first releasing user once one is stored, so a later save
                            ' by another user leaves that user unchanged.
                            DataAccess.Execute(transaction, "UPDATE PAT_INFECTIOUS_DISEASE SET REMARKS = @Remarks," &
                                " PTD_RELEASEDATE = COALESCE(@ReleaseDate, PTD_RELEASEDATE), PTC_RELEASEUSCODE = COALESCE(PTC_RELEASEUSCODE, @ReleaseUser)" &
                                " WHERE PTC_SLNO = @PtcSlno AND PTC_PTNO = @PtNo",
                                "@Remarks", remarks, "@ReleaseDate", If(released, CObj(disease.PtdReleaseDate), Nothing),
                                "@ReleaseUser", If(released, disease.PtcReleaseUsCode, Nothing), "@PtcSlno", disease.Ptc_SlNo, "@PtNo", ptNo)
                        End If
                    Next
                    transaction.Commit()
                    Return True
                Catch ex As DbException
                    ' Suppose the second insert fails after the first succeeded: the DbException
                    ' undoes both and the method reports False. Exceptions of other types are not
                    ' caught here.
                    transaction.Rollback()
                    Return False
                End Try
            End Using
        End Function
    End Class
End Namespace
