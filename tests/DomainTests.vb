Imports System.Globalization
Imports Cylaza.Mediware.CAS.SqlDataLayer

''' <summary>The rules the page's jobs rest on, called as the page calls them, on the seed.</summary>
Public Class DomainTests
    Inherits SeededTest

    ''' <summary>
    ''' InPatientBLL keeps no fields, so one instance serves every test.
    ''' </summary>
    Private ReadOnly _inPatient As New InPatientBLL

    ''' <summary>
    ''' The date probes are placed relative to this seeded admission date.
    ''' </summary>
    Private Shared Function AdmissionDate(ByVal sIpNo As String) As DateTime
        Return SqlHelper.GetDataTable("select ipd_date from admission where ip_no = @p0", sIpNo).Rows(0)(0)
    End Function

    ''' <summary>
    ''' PtNo is read from the admission, and the empty pkCode becomes a null pk_code through nullif
    ''' in the insert.
    ''' </summary>
    Private Shared Function Allocation(ByVal sIpNo As String, ByVal sOccupBy As String, ByVal sBedNo As String) As BedAllocationDto
        Return New BedAllocationDto With {.IpNo = sIpNo, .PtNo = SqlHelper.GetDataTable("select pt_no from admission where ip_no = @p0", sIpNo).Rows(0)(0), .BedNo = sBedNo,
            .AllocationType = sOccupBy, .UserCode = "U01", .RoomType = "GEN", .MultiHospitalCode = "H01",
            .RoomCategory = "WARD", .pkCode = "", .INSMODULE = "WEBIP", .UPDMODULE = "WEBIP", .OccupyDate = Now.AddMinutes(-5)}
    End Function

    ''' <summary>
    ''' Rows follow rm_slno, and DataRow lookups ignore case, so BED_NO finds bed_no.
    ''' </summary>
    Private Function HeldBeds(ByVal sIpNo As String) As String
        Return String.Join(",", _inPatient.GetBedDetailsOfPatientByIpNo(sIpNo).Rows.Cast(Of DataRow).Select(Function(r) r("BED_NO") & ":" & r("RMC_OCCUPBY")))
    End Function

    <Test>
    Public Sub CheckOccupDateAnswersEachRule()
        Dim dAdmit As DateTime = AdmissionDate("IP26001")
        ' One minute before admission gives LA; thirty minutes after gives LL, since the seed
        ' holds a later occupied date.
        Assert.AreEqual("LA", _inPatient.CheckOccupDate(dAdmit.AddMinutes(-1), "IP26001"))
        Assert.AreEqual("LL", _inPatient.CheckOccupDate(dAdmit.AddMinutes(30), "IP26001"))
        ' 25 hours back gives LG while 23 hours back passes, so the grace hours lie between the
        ' two; an unknown admission gives ER.
        Assert.AreEqual("LG", _inPatient.CheckOccupDate(Now.AddHours(-25), "IP26001"))
        Assert.AreEqual("", _inPatient.CheckOccupDate(Now.AddHours(-23), "IP26001"))
        Assert.AreEqual("ER", _inPatient.CheckOccupDate(Now, "IP99999"))
    End Sub

    <Test>
    Public Sub SaveBedAllocationGivesTheBystanderABed()
        Dim oDto As BedAllocationDto = Allocation("IP26001", "B", "GW-02")
        ' With the default True, a bystander save runs neither update, so the patient keeps GW-01.
        Assert.AreEqual("True", _inPatient.SaveBedAllocation(oDto))
        Dim dt As DataTable = SqlHelper.GetDataTable("select bd_code, rmc_occupby, us_code, rmc_insmodule from rmall where rm_slno = @p0", CInt(oDto.Slno))
        ' Bed number GW-02 resolves to bed code B02.
        Assert.AreEqual("B02|B|U01|WEBIP", String.Join("|", dt.Rows(0).ItemArray))
        Assert.AreEqual("GW-01:P,GW-02:B", HeldBeds("IP26001"))
    End Sub

    <Test>
    Public Sub SaveBedAllocationRefusesAnOccupiedBedUnlessShared()
        ' A held bed stops the save before the insert, and the transaction is never committed.
        StringAssert.Contains("occupied", _inPatient.SaveBedAllocation(Allocation("IP26001", "B", "GW-05")))
        StringAssert.Contains("occupied", _inPatient.SaveBedAllocation(Allocation("IP26001", "B", "SR-102")))
        StringAssert.Contains("does not exist", _inPatient.SaveBedAllocation(Allocation("IP26001", "B", "XX-1")))
        ' With Y the bed takes a second holder; the names follow rm_slno, earlier holder first.
        Assert.AreEqual("True", _inPatient.SaveBedAllocation(Allocation("IP26001", "B", "SR-102"), "Y"))
        Assert.AreEqual(2, _inPatient.GetRmallDetails("B05").Rows.Count)
        Assert.AreEqual("LATHA MENON,ANIL KUMAR", String.Join(",", New IPAdmissionBLL().GetOccupiedBedDetails("B05", "H01").Rows.Cast(Of DataRow).Select(Function(r) r(0))))
    End Sub

    <Test>
    Public Sub PatientShiftPassesTheOldBedToTheBystanderOrReleasesIt()
        Dim oDto As BedAllocationDto = Allocation("IP26001", "P", "PR-101")
        oDto.RoomType = "PVT"
        oDto.newByStandRoomType = "PVT"
        ' GW-01 passes to the bystander with rt_code PVT, which the room type label shows because
        ' it is read through m.rt_code.
        Assert.AreEqual("True", _inPatient.SaveBedAllocation(oDto))
        Assert.AreEqual("GW-01:B,PR-101:P", HeldBeds("IP26001"))
        Assert.AreEqual("Private Room", _inPatient.GetBedDetailsOfPatientByIpNo("IP26001").Rows(0)("Room_Type"))

        ' With False the old bed is released, so B07 has no current holder.
        Assert.AreEqual("True", _inPatient.SaveBedAllocation(Allocation("IP26003", "P", "GW-02"), "N", False))
        Assert.AreEqual("GW-02:P", HeldBeds("IP26003"))
        Assert.AreEqual(0, _inPatient.GetRmallDetails("B07").Rows.Count)
    End Sub

    <Test>
    Public Sub BystanderSaveWithoutKeepingReleasesTheBystandersOldBed()
        ' A bystander save with False releases only the bystander's earlier beds; the patient's
        ' PR-103 stays.
        Assert.AreEqual("True", _inPatient.SaveBedAllocation(Allocation("IP26004", "B", "GW-03"), "N", False))
        Assert.AreEqual("PR-103:P,GW-03:B", HeldBeds("IP26004"))
    End Sub

    <Test>
    Public Sub GetPackageBedAvailAnswersCoveredExhaustedOrNot()
        Dim oBedShift As New BedShiftListBLL
        ' Under package 1, B04's room type is covered with days left, B02's days are spent, and
        ' B06's room type is not covered.
        Assert.AreEqual(1, oBedShift.GetPackageBedAvail("1", "B04", "IP26001"))
        Assert.AreEqual(-1, oBedShift.GetPackageBedAvail("1", "B02", "IP26001"))
        Assert.AreEqual(0, oBedShift.GetPackageBedAvail("1", "B06", "IP26001"))
    End Sub

    <Test>
    Public Sub CheckDischargeSpeaksOnlyForADischargedAdmission()
        Dim oDischarge As New IPDischargeBLL
        Assert.AreEqual("", oDischarge.CheckDischarge("IP26001"))
        ' Nothing becomes a null parameter, which matches no row.
        Assert.AreEqual("", oDischarge.CheckDischarge(Nothing))
        StringAssert.StartsWith("Patient discharged", oDischarge.CheckDischarge("IP25005"))
    End Sub

    <Test>
    Public Sub GetCurrentDateIsTextInThePagesFormat()
        Dim sNow As String = _inPatient.GetCurrentDate().Rows(0)("CurrentDate")
        Dim dNow As DateTime
        ' The to_char text must parse with the matching .NET pattern and lie within a minute of
        ' this machine's clock.
        Assert.IsTrue(DateTime.TryParseExact(sNow, "dd/MM/yyyy hh:mm:ss tt", CultureInfo.InvariantCulture, DateTimeStyles.None, dNow), sNow)
        Assert.That(dNow, Iz.EqualTo(Now).Within(TimeSpan.FromMinutes(1)))
    End Sub

    <Test>
    Public Sub PatientNumberConvertPadsDigitsOnly()
        Dim oPatient As New PatientBLL
        ' A value of digits only is trimmed and padded to ten; a value with a letter is
        ' upper-cased but not padded.
        Assert.AreEqual("0000001001", oPatient.PatientNumberConvert(" 1001 "))
        Assert.AreEqual("AB12", oPatient.PatientNumberConvert("ab12"))
    End Sub

    <Test>
    Public Sub RightsLookupsTellEachUsersRights()
        Dim oProfile As New UserProfileDAL
        ' U01 holds the add right on BEDALLOCATION and U02 does not; the menu query ignores the
        ' user name and parent arguments.
        Assert.IsTrue(oProfile.GetUserRightsByUniqueid("U01", "IP", "BEDALLOCATION", "H01").Add)
        Assert.IsFalse(oProfile.GetUserRightsByUniqueid("U02", "IP", "BEDALLOCATION", "H01").Add)
        Dim oMenu As New MenuBLL
        Assert.AreEqual("BEDALLOCMULTIBYSTNDER", oMenu.GetUserMenuData("H01", "U01", "", "NS", "S", "").Rows(0)("CMENU_UNIQUEID"))
        Assert.AreEqual("BEDTRANSFER", oMenu.GetUserMenuData("H01", "U02", "", "NS", "S", "").Rows(0)("CMENU_UNIQUEID"))
    End Sub
End Class
