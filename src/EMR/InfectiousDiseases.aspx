<%@ Page Language="VB" AutoEventWireup="false" EnableSessionState="True" Inherits="EMR_InfectiousDiseases" %>

<!DOCTYPE html PUBLIC "-//W3C//DTD XHTML 1.0 Transitional//EN" "http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd">
<html xmlns="http://www.w3.org/1999/xhtml">
<head runat="server">
    <title>Treatment Summary</title>
    <link href="../css/EMRPatientRecord.css" rel="stylesheet" type="text/css" />
    <link href="../css/NSStyle.css" rel="stylesheet" type="text/css" />
    <link href="../css/EMRStyle.css" rel="stylesheet" type="text/css" />
    <link href="../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css" rel="stylesheet"
        type="text/css" />
    <link href="../CSS/jquery.datetimepicker.css" rel="stylesheet" type="text/css" />
    <link href="../CSS/jquery-DT-pagination.css" rel="stylesheet" type="text/css" />
    <script type="text/javascript">
        var requestPageTime = '<%= Date.Now.ToString("dd/MM/yyyy hh:mm:ss tt", System.Globalization.CultureInfo.InvariantCulture) %>';
        var serverTime = '<%= Date.Now.ToString("dd/MM/yyyy hh:mm:ss tt", System.Globalization.CultureInfo.InvariantCulture) %>';
        var patientNo = '<%= Request("Pt_No") %>';
    </script>
    <script src="../node_modules/jquery/dist/jquery.min.js" type="text/javascript"></script>
    <script src="../node_modules/jquery-mousewheel/jquery.mousewheel.min.js" type="text/javascript"></script>
    <script src="../node_modules/php-date-formatter/js/php-date-formatter.min.js" type="text/javascript"></script>
    <script src="../node_modules/jquery-datetimepicker/build/jquery.datetimepicker.min.js" type="text/javascript"></script>
    <script src="InfectiousDiseases.js" type="text/javascript"></script>
    <style type="text/css">
        .checkedRow { background-color: #fff3cd; }
        .msgWarning { color: #8a6d00; }
        .msgError { color: #b00020; }
        .msgInfo { color: #00603d; }
    </style>
</head>
<body>
    <form id="form1" runat="server">
    <asp:ScriptManager ID="ScriptManager1" runat="server">
    </asp:ScriptManager>
         <asp:UpdateProgress ID="divLoadMessage" runat="server">
        <ProgressTemplate>
                <div class="divLoadStatus">
                    Processing.. Please Wait...</div>
            </ProgressTemplate>
    </asp:UpdateProgress>
        
       <div id="SummaryDiv" style="width:100%; padding:3px;box-sizing:border-box;margin-top:2px !important;" >
           
      
        <div id="divErrorMessage">
        </div>
        <asp:UpdatePanel ID="UpdatePanel1" runat="server">
            <ContentTemplate>
                <input type="hidden" id="hdnRequestPage" runat="server" />
                    <input type="hidden" id="hdnPatId" runat="server" />
                    <input type="hidden" id="hdnVisitSlno" runat="server" />
                    <input type="hidden" id="hdnVisitUniqSlno" runat="server" />
                    <input type="hidden" id="hdnIpNo" runat="server" />
                    <input type="hidden" id="hdnDoCode" runat="server" />
                    <div class="bedshift_popup_lft">
                        <div class="bedshift_popup_txt1">
                            Patient ID</div>
                        <div id="divLbl_pId" runat="server" class="bedshift_popup_txt2">
                        </div>
                        <div class="Clear">
                        </div>
                        <div class="bedshift_popup_txt1">
                            DOB
                        </div>
                        <div id="divLbl_DOB" runat="server" class="bedshift_popup_txt2">
                        </div>
                        <div class="Clear">
                        </div>
                        <div class="bedshift_popup_txt1">
                            Mobile
                        </div>
                        <div id="divLbl_Mobile" runat="server" class="bedshift_popup_txt2">
                        </div>
                        <div class="Clear">
                        </div>
                        <div class="bedshift_popup_txt1">
                            Email
                        </div>
                        <div id="divLbl_Email" runat="server" class="bedshift_popup_txt2">
                        </div>
                        <div id="divLbl_PatientName" runat="server" class="bedshift_popup_txt2">
                            &nbsp; <span></span>
                        </div>
                        <div class="Clear">
                        </div>
                        <div class="bedshift_popup_txt1">
                            Age/Gender
                        </div>
                        <div id="divLbl_AgeGndr" runat="server" class="bedshift_popup_txt2">
                        </div>
                        <div class="Clear">
                        </div>
                        <div class="bedshift_popup_txt1">
                            Address
                        </div>
                        <div id="divLbl_Address" runat="server" class="bedshift_popup_txt2">
                        </div>
                        <div class="Clear">
                        </div>
                        <div class="bedshift_popup_txt1">
                            Nationality</div>
                        <div id="divLbl_Nation" runat="server" class="bedshift_popup_txt2">
                        </div>
                </div>
                <div style="margin-top: -4px; margin-left: 346px;">
                    <input type="button" id="btnFilterSearch" runat="server" style="display: none" />
                </div>
                <div>
                    <div>
                    <table width="100%">
                    <tr>                       
                        <td style="text-align: left;width:12%;font-weight: bold;">
                         Disease Group
                        </td>
                        <td style="text-align: left;width:20%">
                                       <label for="rdoAllD">
                                              <input type="radio" name="DiseaseGroup" id="rdoAllD" class="rdoDiscType" runat="server"
                                                  />
                                              All
                                        </label>
                        </td>
                        <td style="text-align: left;width:20%">
                                       <label for="rdoContD">
                                              <input type="radio" name="DiseaseGroup" id="rdoContD" class="rdoDiscType" runat="server"
                                                  />
                                                  Contageous Notifiable
                                        </label>
                        </td>  
                        <td style="text-align: left;">
                                       <label for="rdoVolnrD">
                                              <input type="radio" name="DiseaseGroup" id="rdoVolnrD" class="rdoDiscType" runat="server"
                                                 />
                                               Voluntary Notifiable
                                        </label>
                        </td>                 
                    </tr>
                    </table>
                        <div id="div_DiseaseListChkBox" runat="server" style="margin-top: 3px;
                                border-top: 1px solid rgb(195, 193, 193);overflow-y:hidden;">
                                 <asp:Repeater ID="rptItemSelection" runat="server">
                                    <HeaderTemplate>
                                         <label style="font-size: medium"></label> o search
                                         <table width="100%"><tbody>
                                    </HeaderTemplate>
                                    <ItemTemplate>
                                  
                                    <tr>
                                    <td style="text-align:left;width:2%;"></td>
                                    <td style="text-align:left;width:2%;"><input type="checkbox" id="chkDesc" runat="Server" Value='<%# Convert.ToString(Container.DataItem("DisCode"), System.Globalization.CultureInfo.CurrentCulture) %>' /></td>
                                        <td style="text-align:left;width:30%;"><label id="lblDesc" runat="Server" style="cursor:pointer;" for="chkDesc"> <%# Convert.ToString(Container.DataItem("DisDesc"), System.Globalization.CultureInfo.CurrentCulture) %></label > </td>
                                         <td style="text-align:left;width:14%;"><input type="text" id="txtFromDate" runat="server" class="clsDate Mandatory" readonly="" style="display:none;width:90%;"/></td>
                                         <td style="text-align:left;width:17%;"><input type="text" id="txtTodate" runat="server" class="clsDate Mandatory" readonly="" style="display:none;width:90%;"/><input value="0" type="hidden" id="hdnsaved" runat="server" />
                                         <input value="0" type="hidden" id="hdnPtcSlno" runat="server" /></td>
                                         <td style="text-align:left;width:33%;"><input type="text" id="txtRemarks" runat="server" maxlength="500" style="width:90%;display:none;"/><input runat="server" type="hidden" id="hdnSavedTodate"  Value="0"/></td>
                                     </tr>
                                   </ItemTemplate>
                                    <FooterTemplate>
                                    </tbody>
                                    </table>
                                </FooterTemplate>
                                </asp:Repeater>
                            </div>

                    </div>
                </div>
                <div>
                    <table width="100%">
                        <tr>
                            <td style="text-align: left;" id="tdSaveBtn">
                                <asp:Button ID="btSave" runat="server" Text="Save[Alt+S]" CssClass="NewButton" Style=" height: 30px; width: 100px;"
                                    AccessKey="S" name="SaveButton" /></td>
                            <td>
                                <input id="CloseButton" runat="server" style=" height: 30px; width: 100px;" type="button"
                                    value="Close[Alt+O]" class="NewButton" accesskey="O" name="CloseButton" />
                            </td>
                        </tr>
                    </table>
                </div>
            </ContentTemplate>
        </asp:UpdatePanel>
    </div>
    </form>
</body>
</html>
