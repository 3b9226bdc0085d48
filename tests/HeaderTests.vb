Imports System.IO

''' <summary>The patient header (LoadPatientInfo) and its error path.</summary>
Public Class HeaderTests
    <Fact>
    Public Sub RegisteredPatientOnAnOpBill()
        ' An OP bill call with a visit date and bill number should show "Visit Date" and the
        ' invoice number.
        Dim sHtml As String = GetPage(SignIn("H1", "U1"), "pt_no=P1&DoCode=D1&VisitNo=V1&Call=OPBills&VisitDate=01/02/2026&BillNo=B7")
        For Each sText In {"<div id=""lblPatientId"" class=""BlueRTCurveBox"">P1<", ">John Smith<", "Visit Date</label>", ">01/02/2026<",
                           ">Invoice No : B7<", ">Dr. A Rao, MD<", ">Date of Birth : 06/05/1980<", ">Male/ 45Y 3M<", ">Contacts : 9876543210<",
                           ">STAR HEALTH<", ">12 Mg Road, Near City Park, Bangalore, Karnataka, 560001<", ">Clerk<",
                           "src=""../Img\PatientPhoto\p1.jpg""", "id=""imgInsStat""", "id=""btnEmergency"""}
            Assert.Contains(sText, sHtml)
        Next
        ' A visit with an insurance company shows the insurance icon and not the scheme icon.
        Assert.DoesNotContain("id=""imgSchStat""", sHtml)
    End Sub

    <Fact>
    Public Sub AdmittedPatientWithASchemeAndNoOccupation()
        ' An IP bill call shows the admit date instead of the visit date.
        Dim sHtml As String = GetPage(SignIn("H1", "U1"), "pt_no=P2&DoCode=D1&VisitNo=V3&Call=IPBills&AdmitDate=03/04/2026")
        ' A scheme visit shows the scheme icon, and a patient without a photo falls back to
        ' nophoto.png.
        For Each sText In {">Admit Date<", ">03/04/2026<", ">Mary Jones<", ">Female/ 30Y 5D<", ">Hill Street<", ">STATE HEALTH SCHEME<", "id=""imgSchStat""", "src=""../Img/nophoto.png"""}
            Assert.Contains(sText, sHtml)
        Next
        ' These are absent for this patient: the insurance icon, the occupation label, the
        ' emergency button and the date of birth.
        For Each sText In {"id=""imgInsStat""", "id=""lblPatientOccupation""", "id=""btnEmergency""", "Date of Birth"}
            Assert.DoesNotContain(sText, sHtml)
        Next
    End Sub

    <Fact>
    Public Sub WalkInBuyerFromThePharmacyBill()
        ' An empty pt_no with a pharmacy ModuleNo makes the header come from the bill's walk-in
        ' buyer, so there is no patient id label.
        Dim sHtml As String = GetPage(SignIn("H1", "U1"), "pt_no=&ModuleNo=PB9&DoCode=D1&VisitNo=V2")
        For Each sText In {">Ravi Kumar<", ">Male/ 30Y 2M<", ">Contacts : 9000000001<", ">Lane 4, Old Town<", ">Dr. A Rao, MD<"}
            Assert.Contains(sText, sHtml)
        Next
        For Each sText In {"id=""lblid""", "id=""lblPatientOccupation""", "id=""btnEmergency"""}
            Assert.DoesNotContain(sText, sHtml)
        Next
    End Sub

    <Fact>
    Public Sub UnknownPatientIsLoggedAndThePageStillRenders()
        ' A unique marker lets Single find exactly this request's line among earlier log entries.
        Dim sMarker As String = Guid.NewGuid.ToString("N")
        Dim sHtml As String = GetPage(SignIn("H1", "U1"), "pt_no=NONE&DoCode=D1&VisitNo=V1&Trace=" & sMarker)
        ' Even after the header fails, the menu still renders.
        Assert.Contains(">Complaints<", sHtml)
        Dim sLine As String = File.ReadLines(Path.Combine(Root, "logs", "ErrorLog.txt")).Single(Function(l) l.Contains(sMarker))
        ' The line must have AddToLogFile's timestamp format and name LoadPatientInfo with an
        ' IndexOutOfRangeException.
        Assert.Matches("^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d Method : LoadPatientInfo , Exception: .*IndexOutOfRangeException", sLine)
    End Sub
End Class
