Imports System.Data.SqlClient
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core
Imports System.Data
Imports System.Web.Configuration
Imports System.Web
Imports System.Web.UI.HtmlControls

Partial Class EMR_InfectiousDiseases
    Inherits System.Web.UI.Page

#Region "Methods"
    Public Sub GetDiseaseList(Optional ByVal _DisType As String = "")
        Dim dt As New DataTable
        Dim chkDt As New DataTable
        Dim objInfectious As New InfectiousDiseasesBLL
        Dim objGen As New GenFunction
        dt = objInfectious.GetDiseaseList(_DisType, "")
        rptItemSelection.DataSource = dt
        rptItemSelection.DataBind()

        ' The loop reads repeater items, so it must follow DataBind; before binding there are no
        ' items and nothing would be marked. Rows with no recorded entry keep their unticked,
        ' unsaved defaults.
        For i = 0 To rptItemSelection.Items.Count - 1
            chkDt.Clear()
            chkDt.Reset()
            ' The patient's entries (third argument "Y") are fetched again for each repeater row,
            ' because chkDt is replaced by a filtered copy in the previous pass; Clear and Reset
            ' drop that copy first.
            chkDt = objInfectious.GetPatInfectiousDiseaseList(hdnPatId.Value, "", "Y")
            If chkDt.Select("DsCode=" & CType(rptItemSelection.Items(i).FindControl("chkDesc"), HtmlInputCheckBox).Value, "").Count > 0 Then
                ' Only the first matching entry is used below, so if the patient has several
                ' entries for the same disease code, only Rows(0) drives the row's state.
                chkDt = chkDt.Select("DsCode=" & CType(rptItemSelection.Items(i).FindControl("chkDesc"), HtmlInputCheckBox).Value, "").CopyToDataTable()
                ' A release date marks the entry as closed, so the box shows unticked; an entry
                ' with no release date shows ticked. For example, start set and release null gives
                ' a ticked box, while start and release both set gives an unticked box with both
                ' dates shown and remarks disabled.
                If Not IsDBNull(chkDt.Rows(0)("PtdReleaseDate")) Then
                    CType(rptItemSelection.Items(i).FindControl("chkDesc"), HtmlInputCheckBox).Checked = False
                Else
                    CType(rptItemSelection.Items(i).FindControl("chkDesc"), HtmlInputCheckBox).Checked = True
                End If
                ' hdnsaved "1" flags the row as already stored, and hdnPtcSlno carries the entry's
                ' serial, which SaveData copies into Ptc_SlNo when it updates or releases the
                ' entry.
                CType(rptItemSelection.Items(i).FindControl("hdnsaved"), HtmlInputHidden).Value = "1"
                CType(rptItemSelection.Items(i).FindControl("hdnPtcSlno"), HtmlInputHidden).Value = chkDt.Rows(0)("PtcSlno")
                ' The remarks box is revealed only when the entry has a start date; the test is on
                ' PtdStartDate, not on Remarks.
                If Not IsDBNull(chkDt.Rows(0)("PtdStartDate")) Then
                    CType(rptItemSelection.Items(i).FindControl("txtRemarks"), HtmlInputText).Value = IIf(IsDBNull(chkDt.Rows(0)("Remarks")), "", chkDt.Rows(0)("Remarks"))
                    CType(rptItemSelection.Items(i).FindControl("txtRemarks"), HtmlInputText).Attributes.Add("style", "width:90%;display:block")
                End If
                If Not IsDBNull(chkDt.Rows(0)("PtdStartDate")) Then
                    ' These boxes are later read by ValidatePageData and SaveData with the pattern
                    ' "dd/MM/yyyy hh:mm:ss tt", so whatever text is written here is what those
                    ' parses receive.
                    CType(rptItemSelection.Items(i).FindControl("txtFromDate"), HtmlInputText).Value = IIf(IsDBNull(chkDt.Rows(0)("PtdStartDate")), "", chkDt.Rows(0)("PtdStartDate"))
                    CType(rptItemSelection.Items(i).FindControl("txtFromDate"), HtmlInputText).Attributes.Add("style", "display:block;width:90%;")
                    CType(rptItemSelection.Items(i).FindControl("txtFromDate"), HtmlInputText).Attributes.Add("class", "Mandatory")
                End If
                If Not IsDBNull(chkDt.Rows(0)("PtdReleaseDate")) Then
                    CType(rptItemSelection.Items(i).FindControl("txtTodate"), HtmlInputText).Value = IIf(IsDBNull(chkDt.Rows(0)("PtdReleaseDate")), "", chkDt.Rows(0)("PtdReleaseDate"))
                    CType(rptItemSelection.Items(i).FindControl("txtTodate"), HtmlInputText).Attributes.Add("style", "display:block;width:90%;")
                    CType(rptItemSelection.Items(i).FindControl("txtTodate"), HtmlInputText).Attributes.Add("class", "Mandatory")
                    ' A released entry's remarks are locked, so closed entries can only be viewed.
                    CType(rptItemSelection.Items(i).FindControl("txtRemarks"), HtmlInputText).Attributes.Add("disabled", "true")
                End If
            End If
        Next
        ' Checkbox highlighting is client-side, so it has to be re-run after every rebind.
        objGen.RunScript(Me, "highLightCheckedItems();", False)
    End Sub

    ''' <summary>
    ''' Fills the header labels from the first row of the patient lookup; nothing is written when
    ''' the result is Nothing or empty. Each value is HTML-encoded before it goes into InnerHtml.
    ''' </summary>
    Public Sub FillPatientInfo(ByVal PtNo As String)
        Dim PatBll As New PatientBLL
        Dim dtPatient As New DataTable
        Dim objGenFun As New GenFunction
        dtPatient = PatBll.GetPatientById(PtNo, "", "", "", "")
        If Not IsNothing(dtPatient) Then
            If dtPatient.Rows.Count > 0 Then
                divLbl_pId.InnerHtml = HttpUtility.HtmlEncode(PtNo)
                ' Title and name are joined with a period, so "Mr" and "X" display as "Mr.X".
                divLbl_PatientName.InnerHtml = HttpUtility.HtmlEncode(Convert.ToString(dtPatient.Rows(0).Item("PTC_TITLE")) & "." & Convert.ToString(dtPatient.Rows(0).Item("PTC_PTNAME")))
                If Not IsDBNull(dtPatient.Rows(0).Item("PTC_LOADD1")) Then
                    divLbl_Address.InnerHtml = divLbl_Address.InnerHtml + " " & HttpUtility.HtmlEncode(Convert.ToString(dtPatient.Rows(0).Item("PTC_LOADD1")))
                End If
                If Not IsDBNull(dtPatient.Rows(0).Item("PTC_LOADD2")) Then
                    divLbl_Address.InnerHtml = divLbl_Address.InnerHtml + " " & HttpUtility.HtmlEncode(Convert.ToString(dtPatient.Rows(0).Item("PTC_LOADD2")))
                End If
                If Not IsDBNull(dtPatient.Rows(0).Item("PTC_LOADD3")) Then
                    divLbl_Address.InnerHtml = divLbl_Address.InnerHtml + " " & HttpUtility.HtmlEncode(Convert.ToString(dtPatient.Rows(0).Item("PTC_LOADD3")))
                End If
                If Not IsDBNull(dtPatient.Rows(0).Item("PTC_LOADD4")) Then
                    divLbl_Address.InnerHtml = divLbl_Address.InnerHtml + " " & HttpUtility.HtmlEncode(Convert.ToString(dtPatient.Rows(0).Item("PTC_LOADD4")))
                End If
                Dim gender As String
                ' Sex codes M, F and T map to their words; "O" and every other code display as
                ' "Other".
                Select Case dtPatient.Rows(0).Item("PTC_SEX")
                    Case "M"
                        gender = "Male"
                    Case "F"
                        gender = "Female"
                    Case "T"
                        gender = "Transgender"
                    Case "O"
                        gender = "Other"
                    Case Else
                        gender = "Other"
                End Select
                ' The age/gender label is written only when an age exists, so gender is never
                ' shown alone; age 34 with "M" gives "34/Male".
                If Not IsDBNull(dtPatient.Rows(0).Item("PTAGE")) Then
                    divLbl_AgeGndr.InnerHtml = HttpUtility.HtmlEncode(Convert.ToString(dtPatient.Rows(0)("PTAGE")))
                    divLbl_AgeGndr.InnerHtml = divLbl_AgeGndr.InnerHtml & "/" & gender
                End If
                If Not IsDBNull(dtPatient.Rows(0).Item("PTD_DOB")) Then
                    divLbl_DOB.InnerHtml = HttpUtility.HtmlEncode(objGenFun.GetDateString(dtPatient.Rows(0).Item("PTD_DOB"), "dd/MM/yyyy"))
                End If
                If Not IsDBNull(dtPatient.Rows(0).Item("PTC_EMAIL")) Then
                    divLbl_Email.InnerHtml = HttpUtility.HtmlEncode(Convert.ToString(dtPatient.Rows(0).Item("PTC_EMAIL")))
                End If
                If Not IsDBNull(dtPatient.Rows(0).Item("PTC_MOBILE")) Then
                    divLbl_Mobile.InnerHtml = HttpUtility.HtmlEncode(Convert.ToString(dtPatient.Rows(0).Item("PTC_MOBILE")))
                End If
                If Not IsDBNull(dtPatient.Rows(0).Item("PTC_NATIONALITY")) Then
                    divLbl_Nation.InnerHtml = HttpUtility.HtmlEncode(Convert.ToString(dtPatient.Rows(0).Item("PTC_NATIONALITY")))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the query string into hidden fields that later postbacks read back: Pt_No to
    ''' hdnPatId, DoCode to hdnDoCode, VisitNo to hdnVisitSlno and IpNo to hdnIpNo. Page_Load calls
    ''' it before GetDiseaseList, which depends on hdnPatId.
    ''' </summary>
    Public Sub CheckPatientNoSource()
        Dim str As String = ""
        Dim objVisit As New VisitBLL
        Dim visit As New VisitDto
        If Not IsNothing(Request.QueryString("Pt_No")) Then
            str = Request.QueryString("Pt_No").Trim()
            hdnPatId.Value = str
        End If
        If Not IsNothing(Request.QueryString("DoCode")) Then
            hdnDoCode.Value = Request.QueryString("DoCode").Trim()
        End If
        ' The visit lookup needs both VisitNo and DoCode, and it reads hdnPatId, so Pt_No must
        ' already have been stored above. Its VisitSlNoUnique goes into hdnVisitUniqSlno for
        ' SaveData.
        If Not IsNothing(Request.QueryString("VisitNo")) And Not IsNothing(Request.QueryString("DoCode")) Then
            hdnVisitSlno.Value = Request.QueryString("VisitNo")
            visit = objVisit.GetVisit(hdnVisitSlno.Value.Trim(), hdnPatId.Value.Trim(), Request.QueryString("DoCode"), "")
            hdnVisitUniqSlno.Value = visit.VisitSlNoUnique
        End If
        If Not IsNothing(Request.QueryString("IpNo")) Then
            hdnIpNo.Value = Request.QueryString("IpNo")
        End If
        ' The header is filled only when a non-empty trimmed patient number was supplied.
        If Not String.IsNullOrEmpty(str) Then
            FillPatientInfo(str)
        End If
    End Sub

    ''' <summary>
    ''' Returns False at the first row whose end date is not after its start date, or when the
    ''' patient has no stored entries and nothing is ticked; otherwise it returns True. Each failure
    ''' also shows a warning through RunScript.
    ''' </summary>
    Public Function ValidatePageData() As Boolean
        Dim objInfectious As New InfectiousDiseasesBLL
        Dim dt As New DataTable
        Dim objGen As New GenFunction
        Dim isValid As Boolean = False
        Dim fromDate As DateTime
        Dim toDate As DateTime

        dt = objInfectious.GetPatInfectiousDiseaseList(hdnPatId.Value.Trim(), "", "Y")
        For i = 0 To rptItemSelection.Items.Count - 1
            ' Only rows with an end date are compared, so a row with a start date only passes.
            ' ConvertToDate fills fromDate and toDate through its second argument, and the
            ' comparison uses <=, so equal start and end values fail.
            If CType(rptItemSelection.Items(i).FindControl("txtTodate"), HtmlInputText).Value <> "" Then
                objGen.ConvertToDate(CType(rptItemSelection.Items(i).FindControl("txtFromDate"), HtmlInputText).Value, fromDate, "dd/MM/yyyy hh:mm:ss tt")
                objGen.ConvertToDate(CType(rptItemSelection.Items(i).FindControl("txtTodate"), HtmlInputText).Value, toDate, "dd/MM/yyyy hh:mm:ss tt")
                If toDate <= fromDate Then
                    objGen.RunScript(Me, "ShowError('Warning','End date must be greater than Start date')", False)
                    CType(rptItemSelection.Items(i).FindControl("txtTodate"), HtmlInputText).Attributes.Add("style", "display:block")
                    CType(rptItemSelection.Items(i).FindControl("txtTodate"), HtmlInputText).Focus()
                    Return False
                End If
            End If
            ' isValid only records whether at least one box is ticked anywhere; it is used after
            ' the loop.
            If CType(rptItemSelection.Items(i).FindControl("chkDesc"), HtmlInputCheckBox).Checked = True Then
                isValid = True
            End If
        Next
        ' Any stored entry is enough to pass, so a patient with saved entries may submit with
        ' every box unticked; SaveData turns those rows into release entries.
        If dt.Rows.Count = 0 And Not isValid Then
            objGen.RunScript(Me, "ShowError('Warning','Patient has no recorded Diseases. Select atleast one')", False)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Collects DTOs in two passes and sends them in a single InsertInfectiousDisease call. Ticked
    ''' codes with no stored entry become new entries (InfectStat True, start date). Ticked stored
    ''' codes with remarks become InfectStat False updates carrying their serial. Stored codes now
    ''' unticked become release entries with end date, remarks and serial. A False result or any
    ''' exception shows the generic save error and returns False.
    ''' </summary>
    Public Function SaveData() As Boolean
        Dim objInfectious As New InfectiousDiseasesBLL
        Dim dt As New DataTable
        Dim objGen As New GenFunction
        Dim fromDate As DateTime
        Dim toDate As DateTime
        Dim prevRemarks As String = ""
        Dim existingPtcSlno As String = ""
        Dim alDisease As New List(Of InfectiousDiseasesDto)
        Dim objDisease As InfectiousDiseasesDto
        Try
            dt = objInfectious.GetPatInfectiousDiseaseList(hdnPatId.Value.Trim(), "", "Y")
            For i = 0 To rptItemSelection.Items.Count - 1
                If CType(rptItemSelection.Items(i).FindControl("chkDesc"), HtmlInputCheckBox).Checked = True Then
                    ' "Not among the patient's stored entries" is what makes a ticked row a new
                    ' entry.
                    If dt.Select("DsCode=" & CType(rptItemSelection.Items(i).FindControl("chkDesc"), HtmlInputCheckBox).Value, "").Count = 0 Then
                        objDisease = New InfectiousDiseasesDto
                        objDisease.PtNo = hdnPatId.Value
                        objDisease.VscSlNo = hdnVisitSlno.Value
                        objDisease.VscSlNoUniq = hdnVisitUniqSlno.Value
                        objDisease.IpNo = hdnIpNo.Value
                        objDisease.DsCode = CType(rptItemSelection.Items(i).FindControl("chkDesc"), HtmlInputCheckBox).Value
                        objGen.ConvertToDate(CType(rptItemSelection.Items(i).FindControl("txtFromDate"), HtmlInputText).Value, objDisease.PtdStartDate, "dd/MM/yyyy hh:mm:ss tt") 'first time start date captured
                        ' The disease type is looked up by code from the master list, and Rows(0)
                        ' expects that code to exist there.
                        objDisease.DsType = objInfectious.GetDiseaseList("", objDisease.DsCode).Rows(0).Item("DisType")
                        objDisease.DoCode = hdnDoCode.Value
                        objDisease.UserCode = Session("userCode").ToString.Trim()
                        objDisease.MultiHospitalCode = Session("HoCode").ToString.Trim()
                        ' Single quotes are doubled before the remarks are handed on.
                        objDisease.DiseaseRemarks = CType(rptItemSelection.Items(i).FindControl("txtRemarks"), HtmlInputText).Value.Replace("'", "''")
                        objDisease.InfectStat = True
                        alDisease.Add(objDisease)
                    Else
                        ' A ticked row that already has a stored entry is sent only when its
                        ' remarks box holds non-blank text; otherwise it is left out of the batch.
                        If CType(rptItemSelection.Items(i).FindControl("txtRemarks"), HtmlInputText).Value.Trim() <> "" Then
                            objDisease = New InfectiousDiseasesDto
                            objDisease.PtNo = hdnPatId.Value
                            objDisease.VscSlNo = hdnVisitSlno.Value
                            objDisease.VscSlNoUniq = hdnVisitUniqSlno.Value
                            objDisease.IpNo = hdnIpNo.Value
                            objDisease.DsCode = CType(rptItemSelection.Items(i).FindControl("chkDesc"), HtmlInputCheckBox).Value
                            objDisease.DsType = objInfectious.GetDiseaseList("", objDisease.DsCode).Rows(0).Item("DisType")
                            objDisease.DoCode = hdnDoCode.Value
                            objDisease.PtdReleaseDate = toDate
                            objDisease.UserCode = Session("UserCode").ToString.Trim()
                            objDisease.MultiHospitalCode = Session("HoCode").ToString.Trim()
                            objDisease.PtcReleaseUsCode = Session("UserCode").ToString.Trim()
                            objDisease.InfectStat = False
                            objDisease.DiseaseRemarks = CType(rptItemSelection.Items(i).FindControl("txtRemarks"), HtmlInputText).Value.Replace("'", "''")
                            objDisease.Ptc_SlNo = CType(rptItemSelection.Items(i).FindControl("hdnPtcSlno"), HtmlInputHidden).Value
                            alDisease.Add(objDisease)
                        End If
                    End If
                End If
            Next
            ' The second pass runs over the stored entries. For each one it looks for the repeater
            ' row with the same code whose box is now unticked, and Exit For stops at the first
            ' such row.
            Dim unTickFound As Boolean = False
            For Each ds As DataRow In dt.Rows
                For i = 0 To rptItemSelection.Items.Count - 1
                    prevRemarks = ""
                    ' prevRemarks and toDate are cleared before each comparison, so values from an
                    ' earlier row cannot carry into this entry.
                    toDate = Nothing
                    ' Only rows shown in the repeater can match, so when the list is filtered to
                    ' one type, stored entries of the other types are never released by this pass.
                    If ds("DsCode") = CType(rptItemSelection.Items(i).FindControl("chkDesc"), HtmlInputCheckBox).Value And CType(rptItemSelection.Items(i).FindControl("chkDesc"), HtmlInputCheckBox).Checked = False Then
                        objGen.ConvertToDate(CType(rptItemSelection.Items(i).FindControl("txtFromDate"), HtmlInputText).Value, fromDate, "dd/MM/yyyy hh:mm:ss tt")
                        objGen.ConvertToDate(CType(rptItemSelection.Items(i).FindControl("txtTodate"), HtmlInputText).Value, toDate, "dd/MM/yyyy hh:mm:ss tt")
                        prevRemarks = CType(rptItemSelection.Items(i).FindControl("txtRemarks"), HtmlInputText).Value
                        existingPtcSlno = CType(rptItemSelection.Items(i).FindControl("hdnPtcSlno"), HtmlInputHidden).Value
                        unTickFound = True
                        Exit For
                    End If
                Next
                If unTickFound Then
                    objDisease = New InfectiousDiseasesDto
                    objDisease.PtNo = hdnPatId.Value
                    objDisease.VscSlNo = hdnVisitSlno.Value
                    objDisease.VscSlNoUniq = hdnVisitUniqSlno.Value
                    objDisease.IpNo = hdnIpNo.Value
                    objDisease.DsCode = ds("DsCode")
                    objDisease.DsType = objInfectious.GetDiseaseList("", objDisease.DsCode).Rows(0).Item("DisType")
                    objDisease.DoCode = hdnDoCode.Value
                    objDisease.PtdReleaseDate = toDate
                    objDisease.UserCode = Session("UserCode").ToString.Trim()
                    objDisease.MultiHospitalCode = Session("HoCode").ToString.Trim()
                    objDisease.PtcReleaseUsCode = Session("UserCode").ToString.Trim()
                    objDisease.InfectStat = False
                    objDisease.DiseaseRemarks = prevRemarks.Replace("'", "''")
                    objDisease.Ptc_SlNo = existingPtcSlno
                    alDisease.Add(objDisease)
                    ' The flag is reset so the next stored entry starts unmatched.
                    unTickFound = False
                End If
            Next
            ' The patient number is passed along with the whole batch, so new, updated and
            ' released entries are saved in one call.
            If objInfectious.InsertInfectiousDisease(hdnPatId.Value, alDisease) Then
                Return True
            Else
                objGen.RunScript(Me, "ShowError('Error','Error while save')", False)
                Return False
            End If
        Catch ex As Exception
            objGen.RunScript(Me, "ShowError('Error','Error while save')", False)
            Return False
        End Try
    End Function

#End Region


    ''' <summary>
    ''' Shows a message in divMessage through client script, or clears and hides it when the message
    ''' is empty; with bAutoHide it fades out after 6000 ms. The script key combines a timestamp
    ''' with a random number, so several registrations in the same request get separate keys.
    ''' </summary>
    Private Sub ShowMessage(sMessage As String, Optional bAutoHide As Boolean = True)
        Dim sText As String
        If sMessage = "" Then
            sText = "$('#divMessage').html('').hide();"
        Else
            sText = "$('#divMessage').html('" & sMessage & "');$('#divMessage').show();"
            If bAutoHide Then
                sText &= "$('#divMessage').delay(6000).fadeOut('slow');"
            End If
        End If
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") & CStr(Rnd(500)), sText, True)
    End Sub
    ''' <summary>
    ''' The session is checked on every request. The first load reads the query string, binds the
    ''' full list and defaults the filter to All; "Lab" in the query sets the request page to "L"
    ''' and hides the title, and otherwise sets it to "T". CloseButton is disabled when PB is "T"
    ''' and is then hidden on first load either way.
    ''' </summary>
    Protected Sub Page_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim genFun As New GenFunction
        genFun.CheckSession()
        If Not IsPostBack Then
            If Not IsNothing(Request.QueryString("PB")) Then
                If Request("PB") = "T" Then
                    CloseButton.Disabled = True
                End If
            End If
            CheckPatientNoSource()
            GetDiseaseList()
            rdoAllD.Checked = True
            If Not IsNothing(Request.QueryString("Lab")) Then
                hdnRequestPage.Value = "L"
                genFun.RunScript(Me, "$('.TitleDisplay').hide();", True)
            Else
                hdnRequestPage.Value = "T"
            End If
            CloseButton.Visible = False
        End If
        ' This runs on postbacks too, so the highlighting is restored after every round trip.
        genFun.RunScript(Me, "highLightCheckedItems();", False)
    End Sub

    ''' <summary>
    ''' Maps the filter radio to a type code: All passes none, and the other two pass "CN" and "VL".
    ''' If no radio is set, the list is not rebound.
    ''' </summary>
    Protected Sub btnFilterSearch_ServerClick(sender As Object, e As EventArgs) Handles btnFilterSearch.ServerClick
        If rdoAllD.Checked = True Then
            GetDiseaseList()
        ElseIf rdoContD.Checked = True Then
            GetDiseaseList("CN")
        ElseIf rdoVolnrD.Checked = True Then
            GetDiseaseList("VL")
        End If
    End Sub

    ''' <summary>
    ''' Saving is blocked when CheckDischarge returns a non-empty string for the request's IpNo.
    ''' Otherwise the page is validated and then saved, in that order.
    ''' </summary>
    Protected Sub btSave_Click(sender As Object, e As EventArgs) Handles btSave.Click
        Dim objGen As New GenFunction
        Dim objIpDischarge As New Cylaza.Mediware.CAS.Domain.IPDischargeBLL
        Dim stDisDate As String

        stDisDate = objIpDischarge.CheckDischarge(Request("IpNo"))
        If stDisDate <> "" Then
            objGen.RunScript(Me, "ShowError('Warning','Patient Already Discharged');", False)
            Exit Sub
        End If

        If ValidatePageData() Then
            If SaveData() Then
                ' Rebinding after a save reloads serials and saved flags from storage, so entries
                ' just added count as existing on the next save. The radios are reset to All to
                ' match the unfiltered list.
                GetDiseaseList()
                objGen.RunScript(Me, "ShowError('Info' , 'Data saved successfully')", True)
                rdoAllD.Checked = True
                rdoContD.Checked = False
                rdoVolnrD.Checked = False
            End If
        End If

    End Sub
End Class
