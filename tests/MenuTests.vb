Imports System.Text.RegularExpressions

''' <summary>The signed-in user's menu (LoadDiagnoMarkMenu).</summary>
Public Class MenuTests
    ''' <summary>
    ''' This is the OP visit query shared by the menu tests.
    ''' </summary>
    Private Const Visit As String = "pt_no=P1&DoCode=D1&VisitNo=V1&VisitDate=01/02/2026&Call=OPBills"

    <Fact>
    Public Sub GroupsItemsAndTheirLinks()
        Dim sHtml As String = GetPage(SignIn("H1", "U1"), Visit & "&OPIP=OP")
        ' The regex collects group titles and item names in page order: one group, then five
        ' items.
        Dim oNames = Regex.Matches(sHtml, "class='(GroupTitle|SMenu[^']*)'[^>]*>([^<]*)<").Cast(Of Match).Select(Function(m) m.Groups(2).Value)
        Assert.Equal({"Consultation", "Complaints", "Diagnosis", "Orders", "Prescription", "Lab Report"}, oNames)
        ' Each data-url carries the visit, the user code and the item's MenuId.
        Assert.Contains("data-url='Complaints.aspx?Pt_No=P1&amp;VisitNo=V1&amp;DoCode=D1&amp;VisitDate=01/02/2026&amp;OPIP=OP&amp;cvslno=&amp;Uscode=U1&amp;MenuId=3&amp;", sHtml)
        Assert.Contains("data-url='Diagnosis.aspx?Mode=1&amp;Pt_No=P1&amp;", sHtml)
        ' An external item gets short parameter names and the ExtUrl class.
        Assert.Contains("data-url='Report.aspx?exturl=1&amp;vd=01/02/2026&amp;pt=P1&amp;dc=D1&amp;vn=V1&amp;uc=U1&amp;un=Admin&amp;ho=H1&amp;Pt_No=P1&amp;", sHtml)
        Assert.Contains("class='SMenu ExtUrl'>Lab Report<", sHtml)

        sHtml = GetPage(SignIn("H1", "U1"), Visit & "&OPIP=IP")
        ' Under IP, the diagnosis item points to DischargeDiagnosis.
        Assert.Contains("data-url='DischargeDiagnosis.aspx?Mode=1&amp;Pt_No=P1&amp;", sHtml)
    End Sub

    <Fact>
    Public Sub ItemWithAnUnmetChecklistLinksToTheAccessInfoPage()
        Dim oClient = SignIn("H1", "U1")
        Try
            ' Neither nothing recorded nor Vitals alone is enough, so Prescription still links to
            ' the access info page.
            For Each sItem In {"", "Vitals"}
                If sItem <> "" Then Sql("INSERT INTO checklistrecord VALUES ('V1', 'D1', '" & sItem & "')")
                Assert.Matches("data-url='MandatoryPageAccessInfo\.aspx\?Pt_No=P1&amp;[^']*&amp;MenuId=1&amp;[^']*'[^>]*>Prescription<", GetPage(oClient, Visit))
            Next
            Sql("INSERT INTO checklistrecord VALUES ('V1', 'D1', 'Allergies')")
            ' Only once Allergies is also recorded does the item link straight to
            ' Prescription.aspx.
            Assert.Contains("data-url='Prescription.aspx?Pt_No=P1&amp;", GetPage(oClient, Visit))
        Finally
            ' This runs even if an assertion fails, so later tests start with no records.
            Sql("DELETE FROM checklistrecord")
        End Try
    End Sub

    <Fact>
    Public Sub UserWithNoRightsInThisHospitalIsTold()
        ' U2 has no rights in H1, so the message shows instead of a menu.
        Assert.Contains("There is no menu available for you. You have no rights !", GetPage(SignIn("H1", "U2"), Visit))
    End Sub
End Class
