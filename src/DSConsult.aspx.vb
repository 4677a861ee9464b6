Imports System.Reflection
Imports System.Web.UI
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain

''' <summary>
''' Renders the discharge-summary consultation page for one inpatient, driven by query-string values
''' (pt_no, IpNo, DoCode, AdmitDate, CvSlno, TrSlno) and session values. On the first request it
''' checks the session, then does four things: it builds the user's menu as an HTML accordion, fills
''' the patient header from patient, doctor, bed and insurance lookups, opens pinned panels
''' according to doctor settings, and renders the allergy table. On postback, the refresh buttons
''' rebuild only the allergy and patient sections. Client-side effects go through RunScript, which
''' registers script blocks with ScriptManager under per-call keys. Each loader catches and logs its
''' own exceptions, so a failing section does not stop the others from loading.
''' </summary>
Public Class DischargeSummary_DSConsult
    Inherits System.Web.UI.Page

    Protected WithEvents ScriptManager1 As Global.System.Web.UI.ScriptManager
    Protected WithEvents menuContainer As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents btnDSUser As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents lblVisitDate As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents updateProgress1 As Global.System.Web.UI.UpdateProgress
    Protected WithEvents imgPhoto As Global.System.Web.UI.HtmlControls.HtmlImage
    Protected WithEvents lblPatientId As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblPatientName As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblPatientAge As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblPatientOccupation As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblPatientDob As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblPatientContact As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblpatientInsurance As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblPatientAddress As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents LblDocName As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblBedNumber As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblInsurSchemeName As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents imgInsStat As Global.System.Web.UI.HtmlControls.HtmlImage
    Protected WithEvents imgSchStat As Global.System.Web.UI.HtmlControls.HtmlImage
    Protected WithEvents lblInsuranceSchemeStat As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents txtRemarks As Global.System.Web.UI.HtmlControls.HtmlTextArea
    Protected WithEvents DivRemarks As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents btnRefreshAllergy As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents btnRefreshPatientInfo As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents DivAlergy As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents UpdPanelAllergy As Global.System.Web.UI.UpdatePanel
    ''' <summary>
    ''' Second set of header labels; LoadPatientInfo writes the same id, name, DOB, age and bed
    ''' values here as into the lblPatient* labels.
    ''' </summary>
    Protected WithEvents lblid As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblname As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblBedNo As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lbldob As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblAge As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    ''' <summary>
    ''' Receives the trimmed DoCode from the request, so the value posts back with the form.
    ''' </summary>
    Protected WithEvents hdnDocCode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents DsConsult As Global.System.Web.UI.HtmlControls.HtmlForm

    ''' <summary>
    ''' Runs the loaders only on the first request. CheckSession comes before any loader reads
    ''' Session values. Postbacks skip this block, and the refresh button handlers reload their own
    ''' sections.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsPostBack Then
            Dim objFun As New GenFunction
            objFun.CheckSession()

            LoadDoctorsMenu()
            LoadPatientInfo()
            FixPanels()
            LoadAllergies()
        End If

    End Sub

    ''' <summary>
    ''' Builds the menu HTML from the GetUserMenuData rows. Returns True once the container is
    ''' filled, or False if anything throws (the error is logged). Rows must arrive grouped by
    ''' MenuGroupId: a group wrapper opens whenever the id differs from the previous row's, so a
    ''' group split across non-adjacent rows is rendered twice.
    ''' </summary>
    Private Function LoadDoctorsMenu() As Boolean
        Dim objMenu As New MenuBLL
        Dim objMandatoryPageParameterSettingBLL As New MandatoryPageParameterSettingBLL
        Dim dtMenuData As New DataTable
        Dim objFun As New GenFunction
        Dim MenuContentSb As New System.Text.StringBuilder
        Dim isLoaded As Boolean = False
        ' Starts at 0, which the loop treats as "no group open yet". This relies on real group ids
        ' being greater than 0.
        Dim CurrentMenuGroupId As Integer

        Dim MenuUrl As String = ""
        Dim MandatoryPageName() As String = Nothing

        Try
            dtMenuData = objMenu.GetUserMenuData(CType(Session("HoCode"), String), CType(Session("UserCode"), String), CType(Session("UserName"), String), "DS", "E", "PM")

            For Each dr As DataRow In dtMenuData.Select
                ' On a group change, closes the previous group's article and div only if one was
                ' opened, then opens the new group.
                If CurrentMenuGroupId <> dr.Item("MenuGroupId") Then

                    If CurrentMenuGroupId > 0 Then
                        MenuContentSb.AppendLine("</article>")
                        MenuContentSb.AppendLine("</div>")
                    End If

                    MenuContentSb.AppendLine("<div class='divMenuGroup'>")
                    ' All the radio inputs share the name 'accordion', so checking one group's
                    ' radio unchecks the others. Each label's for attribute ties the title to its
                    ' radio through the 'ac-' id.
                    MenuContentSb.AppendLine("<input id='ac-" & dr.Item("MenuGroupId") & "' name='accordion' type='radio' />")
                    MenuContentSb.AppendLine("<label class='GroupTitle' for='ac-" & dr.Item("MenuGroupId") & "'>" & dr.Item("MenuGroup") & "</label>")
                    MenuContentSb.AppendLine("<article class='ac-medium'>")
                End If

                MenuUrl = CStr(dr.Item("MenuUrl"))

                ' If the stored URL already has a query string, parameters are appended with '&';
                ' otherwise '?' starts it. Example: "Page.aspx" becomes
                ' "Page.aspx?Pt_No=P1&IpNo=I1&DoCode=...".
                If MenuUrl.IndexOf("?") > -1 Then

                    ' Placeholder substitution happens only for URLs that contain '?' and also
                    ' contain "exturl" (case-insensitive) after the first character. Replace is
                    ' case-sensitive, so tokens such as @pt_no must match these spellings exactly.
                    If MenuUrl.ToLower.IndexOf("exturl") > 0 Then
                        MenuUrl = MenuUrl.Replace("@AdmitDate", Request("AdmitDate"))
                        MenuUrl = MenuUrl.Replace("@pt_no", Request("pt_no"))
                        MenuUrl = MenuUrl.Replace("@DoCode", Request("DoCode"))
                        MenuUrl = MenuUrl.Replace("@IpNo", Request("IpNo"))

                        MenuUrl = MenuUrl.Replace("@usercode", CStr(Session("UserCode")))
                        MenuUrl = MenuUrl.Replace("@username", CStr(Session("UserName")))
                    End If
                    ' Pt_No is appended even to substituted external URLs, so they carry both the
                    ' replaced token and the explicit parameter.
                    MenuUrl = MenuUrl & "&Pt_No=" & Request("pt_no")
                Else
                    MenuUrl = MenuUrl & "?Pt_No=" & Request("pt_no")
                End If

                ' These values are copied unchanged from this page's request, so the target page
                ' gets the same patient, admission and visit context. A missing request value is
                ' appended as an empty parameter.
                MenuUrl = MenuUrl & "&IpNo=" & Request("IpNo")

                MenuUrl = MenuUrl & "&DoCode=" & Request("DoCode")
                MenuUrl = MenuUrl & "&AdmitDate=" & Request("AdmitDate")
                MenuUrl = MenuUrl & "&CvSlno=" & Request("CvSlno")
                MenuUrl = MenuUrl & "&TrSlno=" & Request("TrSlno")

                ' Every menu link is tagged with OPIP=DS and Cmodule=DS, followed by its own
                ' MenuId.
                MenuUrl = MenuUrl & "&OPIP=DS"

                MenuUrl = MenuUrl & "&Cmodule=DS"

                MenuUrl = MenuUrl & "&MenuId=" & dr.Item("MenuId")

                ' The finished URL is attribute-encoded into data-url. The ExtUrl class is added
                ' under the same "exturl" position test used above, so client script can tell
                ' those entries apart.
                MenuContentSb.AppendLine("<div id='" & dr.Item("MenuId") & "' data-url='" & System.Web.HttpUtility.HtmlAttributeEncode(MenuUrl) & "' class='SMenu " & IIf(MenuUrl.ToLower.IndexOf("exturl") > 0, "ExtUrl", "") & "'>" & dr.Item("MenuName") & "</div>")
                CurrentMenuGroupId = dr.Item("MenuGroupId")

            Next

            ' Closes the last open group; skipped when no row opened a group.
            If CurrentMenuGroupId > 0 Then
                MenuContentSb.AppendLine("</article>")
                MenuContentSb.AppendLine("</div>")
            End If


            ' The row count, not the builder's content, decides between showing the menu and
            ' showing the no-rights message.
            If dtMenuData.Rows.Count > 0 Then
                menuContainer.InnerHtml = MenuContentSb.ToString()
            Else
                menuContainer.InnerHtml = "<div style='margin-top:10px;padding-left:10px;font-size:12px;'>There is no menu available for you. You have no rights !</div>"
            End If

            isLoaded = True
        Catch ex As Exception
            objFun.AddToLogFile("Method : " & MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            isLoaded = False
        End Try
        Return isLoaded
    End Function

    Protected Sub btnDSUser_ServerClick(sender As Object, e As EventArgs) Handles btnDSUser.ServerClick

        Dim objIPDischargeBLL As New IPDischargeBLL
        Dim dtTemp As New DataTable
        dtTemp = objIPDischargeBLL.CheckDSOpenUser(Request("Pt_No"), Request("IPNO"), Request("CvSlno"), "C")

    End Sub

    ''' <summary>
    ''' Fills the header from the first row of GetPatientById, plus doctor, bed and insurance
    ''' lookups. Any exception, such as an empty result making Rows(0) fail, is logged, and labels
    ''' not yet reached keep their previous text.
    ''' </summary>
    Private Function LoadPatientInfo() As Boolean
        Dim objPatientBLL As New PatientBLL
        Dim dt As New DataTable
        Dim IsLoaded As Boolean
        Dim objFun As New GenFunction
        Dim PtGender As String
        Dim PtDob As String
        Dim PtAddress As String
        Dim objSettingsBLL As New SettingsBLL
        Dim objhospset As New HospitalSettingsDto
        Dim Criteria As New Criteria
        Dim doctor As New DoctorDto
        Dim objdoctor As New DoctorBLL
        Dim doctorname As String = ""
        Dim dtBedInfo As New DataTable
        Dim objIPConsultBLL As New IPConsultBLL
        Try
            objhospset = objSettingsBLL.GetHospitalSettings()
            Dim pt_no As String = Request("pt_no")

            ' pt_no comes straight from the query string. When it is absent, Length throws and the
            ' Catch logs it.
            If pt_no.Length > 0 Then
                dt = objPatientBLL.GetPatientById(pt_no.Trim(), "IP", Request("IpNo"), "", "")

                lblPatientId.InnerText = CStr(dt.Rows(0).Item("PT_NO"))
                lblid.InnerText = CStr(dt.Rows(0).Item("PT_NO"))

                lblPatientName.InnerText = StrConv(CStr(dt.Rows(0).Item("PTC_PTNAME")), VbStrConv.ProperCase)
                lblname.InnerText = StrConv(CStr(dt.Rows(0).Item("PTC_PTNAME")), VbStrConv.ProperCase)
                ' PtDob stays Nothing when the column is null, so both DOB labels end up empty.
                If Not IsDBNull(dt.Rows(0).Item("PTD_DOB")) Then PtDob = objFun.GetDateString(dt.Rows(0).Item("PTD_DOB"), "dd/MM/yyyy")

                ' Looks up the doctor by the request's DoCode. The first match builds "Dr. Name,
                ' Qualification", and the comma part is dropped when the qualification is empty.
                ' With no match, the label is set to an empty string.
                Criteria.Clear()
                Criteria.Add("DoCode", "=", Request("DoCode"), "")
                doctor = objdoctor.Retrieve(Criteria).ElementAtOrDefault(0)
                If doctor IsNot Nothing Then
                    doctorname = "Dr. " + doctor.DocName
                    If doctor.DocQualification <> "" Then
                        doctorname = doctorname + ", " + doctor.DocQualification
                    End If
                End If
                LblDocName.InnerText = doctorname
                lblPatientDob.InnerText = PtDob
                hdnDocCode.Value = Request("DoCode").Trim()
                lblVisitDate.InnerText = Request("Admitdate")

                ' The bed number comes from the admission details for IpNo. With no rows, the bed
                ' labels keep their previous text.
                dtBedInfo = objIPConsultBLL.Get_IPAdmissDetails(Request("IpNo").Trim())
                If dtBedInfo IsNot Nothing AndAlso dtBedInfo.Rows.Count > 0 Then
                    lblBedNo.InnerText = "Bed No: " & dtBedInfo.Rows(0)("BEDNO")
                    lblBedNumber.InnerText = "Bed No: " & dtBedInfo.Rows(0)("BEDNO")
                End If

                ' Plain string comparison against today's date formatted dd/MM/yyyy. Any other
                ' value, including a missing VisitDate or a different date format, turns the visit
                ' box red and gives it a "Back Date Visit" tooltip, through two separate script
                ' blocks.
                If Request("VisitDate") <> objFun.GetDateString(Date.Today, "dd/MM/yyyy") Then
                    RunScript(" $(document).ready(function () {$('#divVisitInfo').css('background-color', 'rgb(245, 11, 11)');});")
                    RunScript(" $(document).ready(function () {$('#divVisitInfo').attr('title', 'Back Date Visit');});")
                End If

                lbldob.InnerText = PtDob
                ' PtDob is cleared after use; PtGender then accumulates the gender and age text.
                PtDob = ""
                PtGender = GetGender(CStr(dt.Rows(0).Item("PTC_SEX")))

                ' Builds "Gender/ nY nM nD" and skips zero parts; only the year part is preceded
                ' by "/ ". Example: sex "F" with 45 years, 3 months and 0 days gives "Female/ 45Y
                ' 3M". A 10-day-old "M" gives "Male 10D".
                If dt.Rows(0).Item("PTN_YEARAGE") > 0 Then
                    If PtGender <> "" Then PtGender = PtGender & "/ "
                    PtGender = PtGender & dt.Rows(0).Item("PTN_YEARAGE") & "Y"
                End If

                If dt.Rows(0).Item("PTN_MONTHAGE") > 0 Then
                    If PtGender <> "" Then PtGender = PtGender & " "
                    PtGender = PtGender & dt.Rows(0).Item("PTN_MONTHAGE") & "M"
                End If

                If dt.Rows(0).Item("PTN_DAYAGE") > 0 Then
                    If PtGender <> "" Then PtGender = PtGender & " "
                    PtGender = PtGender & dt.Rows(0).Item("PTN_DAYAGE") & "D"
                End If

                lblPatientAge.InnerText = PtGender
                lblAge.InnerText = PtGender
                lblPatientContact.InnerText = CStr(IIf(IsDBNull(dt.Rows(0).Item("PTC_MOBILE")), "", "Contacts : " & dt.Rows(0).Item("PTC_MOBILE")))
                lblpatientInsurance.InnerText = CStr(IIf(IsDBNull(dt.Rows(0).Item("PTC_INSURANCECOMPANY")), "", dt.Rows(0).Item("PTC_INSURANCECOMPANY")))

                ' Each non-null address part is appended with ", ". After Trim the string ends
                ' with ",", which Substring removes. Example: line one "a st" and pin "12", with
                ' the other lines null, give "a st, 12, ", then "a st, 12,", then "A St, 12" after
                ' proper-casing.
                PtAddress = ""
                If IsDBNull(dt.Rows(0).Item("PTC_LOADD1")) = False Then
                    PtAddress = CStr(dt.Rows(0).Item("PTC_LOADD1") & ", ")
                End If

                If IsDBNull(dt.Rows(0).Item("PTC_LOADD2")) = False Then
                    PtAddress = PtAddress & dt.Rows(0).Item("PTC_LOADD2") & ", "
                End If

                If IsDBNull(dt.Rows(0).Item("PTC_LOADD3")) = False Then
                    PtAddress = PtAddress & dt.Rows(0).Item("PTC_LOADD3") & ", "
                End If

                If IsDBNull(dt.Rows(0).Item("PTC_LOADD4")) = False Then
                    PtAddress = PtAddress & dt.Rows(0).Item("PTC_LOADD4") & ", "
                End If

                If IsDBNull(dt.Rows(0).Item("PTC_LOPIN")) = False Then
                    PtAddress = PtAddress & dt.Rows(0).Item("PTC_LOPIN") & ", "
                End If

                PtAddress = PtAddress.Trim
                If PtAddress.Length > 0 Then
                    PtAddress = StrConv(PtAddress.Substring(0, PtAddress.Length - 1), VbStrConv.ProperCase)
                End If

                lblPatientAddress.InnerText = PtAddress

                ' The remarks box is hidden by default and shown only when PtAlertRemarks has a
                ' value; the text is proper-cased.
                DivRemarks.Style("display") = "none"

                If IsDBNull(dt.Rows(0)("PtAlertRemarks")) = False Then
                    txtRemarks.InnerText = StrConv(CStr(dt.Rows(0)("PtAlertRemarks")), VbStrConv.ProperCase)
                    DivRemarks.Style("display") = "block"
                Else
                    txtRemarks.InnerText = ""
                    DivRemarks.Style("display") = "none"
                End If

                ' The occupation label is shown proper-cased when present and hidden when null.
                If (IsDBNull(dt.Rows(0)("OCCUPATION"))) = False Then
                    lblPatientOccupation.Visible = True
                    lblPatientOccupation.InnerText = StrConv(CStr(dt.Rows(0)("OCCUPATION")), VbStrConv.ProperCase)
                Else
                    lblPatientOccupation.InnerText = " "
                    lblPatientOccupation.Visible = False
                End If

                If (IsDBNull(dt.Rows(0)("PatientPhoto"))) = False Then
                    ' The photo path joins the hospital settings' WebImagePath, a PatientPhoto
                    ' folder and the stored file name. Without a photo, the image keeps the src
                    ' from its markup.
                    imgPhoto.Src = objhospset.WebImagePath & "\PatientPhoto\" & dt.Rows(0)("PatientPhoto")
                End If
                'insurance status
                Dim dtScheme As New DataTable
                ' insurslno takes priority over sccode: the insurance image shows when insurslno
                ' is present, otherwise the scheme image shows when sccode is. If both are null,
                ' neither image's visibility changes, but the scheme label and description are
                ' still shown.
                dtScheme = (New InPatientBLL).InsuranceScheme(Request("IpNo"), "")
                If dtScheme.Rows.Count > 0 Then
                    If Not IsDBNull(dtScheme.Rows(0)("insurslno")) Then
                        imgInsStat.Visible = True
                        imgSchStat.Visible = False
                    ElseIf Not IsDBNull(dtScheme.Rows(0)("sccode")) Then
                        imgInsStat.Visible = False
                        imgSchStat.Visible = True
                    End If
                    lblInsuranceSchemeStat.Visible = True
                    lblInsurSchemeName.InnerText = CStr(dtScheme.Rows(0)("schemedesc"))
                Else
                    lblInsuranceSchemeStat.Visible = False
                End If


            End If

        Catch ex As Exception
            objFun.AddToLogFile("Method : " & MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try

    End Function


    ''' <summary>
    ''' Reads FixedConsultPanel for the session's doctor and clicks the pin images from script: 1
    ''' clicks the dialog-title panel, 2 the patient-info panel, 3 both. Any other value does
    ''' nothing. Passing True wraps each script in a document-ready handler.
    ''' </summary>
    Private Sub FixPanels()
        Dim objDoctorSettings As New DoctorSettingsDto
        Dim objSettingsBLL As New SettingsBLL
        objDoctorSettings = objSettingsBLL.GetDoctorSettings(CStr(Session("DoCode")))
        Select Case objDoctorSettings.FixedConsultPanel
            Case 1
                RunScript("$('img','#DivDialogTitle').click();", True)
            Case 2
                RunScript("$('img','#divPinPatientInfo').click();", True)
            Case 3
                RunScript("$('img','#DivDialogTitle').click();$('img','#divPinPatientInfo').click();", True)
        End Select
    End Sub
    ''' <summary>
    ''' Renders three allergy sources into DivAlergy: coded (type "D"), codeless (type "X") and a
    ''' general entry (type ""), each retrieved with 50 as the second argument. Numbering runs
    ''' continuously across coded and codeless rows. The return value is logged-failure False.
    ''' </summary>
    Private Function LoadAllergies() As Boolean
        Dim objAllergy As New AllergiesBLL
        Dim dt As New DataTable
        Dim dtDA As New DataTable
        Dim dtX As DataTable
        Dim SbTemp As Text.StringBuilder
        Dim AlgyCount As Integer
        Dim patientalergylist As String = ""

        Dim isLoaded As Boolean
        SbTemp = New Text.StringBuilder
        AlgyCount = 0
        Try
            Dim pt_no As String = Request("pt_no")
            If pt_no.Length > 0 Then
                dt = objAllergy.RetrieveAsDt(pt_no, 50, "D") 'Getting allergy details
                dtX = objAllergy.RetrieveAsDt(pt_no, 50, "X") 'Getting codeless allergy details
                dtDA = objAllergy.RetrieveAsDt(pt_no, 50, "")
                ' The heading counts only coded and codeless rows. Example: 2 coded rows and 1
                ' codeless row show "3 Nos." and are numbered 1 to 3.
                SbTemp.Append("<h1 class='AllergyTitle'>Allergies ( " & (dt.Rows.Count + dtX.Rows.Count) & " Nos. )</h1>")

                SbTemp.Append("<div  style='max-height:100px;overflow:auto;margin-top:5px'>")
                SbTemp.Append("<table width='100%' style='word-break:break-word;'>")

                'coded allergy
                For Each DR As DataRow In dt.Select
                    If patientalergylist.Length > 0 Then patientalergylist = patientalergylist & "<br/>"
                    AlgyCount = AlgyCount + 1
                    SbTemp.Append("<tr>")
                    SbTemp.Append("<td style='padding-right:8px;vertical-align:top;border-bottom:1px solid rgb(230, 230, 230);color:gray;width:12%''>" & AlgyCount & ".")
                    SbTemp.Append("</td><td style='vertical-align:top;border-bottom:1px solid rgb(230, 230, 230)'>")
                    ' Shows the generic name with the medicine item in parentheses when present;
                    ' the text is proper-cased, then HTML-encoded.
                    SbTemp.Append(Server.HtmlEncode(StrConv(DR("GenericName") & IIf(IsDBNull(DR("MedicineItem")), "", " (" & DR("MedicineItem") & ") "), VbStrConv.ProperCase)))
                    SbTemp.Append("</td></tr>")
                Next

                'codeless allergy
                For Each DR As DataRow In dtX.Select
                    If patientalergylist.Length > 0 Then patientalergylist = patientalergylist & "<br/>"
                    AlgyCount = AlgyCount + 1
                    SbTemp.Append("<tr>")
                    SbTemp.Append("<td style='padding-right:8px;vertical-align:top;border-bottom:1px solid rgb(230, 230, 230);color:gray'>" & AlgyCount & ".")
                    SbTemp.Append("</td><td style='vertical-align:top;border-bottom:1px solid rgb(230, 230, 230)'>")
                    ' Codeless rows show the allergy type with the free-text allergy in
                    ' parentheses, encoded the same way.
                    SbTemp.Append(Server.HtmlEncode(StrConv(DR("ALGYTYPE") & " (" & DR("OTHERALLERGY") & ") ", VbStrConv.ProperCase)))
                    SbTemp.Append("</td></tr>")
                Next
                ' Only the first general row is shown, in bold and without a number. "NKA" in any
                ' letter case becomes "No Known Allergies". This row still increments AlgyCount,
                ' so a patient with only this row keeps the panel visible.
                If dtDA IsNot Nothing AndAlso dtDA.Rows.Count > 0 Then
                    SbTemp.Append("<tr>")
                    AlgyCount = AlgyCount + 1
                    SbTemp.Append("<td style='vertical-align:top;border-bottom:1px solid rgb(230, 230, 230);font-weight: bold;'>")
                    If dtDA.Rows(0)("OTHERALLERGY").ToString().ToUpper() = "NKA" Then
                        SbTemp.Append("No Known Allergies")
                    Else
                        SbTemp.Append(Server.HtmlEncode(dtDA.Rows(0)("OTHERALLERGY").ToString()))
                    End If
                    SbTemp.Append("</td></tr>")
                End If
                SbTemp.Append("</table>")

                SbTemp.Append("</div>")

                DivAlergy.InnerHtml = SbTemp.ToString()

                ' The panel is hidden when nothing was rendered. A missing pt_no throws at Length,
                ' is logged, and leaves the panel as it was.
                If AlgyCount > 0 Then
                    DivAlergy.Visible = True
                Else
                    DivAlergy.Visible = False
                End If

            End If
        Catch ex As Exception
            Dim objFun As New GenFunction
            objFun.AddToLogFile("Method : " & MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            isLoaded = False
        End Try
        Return isLoaded
    End Function

    ''' <summary>
    ''' Clears this user's access flags for the session hospital code, then checks whether any flag
    ''' remains for the patient. If one does, it returns True without setting a new flag. Otherwise
    ''' it sets a flag for this doctor, user, patient and admission and returns False. Errors are
    ''' logged and treated as False.
    ''' </summary>
    Private Function PatientInfoAccessedCheck() As Boolean
        Dim objPatientBLL As New PatientBLL()
        Dim dt As New DataTable
        Try

            objPatientBLL.RemoveFlagPatientInfoAccess(CStr(Session("UserCode")), CStr(Session("HoCode")), "")

            dt = objPatientBLL.GetFlagPatientInfoAccess(Request("pt_no"))
            If dt.Rows.Count > 0 Then
                Return True

            End If
            objPatientBLL.SetFlagPatientInfoAccess(CStr(Session("DoCode")), CStr(Session("UserCode")), Request("PT_NO"), Request("IpNo"))
            Return False
        Catch ex As Exception
            Dim objFun As New GenFunction
            objFun.AddToLogFile("Method : " & MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' This function executes the script which passed through string based parameter
    ''' </summary>
    ''' <param name="Script">Script to be executed, could javascript or jquery script.</param>
    ''' <param name="addScriptTag">Determine to add scripttag into script or not, by default this value is false.</param>
    ''' <remarks>
    ''' object.RunScript("$('.divTest').animate({width : '500px'},'slow');",True)
    ''' </remarks>
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        ' Despite the parameter name, True wraps the script in a jQuery document-ready handler.
        ' The script tags themselves come from the final True passed to RegisterClientScriptBlock.
        If addScriptTag Then
            Script = "$(document).ready(function() {   " & Script & "});"
        End If
        ' The key joins the current time, to the second, with the next Rnd value. This gives
        ' blocks registered in one request distinct keys, because ScriptManager skips a block
        ' whose type and key are already registered.
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script, True)
    End Sub

    Protected Sub btnRefreshAllergy_ServerClick(sender As Object, e As EventArgs) Handles btnRefreshAllergy.ServerClick
        ' Reloads the allergies and then the patient header; the menu is not rebuilt on this
        ' postback.
        LoadAllergies()
        LoadPatientInfo()
    End Sub

    Protected Sub btnRefreshPatientInfo_ServerClick(sender As Object, e As EventArgs) Handles btnRefreshPatientInfo.ServerClick
        LoadPatientInfo()
    End Sub

    ''' <summary>
    ''' Maps single-letter codes case-sensitively. "O" and any unknown code, including a lowercase
    ''' letter or an empty string, give "Other", so the result is never empty.
    ''' </summary>
    Private Function GetGender(ByVal GenderCode As String) As String
        Select Case GenderCode
            Case "M"
                GetGender = "Male"
            Case "F"
                GetGender = "Female"
            Case "T"
                GetGender = "Transgender"
            Case "O"
                GetGender = "Other"
            Case Else
                GetGender = "Other"
        End Select

    End Function
End Class
