Imports System.Globalization
Imports Cylaza.Mediware.CAS.SqlDataLayer

''' <summary>The page's jobs, through the started site over HTTP, as staff use it, on the seed.</summary>
Public Class PageTests
    Inherits SeededTest

    ''' <summary>
    ''' Query strings that open the page from the IP route for two admissions; SeededTest reloads
    ''' the seed before every test, so both patients start each test in the same beds.
    ''' </summary>
    Private Const AnilIP As String = "From=IP&Pt_No=0000001001&IpNo=IP26001"
    Private Const FathimaIP As String = "From=IP&Pt_No=0000001004&IpNo=IP26004"

    ''' <summary>
    ''' Signs in first and then opens the page, so the returned client already has the session and
    ''' holds the page's HTML for the postbacks that follow.
    ''' </summary>
    Private Shared Function SignedIn(ByVal sUserCode As String, ByVal sQuery As String) As PageClient
        Dim oClient As New PageClient
        oClient.SignIn(sUserCode)
        oClient.Open(sQuery)
        Return oClient
    End Function

    ''' <summary>The hidden fields the page's script fills when a bed is picked in the search.</summary>
    Private Shared Function PickedBed(ByVal sBedCode As String, Optional ByVal sAllocationFor As String = "00") As Dictionary(Of String, String)
        ' Takes the first row SearchRoom returns for the bed code, with the other three filters
        ' left empty; a code with no row makes Rows(0) throw.
        Dim oBed As DataRow = New InPatientBLL().SearchRoom("", "", "", sBedCode).Rows(0)
        ' SelAllocationFor defaults to "00", which the saves below treat as a bystander
        ' allocation; "01" moves the patient instead.
        Return New Dictionary(Of String, String) From {{"Hid_Bed_Number", oBed("BDC_NO")}, {"Hid_Bed_Code", sBedCode},
            {"Hid_Nursing_Station", oBed("NSC_DESC")}, {"Hid_Room_Type", oBed("RT_CODE")}, {"Hid_Room_TypeDesc", oBed("RTC_DESC")},
            {"Hid_Room_Category", oBed("RTC_CATEGORY")}, {"Hid_RoomTypeICU", oBed("RTC_ICU")}, {"Hid_MultiOccup", oBed("BDC_MULTIOCCUP")},
            {"SelAllocationFor", sAllocationFor}}
    End Function

    ''' <summary>The bed list's rows as "bed:allocated for".</summary>
    Private Shared Function BedList(ByVal sHtml As String) As String
        ' Pairs each bed-number label with the next allocated-for label. The match is lazy and
        ' uses Singleline so it can span line breaks. A list holding GW-01 for the patient and
        ' GW-05 for a bystander gives "GW-01:Patient,GW-05:By Stander" in page order, and an empty
        ' string when there are no rows.
        Return String.Join(",", Text.RegularExpressions.Regex.Matches(sHtml, "id=""rptBedList_\w*lblbedno_\d+""[^>]*>([^<]*)<.*?id=""rptBedList_\w*lblallocatedfor_\d+""[^>]*>([^<]*)<",
            Text.RegularExpressions.RegexOptions.Singleline).Cast(Of Text.RegularExpressions.Match).Select(Function(m) m.Groups(1).Value & ":" & m.Groups(2).Value))
    End Function

    <Test>
    Public Sub ARequestWithoutSessionEndsAtTheSignInPage()
        ' Opens the page with no sign-in, so the site redirects the client to the sign-in page
        ' with a ReturnUrl.
        Dim oClient As New PageClient
        StringAssert.Contains("Sign in", oClient.Open(AnilIP))
        StringAssert.Contains("/Login.aspx?ReturnUrl=", oClient.Url)
    End Sub

    <Test>
    Public Sub FromIPShowsThePatientAndHidesSaveWithoutAddRight()
        ' U01's page shows btSave, while U02's page at the end of this test does not.
        Dim sHtml As String = SignedIn("U01", AnilIP).Html
        For Each sShown As String In {"Anil Kumar&nbsp;,&nbsp;  <span>M/ ", ">IP26001<", ">Dr. Meera Nair<", ">First Floor Ward<", ">General Ward<", ">GW-01<", "id=""btSave"""}
            StringAssert.Contains(sShown, sHtml)
        Next
        ' Reads the admission time from the database instead of fixing it in the test. It is then
        ' formatted with the invariant culture in the same pattern the page prints.
        Dim dAdmit As DateTime = SqlHelper.GetDataTable("select ipd_date from admission where ip_no = 'IP26001'").Rows(0)(0)
        StringAssert.Contains(">" & dAdmit.ToString("dd/MM/yyyy hh:mm:ss tt", CultureInfo.InvariantCulture) & "<", sHtml)
        Assert.AreEqual("GW-01:Patient", BedList(sHtml))
        StringAssert.Contains(">Room 103<", SignedIn("U01", FathimaIP).Html)
        StringAssert.DoesNotContain("id=""btSave""", SignedIn("U02", AnilIP).Html)
    End Sub

    <Test>
    Public Sub FromLMOpensThePatientByTypedNumber()
        Dim oClient As PageClient = SignedIn("U01", "From=LM")
        ' The typed number has a trailing space and no leading zeros; the script check below
        ' expects the page to pad it to ten digits.
        oClient.PostBack("btnPatient", New Dictionary(Of String, String) From {{"txtPatientId", "1004 "}}, True)
        For Each sShown As String In {"Fathima Beevi", ">IP26004<", ">Dr. Arjun Rao<", ">PR-103<", "$('#txtPatientId').val('0000001004');"}
            StringAssert.Contains(sShown, oClient.Html)
        Next
        ' The patient's own bed comes first, followed by the bystander's.
        Assert.AreEqual("PR-103:Patient,GW-05:By Stander", BedList(oClient.Html))
        StringAssert.Contains("ShowError('Warning','Invalid patient ID');", oClient.PostBack("btnPatient", New Dictionary(Of String, String) From {{"txtPatientId", "9999"}}, True))
    End Sub

    <Test>
    Public Sub SaveAllocatesThePickedBedForTheBystanderAndOffersTheSlip()
        ' DosPrint=Y makes a successful save emit the call that opens the allotment slip.
        Dim oClient As PageClient = SignedIn("U01", AnilIP & "&DosPrint=Y")
        ' A save with no bed fields posted is refused with a warning.
        StringAssert.Contains("ShowError('Warning', 'Please Select Bed')", oClient.PostBack("btSave"))
        oClient.PostBack("btSave", PickedBed("B02"))
        StringAssert.Contains("ShowError('Info', 'Bed Successfully Allocated For By Stander ')", oClient.Html)
        Assert.AreEqual("GW-01:Patient,GW-02:By Stander", BedList(oClient.Html))
        ' The new allocation's serial is the largest rm_slno after the save, and the slip call
        ' must quote it.
        Dim iSlno As Integer = SqlHelper.GetDataTable("select max(rm_slno) from rmall").Rows(0)(0)
        StringAssert.Contains("ShowDialogRoomAllotSlip('" & iSlno & "','IP26001','B','GW-02');", oClient.Html)
    End Sub

    <Test>
    Public Sub SaveMovesThePatientAndPassesTheOldBedToTheBystander()
        Dim oClient As PageClient = SignedIn("U01", AnilIP)
        ' With "01" the patient moves to B04, and the bed list shows the old bed GW-01 passed on
        ' to the bystander.
        oClient.PostBack("btSave", PickedBed("B04", "01"))
        StringAssert.Contains("Bed Successfully Allocated For Patient", oClient.Html)
        Assert.AreEqual("GW-01:By Stander,PR-101:Patient", BedList(oClient.Html))
    End Sub

    <Test>
    Public Sub SaveRefusesAFutureDateAndADischargedAdmission()
        Dim oFields As Dictionary(Of String, String) = PickedBed("B02")
        ' Two hours past the test machine's clock, in the page's date format, so the occupied date
        ' lies in the future.
        oFields("txtOccuppiedDate") = Now.AddHours(2).ToString("dd/MM/yyyy hh:mm:ss tt", CultureInfo.InvariantCulture)
        StringAssert.Contains("Occupied date cannot be greater than current date", SignedIn("U01", AnilIP).PostBack("btSave", oFields))
        StringAssert.Contains("ShowError('Error','Patient Already Discharged');", SignedIn("U01", "From=IP&Pt_No=0000001005&IpNo=IP25005").PostBack("btSave", PickedBed("B02")))
        ' The count must still be 6, which shows that neither refused save wrote an rmall row.
        Assert.AreEqual(6, SqlHelper.GetDataTable("select count(*) from rmall").Rows(0)(0))
    End Sub

    <Test>
    Public Sub CheckBedRefusesICUForTheBystanderAndNamesASharedBedsOccupants()
        Dim oClient As PageClient = SignedIn("U01", AnilIP)
        ' With the default "00" allocation, picking B06 for the bystander draws the ICU refusal.
        StringAssert.Contains("Bystander allocation to ICU bed is not possibile", oClient.PostBack("btCheckBed", PickedBed("B06")))
        ' B05 is a shared bed that is already occupied, so the check names its occupant and calls
        ' DuplicateShow.
        oClient.PostBack("btCheckBed", PickedBed("B05"))
        StringAssert.Contains("Latha Menon", oClient.Html)
        StringAssert.Contains("DuplicateShow();", oClient.Html)
    End Sub

    <Test>
    Public Sub ASecondBystanderBedNeedsTheSpecialRight()
        ' U02 lacks the special right, so for patient 1004, who already has both a patient and a
        ' bystander bed, a further bystander save is refused.
        Dim oWithout As PageClient = SignedIn("U02", "From=LM")
        oWithout.PostBack("btnPatient", New Dictionary(Of String, String) From {{"txtPatientId", "1004"}}, True)
        StringAssert.Contains("Already allocated bed for patient/bystander", oWithout.PostBack("btSave", PickedBed("B02")))

        Dim oClient As PageClient = SignedIn("U01", FathimaIP)
        ' U01 gets the DuplicateShowByStander prompt instead, and the two postbacks that follow
        ' are its two answers.
        StringAssert.Contains("DuplicateShowByStander();", oClient.PostBack("btSave", PickedBed("B02")))
        ' Adds GW-02 as a further bystander bed and keeps GW-05.
        oClient.PostBack("btnSaveNoBystander", PickedBed("B02"))
        Assert.AreEqual("PR-103:Patient,GW-05:By Stander,GW-02:By Stander", BedList(oClient.Html))
        ' Replaces the bystander beds with B03, leaving GW-03 as the only bystander bed.
        oClient.PostBack("btnNoByStanderSave", PickedBed("B03"))
        Assert.AreEqual("PR-103:Patient,GW-03:By Stander", BedList(oClient.Html))
    End Sub

    <Test>
    Public Sub PageMethodsAnswerInJson()
        ' Page methods are called without a sign-in, and each reply is JSON wrapped in a "d"
        ' object.
        Dim oClient As New PageClient
        Assert.AreEqual("{""d"":{""pnames"":""LATHA MENON""}}", oClient.CallMethod("GetPatientOccupied", "{""bdcode"":""B05"",""hocode"":""H01""}"))
        Assert.AreEqual("{""d"":{""msg"":"""",""pk"":""1""}}", oClient.CallMethod("GetBedPackage", "{""pkCode"":""1"",""bdcode"":""B04"",""ipNo"":""IP26001""}"))
        ' The words in the message are separated by non-breaking spaces (ChrW(160)), so the
        ' expected text must use them too.
        StringAssert.Contains("""msg"":""Bed" & ChrW(160) & "not" & ChrW(160) & "under Package""", oClient.CallMethod("GetBedPackage", "{""pkCode"":""1"",""bdcode"":""B06"",""ipNo"":""IP26001""}"))
    End Sub

    <Test>
    Public Sub SearchBedListsFreeOrSharedBedsOfTheSearchAndRoomType()
        Dim oClient As New PageClient
        ' Searching "gw" with no room type finds the free bed GW-02. It excludes GW-01, which the
        ' patient occupies, and PR-101, whose number the search text does not match.
        Dim sFound As String = oClient.CallMethod("SearchBed", "{""search"":""gw"",""rtCode"":""""}")
        StringAssert.Contains("""bedno"":""GW-02""", sFound)
        StringAssert.DoesNotContain("GW-01", sFound)
        StringAssert.DoesNotContain("PR-101", sFound)
        ' Filtering by room type SHR alone returns SR-102 and drops GW-02.
        sFound = oClient.CallMethod("SearchBed", "{""search"":"""",""rtCode"":""SHR""}")
        StringAssert.Contains("""bedno"":""SR-102""", sFound)
        StringAssert.DoesNotContain("GW-02", sFound)
    End Sub
End Class
