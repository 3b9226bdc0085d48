Imports System.Web
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Web.Script.Services
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.IO
Imports System.Text
Imports System.Data

Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core
Imports System.Globalization

Partial Class Insurance_DLConsult
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Builds the accordion menu HTML for this page from the user's menu rows and places it in
    ''' menuContainer. It returns True on success and False after logging any exception. Each menu
    ''' group becomes a div holding a radio input, a label and an article, and each item becomes a
    ''' div whose data-url carries the target page plus the current request's patient, visit and
    ''' billing context.
    ''' </summary>
    Private Function LoadDiagnoMarkMenu() As Boolean
        Dim oMenuBLL As New MenuBLL
        Dim oDt As New DataTable
        Dim oMandatoryPageParameterSettingBLL As New MandatoryPageParameterSettingBLL
        Try
            ' Menu rows come from the session identity plus the fixed codes "IN", "D" and "DL".
            ' The loop below closes a group whenever MenuGroupId changes, so rows of one group
            ' must arrive next to each other or that group is split in two.
            oDt = oMenuBLL.GetUserMenuData(Session("HoCode"), Session("UserCode"), Session("UserName"), "IN", "D", "DL")
            Dim sb As New Text.StringBuilder
            ' prev holds the MenuGroupId of the last row written. Zero means no group has been
            ' opened yet, so group ids are expected to be positive.
            Dim prev As Integer = 0
            Dim sUrl As String = ""

            For Each row As DataRow In oDt.Select()
                ' When the group id changes, the previous group's article and div are closed
                ' before a new group opens. For rows with group ids 3, 3, 5, the first row opens
                ' group 3, the second is added to it, and the third closes group 3 and opens group
                ' 5.
                If prev <> row("MenuGroupId") Then
                    If prev > 0 Then
                        sb.AppendLine("</article>")
                        sb.AppendLine("</div>")
                    End If
                    sb.AppendLine("<div class='divMenuGroup'>")
                    ' All group radios share the name 'accordion', so selecting one group's label
                    ' deselects the others. The id 'ac-' plus the group id ties each label's for
                    ' attribute to its own radio.
                    sb.AppendLine("<input id='ac-" & row("MenuGroupId") & "' name='accordion' type='radio' />")
                    sb.AppendLine("<label class='GroupTitle' for='ac-" & row("MenuGroupId") & "'>" & row("MenuGroup") & "</label>")
                    sb.AppendLine("<article class='ac-medium'>")
                End If

                ' When the checklist check for this visit, doctor and menu returns any non-blank
                ' text, the item points to MandatoryPageAccessInfo.aspx instead of its own URL.
                If oMandatoryPageParameterSettingBLL.ValidateViaCheckList(Request("VisitNo"), Request("DoCode"), row("MenuId"), "OP").Trim.Length > 0 Then
                    sUrl = "MandatoryPageAccessInfo.aspx"
                Else
                    sUrl = row("MenuUrl")
                End If

                ' For OPIP "OP" the Diagnosis item always takes its own URL, overriding the
                ' checklist redirect above. For any other OPIP value, the text "Diagnosis" in the
                ' URL is replaced with "DischargeDiagnosis", which changes nothing if the URL is
                ' already the MandatoryPageAccessInfo one.
                If row("MenuName").ToString = "Diagnosis" Then
                    If Request("OPIP") = "OP" Then
                        sUrl = row("MenuUrl")
                    Else
                        sUrl = sUrl.Replace("Diagnosis", "DischargeDiagnosis")
                    End If
                End If

                ' The separator before Pt_No depends on whether the URL already has a query
                ' string: "&" if it contains "?", otherwise "?". Either way, every later parameter
                ' can then be appended with "&".
                If sUrl.IndexOf("?") > -1 Then
                    ' Placeholders are substituted only when the URL has a "?" and contains
                    ' "exturl" (in any case) after position 0. Replace is case-sensitive, so a
                    ' placeholder such as "@visitdate" must appear in the URL with exactly this
                    ' casing to be filled.
                    If sUrl.ToLower.IndexOf("exturl") > 0 Then
                        sUrl = sUrl.Replace("@visitdate", Request("VisitDate"))
                        sUrl = sUrl.Replace("@pt_no", Request("pt_no"))
                        sUrl = sUrl.Replace("@docode", Request("DoCode"))
                        sUrl = sUrl.Replace("@visitno", Request("VisitNo"))
                        sUrl = sUrl.Replace("@usercode", Session("UserCode"))
                        sUrl = sUrl.Replace("@username", Session("UserName"))
                        sUrl = sUrl.Replace("@HoCode", Session("HoCode"))
                    End If
                    sUrl = sUrl & "&Pt_No=" & Request("pt_no")
                Else
                    sUrl = sUrl & "?Pt_No=" & Request("pt_no")
                End If

                ' Context values are appended in this fixed order without URL encoding. Several
                ' outgoing names differ from the request keys they copy: CvSlNo is sent as cvslno,
                ' InsuranceNo as Ins_Slno, TPCODE as tpcode, the session UserCode as Uscode, and
                ' ModuleNo is sent twice, as ModuleNo and as Slno.
                sUrl = sUrl & "&VisitNo=" & Request("VisitNo")
                sUrl = sUrl & "&DoCode=" & Request("DoCode")
                sUrl = sUrl & "&VisitDate=" & Request("VisitDate")
                sUrl = sUrl & "&OPIP=" & Request("OPIP")
                sUrl = sUrl & "&cvslno=" & Request("CvSlNo")
                sUrl = sUrl & "&Uscode=" & Session("UserCode")
                sUrl = sUrl & "&MenuId=" & row("MenuId")
                sUrl = sUrl & "&Module=" & Request("Module")
                sUrl = sUrl & "&ModuleNo=" & Request("ModuleNo")
                sUrl = sUrl & "&BillNo=" & Request("BillNo")
                sUrl = sUrl & "&TopUpBill=" & Request("TopUpBill")
                sUrl = sUrl & "&topupInsSlno=" & Request("topupInsSlno")
                sUrl = sUrl & "&BillDate=" & Request("BillDate")
                sUrl = sUrl & "&CallFrom=" & Request("CallFrom")
                sUrl = sUrl & "&BillType=" & Request("BillType")
                sUrl = sUrl & "&IpNo=" & Request("IpNo")
                sUrl = sUrl & "&AdmitDate=" & Request("AdmitDate")
                sUrl = sUrl & "&DischargeDate=" & Request("DischargeDate")
                sUrl = sUrl & "&Ins_Slno=" & Request("InsuranceNo")
                sUrl = sUrl & "&Slno=" & Request("ModuleNo")
                sUrl = sUrl & "&Call=" & Request("Call")
                sUrl = sUrl & "&CallEntry=" & Request("CallEntry")
                sUrl = sUrl & "&hdnTPAScheme=" & Request("hdnTPAScheme")
                sUrl = sUrl & "&hdnPolicyName=" & Request("hdnPolicyName")
                sUrl = sUrl & "&hdnReceiverID=" & Request("hdnReceiverID")
                sUrl = sUrl & "&Page=" & Request("Page")
                sUrl = sUrl & "&tpain=" & Request("tpain")
                sUrl = sUrl & "&tpcode=" & Request("TPCODE")
                sUrl = sUrl & "&exzero=" & Request("exzero")

                ' The finished URL is HTML-attribute encoded into data-url, and the div id is the
                ' MenuId. Any item whose URL contains "exturl" gets the extra ExtUrl class next to
                ' SMenu.
                sb.AppendLine("<div id='" & row("MenuId") & "' data-url='" & HttpUtility.HtmlAttributeEncode(sUrl) & "' class='SMenu " & IIf(sUrl.ToLower.IndexOf("exturl") > 0, "ExtUrl", "") & "'>" & row("MenuName") & "</div>")

                ' Remembering this row's group lets the next iteration decide whether to close
                ' this group and open a new one.
                prev = row("MenuGroupId")
            Next

            ' This closes the last open group after the loop. If no rows were read, prev is still
            ' 0 and nothing is added.
            If prev > 0 Then
                sb.AppendLine("</article>")
                sb.AppendLine("</div>")
            End If

            ' With zero rows, the container shows a no-rights message instead of the empty builder
            ' output.
            If oDt.Rows.Count > 0 Then
                menuContainer.InnerHtml = sb.ToString
            Else
                menuContainer.InnerHtml = "<div style='margin-top:10px;padding-left:10px;font-size:12px;'>There is no menu available for you. You have no rights !</div>"
            End If

            Return True
        Catch ex As Exception
            ' The error is logged with the method name, the message and the raw request URL, and
            ' False tells the caller that the menu was not built.
            Dim oGenfunc As New GenFunction
            oGenfunc.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod.Name + " , Exception: " + ex.Message + " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Fills the patient header labels: id, name, visit or admit date, invoice, doctor, birth date,
    ''' age, contact, address, occupation, photo, insurance scheme and emergency flag. With a pt_no
    ''' in the request, it reads the registered patient record. Otherwise it reads billed details
    ''' for ModuleNo through the pharmacy layer, which uses different column names and shows fewer
    ''' fields. Any exception is logged and not rethrown.
    ''' </summary>
    Private Function LoadPatientInfo() As Boolean
        Dim oPatientBLL As New PatientBLL
        Dim oDt As New DataTable
        Dim oGenfunc As New GenFunction

        Dim oSettingBLL As New SettingsBLL
        Dim oHospSett As New HospitalSettingsDto
        Dim oCriteria As New Cylaza.Mediware.CAS.Core.Criteria

        Dim oDoc As New DoctorDto
        Dim oDocBLL As New DoctorBLL

        Dim sDocName As String = ""
        Dim oReferenceBLL As New ReferenceBLL

        Try
            ' Hospital settings are read first because the photo path below is built from
            ' WebImagePath.
            oHospSett = oSettingBLL.GetHospitalSettings
            Dim pt_no As String = Request("pt_no")

            If pt_no.Length > 0 Then
                ' Both branches read only the first row of the table they get back.
                oDt = oPatientBLL.GetPatientById(pt_no.Trim, "", "", "", "")

                lblPatientId.InnerText = oDt.Rows(0)("PT_NO")
                lblid.InnerText = oDt.Rows(0)("PT_NO")

                ' Names are shown in proper case, so an all-capitals name is displayed with only
                ' the first letter of each word capitalised.
                lblPatientName.InnerText = StrConv(oDt.Rows(0)("PTC_PTNAME"), VbStrConv.ProperCase)
                lblname.InnerText = StrConv(oDt.Rows(0)("PTC_PTNAME"), VbStrConv.ProperCase)

                ' Call decides the date caption. OPBills shows VisitDate, or hides the visit block
                ' through client script when VisitDate is empty. IPBills relabels the caption
                ' "Admit Date" and shows AdmitDate. Any other value leaves both labels as they are
                ' in the markup.
                If Request("Call") = "OPBills" Then
                    If Request("VisitDate") <> "" Then
                        lblVisitDate.InnerText = Request("VisitDate")
                    Else
                        oGenfunc.RunScript(Me, "$('#divVisitInfo').hide();", True)
                    End If
                ElseIf Request("Call") = "IPBills" Then
                    lblVDCaption.InnerText = "Admit Date"
                    lblVisitDate.InnerText = Request("AdmitDate")
                End If
                ' The invoice number is shown only for OPBills with a non-empty BillNo.
                If Request("Call") = "OPBills" Then
                    If Request("BillNo") <> "" Then
                        lblBillNo.InnerText = "Invoice No : " & Request("BillNo")
                    End If
                End If

                oCriteria.Clear()
                oCriteria.Add("DoCode", "=", Request("DoCode"), "")
                ' When no doctor matches DoCode, a new empty DoctorDto is used instead, so the
                ' name-building lines below still have an object to read from.
                oDoc = If(oDocBLL.Retrieve(oCriteria).ElementAtOrDefault(0), New DoctorDto)

                sDocName = oDoc.Salutation & " " & oDoc.DocName
                ' The qualification is appended after a comma only when it is non-empty. For
                ' example, salutation "Dr.", name "A" and qualification "MD" give "Dr. A, MD".
                If oDoc.DocQualification <> "" Then
                    sDocName = sDocName & ", " & oDoc.DocQualification
                End If
                LblDocName.InnerText = sDocName
                LblDoc.InnerText = sDocName

                Dim sdate As String
                If Not IsDBNull(oDt.Rows(0)("PTD_DOB")) Then
                    ' The birth date is formatted dd/MM/yyyy with the invariant culture, so the
                    ' text does not depend on the server's regional settings. A null date of birth
                    ' leaves no date text in either label.
                    sdate = sdate & "Date of Birth : " & CDate(oDt.Rows(0)("PTD_DOB")).ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
                End If
                lblPatientDob.InnerText = sdate
                lbldob.InnerText = sdate
                Dim sAge As String = ""
                ' The age text starts with the gender word and appends only the non-zero parts.
                ' Sex "M" with 34 years, 0 months and 5 days gives "Male/ 34Y 5D".
                sAge = GetGender(oDt.Rows(0)("PTC_SEX"))
                If oDt.Rows(0)("PTN_YEARAGE") > 0 Then
                    If sAge <> "" Then sAge = sAge & "/ "
                    sAge = sAge & oDt.Rows(0)("PTN_YEARAGE") & "Y"
                End If

                If oDt.Rows(0)("PTN_MONTHAGE") > 0 Then
                    If sAge <> "" Then sAge = sAge & " "
                    sAge = sAge & oDt.Rows(0)("PTN_MONTHAGE") & "M"
                End If

                If oDt.Rows(0)("PTN_DAYAGE") > 0 Then
                    If sAge <> "" Then sAge = sAge & " "
                    sAge = sAge & oDt.Rows(0)("PTN_DAYAGE") & "D"
                End If

                lblPatientAge.InnerText = sAge
                lblAge.InnerText = sAge
                ' The contact label shows "Contacts : " followed by the mobile number, or stays
                ' empty when the column is null. The insurance label shows the company column, or
                ' empty when it is null.
                lblPatientContact.InnerText = IIf(IsDBNull(oDt.Rows(0)("PTC_MOBILE")), "", "Contacts : " & oDt.Rows(0)("PTC_MOBILE"))
                lblpatientInsurance.InnerText = IIf(IsDBNull(oDt.Rows(0)("PTC_INSURANCECOMPANY")), "", oDt.Rows(0)("PTC_INSURANCECOMPANY"))
                sAge = ""
                If Not IsDBNull(oDt.Rows(0)("PTC_LOADD1")) Then
                    sAge = oDt.Rows(0)("PTC_LOADD1")
                End If
                If Not IsDBNull(oDt.Rows(0)("PTC_LOADD2")) Then
                    If sAge <> "" Then sAge = sAge & ", "
                    sAge = sAge & oDt.Rows(0)("PTC_LOADD2")
                End If
                If Not IsDBNull(oDt.Rows(0)("PTC_LOADD3")) Then
                    If sAge <> "" Then sAge = sAge & ", "
                    sAge = sAge & oDt.Rows(0)("PTC_LOADD3")
                End If
                If Not IsDBNull(oDt.Rows(0)("PTC_LOADD4")) Then
                    If sAge <> "" Then sAge = sAge & ", "
                    sAge = sAge & oDt.Rows(0)("PTC_LOADD4")
                End If
                If Not IsDBNull(oDt.Rows(0)("PTC_LOPIN")) Then
                    If sAge <> "" Then sAge = sAge & ", "
                    sAge = sAge & oDt.Rows(0)("PTC_LOPIN")
                End If
                sAge = sAge.Trim()
                If sAge.Length > 0 Then
                    sAge = StrConv(sAge, VbStrConv.ProperCase)
                End If
                lblPatientAddress.InnerText = sAge
                ' The occupation label is shown only when the column has a value; otherwise it is
                ' blanked and hidden.
                If Not IsDBNull(oDt.Rows(0)("OCCUPATION")) Then
                    lblPatientOccupation.Visible = True
                    lblPatientOccupation.InnerText = StrConv(oDt.Rows(0)("OCCUPATION"), VbStrConv.ProperCase)
                Else
                    lblPatientOccupation.InnerText = " "
                    lblPatientOccupation.Visible = False
                End If
                If Not IsDBNull(oDt.Rows(0)("PatientPhoto")) Then
                    ' The photo source is WebImagePath, then "\PatientPhoto\", then the stored
                    ' file name. It is set only when the column is not null; otherwise the image
                    ' keeps its markup source.
                    imgPhoto.Src = oHospSett.WebImagePath & "\PatientPhoto\" & oDt.Rows(0)("PatientPhoto")
                End If

                '--Insurance Scheme Check	
                Dim oDt1 As New DataTable
                Dim oOutPatientBLL As New OutPatientBLL
                ' A scheme code shows the scheme icon and an insurance code shows the insurance
                ' icon. When both are present, the insurance check runs second, so only the
                ' insurance icon stays visible. When neither is present, all three controls are
                ' hidden. When no row comes back, the controls keep their markup state.
                oDt1 = oOutPatientBLL.GetPtInsuranceScheme(Request("Pt_no"), Request("VisitNo"))
                If oDt1.Rows.Count > 0 Then
                    If Not IsDBNull(oDt1.Rows(0)("schemeCode")) Or Not IsDBNull(oDt1.Rows(0)("InsCode")) Then
                        lblInsuranceSchemeStat.Visible = True
                        If Not IsDBNull(oDt1.Rows(0)("schemeCode")) Then
                            imgInsStat.Visible = False
                            imgSchStat.Visible = True
                        End If
                        If Not IsDBNull(oDt1.Rows(0)("InsCode")) Then
                            imgInsStat.Visible = True
                            imgSchStat.Visible = False
                        End If
                        If Not IsDBNull(oDt1.Rows(0)("SchemeDesc")) Then
                            lblInsurSchemeName.InnerText = oDt1.Rows(0)("SchemeDesc")
                        Else
                            lblInsurSchemeName.InnerText = "-"
                        End If
                    Else
                        imgInsStat.Visible = False
                        imgSchStat.Visible = False
                        lblInsuranceSchemeStat.Visible = False
                    End If
                End If

                ' The emergency button's visibility follows the visit's emergency check, and the
                ' other branch applies the same rule.
                If oReferenceBLL.CheckEmergency(Request("VisitNo")) Then
                    btnEmergency.Visible = True
                Else
                    btnEmergency.Visible = False
                End If
            Else

                Dim opharBLL As New PharmacyBLL

                ' Without a pt_no, the patient details come from the billed record for the
                ' query-string ModuleNo. The id labels are cleared, the short id label is hidden,
                ' and the insurance text is left empty.
                oDt = opharBLL.PB_BilledDetails(Request.QueryString("ModuleNo"), False, False, "")
                lblPatientId.InnerText = ""
                lblid.InnerText = ""
                lblid.Visible = False
                lblPatientName.InnerText = StrConv(oDt.Rows(0)("HOC_PTNAME"), VbStrConv.ProperCase)
                lblname.InnerText = StrConv(oDt.Rows(0)("HOC_PTNAME"), VbStrConv.ProperCase)

                If Request("Call") = "OPBills" Then
                    If Request("VisitDate") <> "" Then
                        lblVisitDate.InnerText = Request("VisitDate")
                    Else
                        oGenfunc.RunScript(Me, "$('#divVisitInfo').hide();", True)
                    End If
                ElseIf Request("Call") = "IPBills" Then
                    lblVDCaption.InnerText = "Admit Date"
                    lblVisitDate.InnerText = Request("AdmitDate")
                End If
                If Request("Call") = "OPBills" Then
                    If Request("BillNo") <> "" Then
                        lblBillNo.InnerText = "Invoice No : " & Request("BillNo")
                    End If
                End If

                oCriteria.Clear()
                oCriteria.Add("DoCode", "=", Request("DoCode"), "")
                oDoc = If(oDocBLL.Retrieve(oCriteria).ElementAtOrDefault(0), New DoctorDto)

                sDocName = oDoc.Salutation & " " & oDoc.DocName
                If oDoc.DocQualification <> "" Then
                    sDocName = sDocName & ", " & oDoc.DocQualification
                End If
                LblDocName.InnerText = sDocName
                LblDoc.InnerText = sDocName

                ' Same age format as the registered-patient branch, but built from the BMN_
                ' columns. Gender is still read from PTC_SEX.
                Dim sAge As String = ""
                sAge = GetGender(oDt.Rows(0)("PTC_SEX"))
                If oDt.Rows(0)("BMN_YEARAGE") > 0 Then
                    If sAge <> "" Then sAge = sAge & "/ "
                    sAge = sAge & oDt.Rows(0)("BMN_YEARAGE") & "Y"
                End If

                If oDt.Rows(0)("BMN_MONTHAGE") > 0 Then
                    If sAge <> "" Then sAge = sAge & " "
                    sAge = sAge & oDt.Rows(0)("BMN_MONTHAGE") & "M"
                End If

                If oDt.Rows(0)("BMN_DAYAGE") > 0 Then
                    If sAge <> "" Then sAge = sAge & " "
                    sAge = sAge & oDt.Rows(0)("BMN_DAYAGE") & "D"
                End If

                lblPatientAge.InnerText = sAge
                lblAge.InnerText = sAge
                lblPatientContact.InnerText = IIf(IsDBNull(oDt.Rows(0)("BMC_MOBILENO")), "", "Contacts : " & oDt.Rows(0)("BMC_MOBILENO"))
                lblpatientInsurance.InnerText = ""
                sAge = ""

                ' Only two address lines are available in this branch, joined, trimmed and
                ' proper-cased the same way as above.
                If Not IsDBNull(oDt.Rows(0)("BMC_LOADD1")) Then
                    sAge = oDt.Rows(0)("BMC_LOADD1")
                End If
                If Not IsDBNull(oDt.Rows(0)("BMC_LOADD2")) Then
                    If sAge <> "" Then sAge = sAge & ", "
                    sAge = sAge & oDt.Rows(0)("BMC_LOADD2")
                End If

                sAge = sAge.Trim()
                If sAge.Length > 0 Then
                    sAge = StrConv(sAge, VbStrConv.ProperCase)
                End If
                lblPatientAddress.InnerText = sAge


                ' This branch always hides occupation, and it does not touch the photo or the
                ' insurance-scheme controls.
                lblPatientOccupation.InnerText = " "
                lblPatientOccupation.Visible = False

                If oReferenceBLL.CheckEmergency(Request("VisitNo")) Then
                    btnEmergency.Visible = True
                Else
                    btnEmergency.Visible = False
                End If


            End If
        Catch ex As Exception
            oGenfunc.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod.Name + " , Exception: " + ex.Message + " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try

    End Function
    ''' <summary>
    ''' Maps a one-letter code to a word. "O" and every other value, including an empty string, give
    ''' "Other".
    ''' </summary>
    Private Function GetGender(ByVal GenderCode As String) As String
        Dim sGender As String
        Select Case GenderCode
            Case "M"
                sGender = "Male"
            Case "F"
                sGender = "Female"
            Case "T"
                sGender = "Transgender"
            Case "O"
                sGender = "Other"
            Case Else
                sGender = "Other"
        End Select
        Return sGender
    End Function
    ''' <summary>
    ''' Runs only on the first request, not on postbacks. The session is checked first, then the
    ''' menu is built, then the patient header is filled. The menu's True or False result is not
    ''' checked, so the patient info loads even when the menu fails.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsPostBack Then
            Dim oGen As New GenFunction
            oGen.CheckSession()

            LoadDiagnoMarkMenu()

            LoadPatientInfo()
        End If
    End Sub
End Class
