Imports System.Web
Imports System.Web.Services
Imports System.Text
Imports System.Web.Services.Protocols
Imports System.IO
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core
Imports System.Math

Partial Class NS_BedAllocation
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState
    ''' <summary>
    ''' Shared helper used across the page for RunScript calls, log entries and date formatting;
    ''' several methods still create their own GenFunction instead of using this one.
    ''' </summary>
    Dim _genFun As New GenFunction
    ''' <summary>
    ''' Builds a jQuery snippet that fills and shows #divMessage, or clears and hides it when the
    ''' message is empty. When bAutoHide is True the box fades out 6000 ms after being shown. The
    ''' message text goes into the script as it stands.
    ''' </summary>
    Private Sub ShowMessage(ByVal sMessage As String, Optional ByVal bAutoHide As Boolean = True)
        Dim sScript As String
        If sMessage = "" Then
            sScript = "$('#divMessage').html('').hide();"
        Else
            sScript = "$('#divMessage').html('" & sMessage & "');"
            sScript = sScript & "$('#divMessage').show();"
            If bAutoHide Then sScript = sScript & "$('#divMessage').delay(6000).fadeOut('slow');"
        End If
        _genFun.RunScript(Me, sScript)
    End Sub

    ''' <summary>
    ''' Fills the patient header from one of two sources. With sFrom "LM" it reads the ID typed into
    ''' txtPatientId. Any other value reads Pt_No, IpNo, AdmitDate and DoCode from the request. It
    ''' then looks up name, gender and age by patient number, and bed details by IP number.
    ''' Page_Load calls it on every request, so the header is rebuilt on each postback.
    ''' </summary>
    Private Sub LoadPatientInfo(Optional ByVal sFrom As String = "")
        Dim sAdmitDate As String
        Dim sPtName As String = ""
        Dim oPatientBLL As New Cylaza.Mediware.CAS.Domain.PatientBLL
        Dim sBedNumber, sGenderAge, sDoctorName, sIPNumber, sPatientNo, sNursingStation As String
        Dim oIPDetails, oBedDetails As New DataTable
        Dim oInPatientBLL As New Cylaza.Mediware.CAS.Domain.InPatientBLL
        Dim sRoomtype, sRoom As String
        Dim oPatientDetails As New DataTable
        Dim oGenFunction As New GenFunction

        If sFrom = "LM" Then
            If txtPatientId.Value.Trim() <> "" Then
                ' The typed ID is normalised by PatientNumberConvert and written back, so later
                ' lookups and SaveBedAllocation use the converted form.
                txtPatientId.Value = oPatientBLL.PatientNumberConvert(txtPatientId.Value.Trim())

                ' Echoes the converted ID to the client input after document ready, encoded for a
                ' JavaScript string literal.
                oGenFunction.RunScript(Me, "$('#txtPatientId').val('" + HttpUtility.JavaScriptStringEncode(txtPatientId.Value) + "');", True)

                oPatientDetails = oPatientBLL.GetPatientIPDetails(txtPatientId.Value.Trim())
                ' With no admission row, sPatientNo and sIPNumber stay unset, so both lookup
                ' blocks below are skipped after the warning.
                If oPatientDetails.Rows.Count > 0 Then
                    sPatientNo = oPatientDetails.Rows(0).Item("PT_NO")
                    sIPNumber = oPatientDetails.Rows(0).Item("IP_NO")
                    sAdmitDate = _genFun.GetDateString((oPatientDetails.Rows(0).Item("IPD_DATE")), "dd/MM/yyyy hh:mm:ss tt")
                    sDoctorName = oPatientDetails.Rows(0).Item("DO_CODE")

                Else
                    oGenFunction.RunScript(Me, "ShowError('Warning','Invalid patient ID');", True)
                    oGenFunction.RunScript(Me, "$('#txtPatientId').val('');", True)
                End If
            Else
                ' An empty ID box in "LM" mode blanks the header fields. Both numbers stay unset,
                ' so nothing further is loaded.
                Div_Patient_ID.InnerText = ""
                Div_Admission_Date.InnerText = ""
                Div_IP_Number.InnerText = ""
                Div_Patient_Name.InnerHtml = ""
                Div_Admission_Date.InnerText = String.Empty
                Div_Doctor_Name.InnerText = String.Empty
            End If
        Else
            sPatientNo = Request("Pt_No")
            ' hfPatientID keeps the query-string patient number for the client side.
            hfPatientID.Value = Request("Pt_No")
            sIPNumber = Request("IpNo")
            sAdmitDate = Request("AdmitDate")
            sDoctorName = Request("DoCode")
        End If
        Try
            ' Patient details are loaded only when a patient number is known. Row 0 is read
            ' without a count check; an empty result throws, and the Catch below logs it.
            If Not String.IsNullOrEmpty(sPatientNo) Then

                oIPDetails = oPatientBLL.GetPatientById(sPatientNo)
                Div_Patient_ID.InnerText = sPatientNo

                ' Double dots in the stored name are collapsed to one before proper-casing, so
                ' "JOHN..SMITH" becomes "John.Smith".
                sPtName = StrConv(oIPDetails.Rows(0).Item("PTC_PTNAME").ToString().Replace("..", "."), VbStrConv.ProperCase)
                Div_Admission_Date.InnerText = sAdmitDate
                Div_IP_Number.InnerText = sIPNumber
                ' The trailing "/" makes sGenderAge non-empty from here on, so each age part below
                ' is preceded by a space. For gender "M", 34 years, 0 months and 5 days, the
                ' result is "M/ 34Y 5D". A zero part is left out.
                sGenderAge = oIPDetails.Rows(0).Item("Gender") + "/"

                If oIPDetails.Rows(0).Item("PTN_YEARAGE") > 0 Then
                    If sGenderAge <> "" Then
                        sGenderAge = sGenderAge & " "
                    End If
                    sGenderAge = sGenderAge & oIPDetails.Rows(0).Item("PTN_YEARAGE") & "Y"
                End If
                If oIPDetails.Rows(0).Item("PTN_MONTHAGE") > 0 Then
                    If sGenderAge <> "" Then
                        sGenderAge = sGenderAge & " "
                    End If
                    sGenderAge = sGenderAge & oIPDetails.Rows(0).Item("PTN_MONTHAGE") & "M"
                End If
                If oIPDetails.Rows(0).Item("PTN_DAYAGE") > 0 Then
                    If sGenderAge <> "" Then
                        sGenderAge = sGenderAge & " "
                    End If
                    sGenderAge = sGenderAge & oIPDetails.Rows(0).Item("PTN_DAYAGE") & "D"
                End If
                ' Name and age are HTML-encoded separately because InnerHtml is used to wrap the
                ' age in a span.
                Div_Patient_Name.InnerHtml = HttpUtility.HtmlEncode(sPtName) & "&nbsp;,&nbsp;  <span>" & HttpUtility.HtmlEncode(sGenderAge) & "</span>"
            End If

            ' Bed details replace the admission date and doctor set earlier. In "LM" mode the
            ' DO_CODE value is overwritten by Doctor_Name. If the bed query returns no rows,
            ' Rows(0) throws and the Catch logs it, leaving the remaining fields as they were.
            If Not String.IsNullOrEmpty(sIPNumber) Then
                oBedDetails = oInPatientBLL.GetPatientBedInfoById(sIPNumber, "")
                Div_Admission_Date.InnerText = _genFun.GetDateString((oBedDetails.Rows(0).Item("Admission_Date")), "dd/MM/yyyy hh:mm:ss tt")
                sDoctorName = oBedDetails.Rows(0).Item("Doctor_Name")
                Div_Doctor_Name.InnerText = "Dr. " & sDoctorName
                sNursingStation = oBedDetails.Rows(0).Item("Nursing_Station")
                Div_Nursing_Station.InnerText = sNursingStation
                sBedNumber = oBedDetails.Rows(0).Item("Bed_Number")
                Div_Bed_Number.InnerText = sBedNumber
                Div_Bed_Number_Existing.InnerText = sBedNumber
                sRoomtype = oBedDetails.Rows(0).Item("Room_Type")
                Div_Room_Type.InnerText = sRoomtype

                ' The bystander room-type box starts with the current room type. hdnCurrRTCode and
                ' hdnNewRTCode both start at the current RT_CODE, so until the client picks
                ' another type, the "new" code equals the current one.
                txtByStanderRoomType.Value = oBedDetails.Rows(0).Item("RTC_ALIAS")
                hdnCurrRTDesc.Value = oBedDetails.Rows(0).Item("RTC_ALIAS")
                hdnCurrRTCode.Value = oBedDetails.Rows(0).Item("RT_CODE")
                hdnNewRTCode.Value = oBedDetails.Rows(0).Item("RT_CODE")

                Dim dtRoomDetails As New DataTable
                ' Looks up this exact bed by nursing-station and bed codes only to read whether
                ' its room category may be changed.
                dtRoomDetails = New Cylaza.Mediware.CAS.Domain.InPatientBLL().SearchRoom("", "", oBedDetails.Rows(0).Item("NSCODE"), oBedDetails.Rows(0).Item("BDCODE"))
                If Not IsNothing(dtRoomDetails) Then
                    If dtRoomDetails.Rows.Count > 0 Then

                        ' hdnCurrRTChangable becomes "Y" only when the flag is present and not
                        ' "N". A null flag, an empty result or Nothing all give "N".
                        ' SaveBedAllocation reads this value to decide whether a bystander room
                        ' type is required.
                        If Not IsDBNull(dtRoomDetails.Rows(0).Item("BDC_ALLOWCATGCHANGE")) Then
                            If dtRoomDetails.Rows(0).Item("BDC_ALLOWCATGCHANGE") = "N" Then
                                hdnCurrRTChangable.Value = "N"
                            Else
                                hdnCurrRTChangable.Value = "Y"
                            End If
                        Else

                            hdnCurrRTChangable.Value = "N"

                        End If

                    Else
                        hdnCurrRTChangable.Value = "N"
                    End If
                Else
                    hdnCurrRTChangable.Value = "N"
                End If
                If Not IsDBNull(oBedDetails.Rows(0).Item("RMC_DESC")) Then
                    sRoom = oBedDetails.Rows(0).Item("RMC_DESC")
                    Div_Room.InnerText = sRoom
                Else
                    Div_Room.InnerText = ""
                End If

                ' The null test is on the package description, but the value stored is PK_CODE. A
                ' null description leaves hdnPkCode empty.
                If Not IsDBNull(oBedDetails.Rows(0).Item("PKC_DESC")) Then
                    hdnPkCode.Value = oBedDetails.Rows(0).Item("PK_CODE")
                Else
                    hdnPkCode.Value = ""
                End If

            End If
        Catch ex As Exception
            ' Failures are logged with the method name and raw URL. The page still renders with
            ' whatever fields were already filled.
            Dim oLogGenFunction As New GenFunction
            oLogGenFunction.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , " & "Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Binds rptBedList to the bed allocations of the IP number currently shown in Div_IP_Number.
    ''' It must therefore run after LoadPatientInfo has filled that div.
    ''' </summary>
    Private Sub LoadBedDetails()

        Dim oInPatientBLL As New Cylaza.Mediware.CAS.Domain.InPatientBLL
        Dim sIpNumber As String = ""
        Try
            sIpNumber = Div_IP_Number.InnerText

            Dim dtDataTable As New DataTable
            dtDataTable = oInPatientBLL.GetBedDetailsOfPatientByIpNo(sIpNumber)

            rptBedList.DataSource = dtDataTable
            rptBedList.DataBind()
        Catch ex As Exception
            Dim oGenFunction As New GenFunction
            oGenFunction.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , " & "Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Saves a bed allocation after a fixed chain of checks. The chain is: required selections, the
    ''' bystander room type, the occupy date against the BLL rules and the server clock, the
    ''' patient's ICU bed, and any existing bystander bed. The argument picks the BLL overload.
    ''' False sends False as the third argument and may also be forced to False below when the
    ''' patient's bed is ICU. Every failed check shows a client warning and returns without saving.
    ''' </summary>
    Private Sub SaveBedAllocation(Optional ByVal AllocatePatientBedtoBystander As Boolean = True)
        Dim IsSuccess As String
        Dim dtTable As New DataTable
        Dim ParamBLL = New Cylaza.Mediware.CAS.Domain.ParameterSettingsBLL
        dtTable = ParamBLL.RetrieveparamData(Session("HoCode"))
        Dim oInpatientBLL As New Cylaza.Mediware.CAS.Domain.InPatientBLL
        Dim oBedAllocationDto As New BedAllocationDto

        Dim dtCurrentDateTable As New DataTable

        ' The hidden fields hold the bed chosen on the client. They are copied into the shift
        ' display fields here so the checks below read the current selection.
        Div_BedShift_Bed_Number.InnerText = Hid_Bed_Number.Value
        Div_BedShift_Nursing_Station.InnerText = Hid_Nursing_Station.Value
        Div_BedShift_Room_Type.Value = Hid_Room_TypeDesc.Value

        Dim dtcurrentdate As DateTime = New DateTime
        Try
            ' Each empty selection stops the save and puts focus back on the bed search box.
            If Div_BedShift_Bed_Number.InnerText = "" Then
                _genFun.RunScript(Me, "ShowError('Warning', 'Please Select Bed')", )
                txtsearch.Focus()
                Exit Sub
            End If
            If Div_BedShift_Nursing_Station.InnerText = "" Then
                _genFun.RunScript(Me, "ShowError('Warning', 'Please Select Nursing Station')", )
                txtsearch.Focus()
                Exit Sub
            End If
            If Div_BedShift_Room_Type.Value = "" Then
                _genFun.RunScript(Me, "ShowError('Warning', 'Please Select Room Type')", )
                txtsearch.Focus()
                Exit Sub
            End If
            If txtOccuppiedDate.Value = "" Then
                _genFun.RunScript(Me, "ShowError('Warning', 'Allocation Date cannot be empty')", )
                txtsearch.Focus()
                Exit Sub
            End If

            ' On the False path, a bed that allows a category change needs both the typed
            ' bystander room type and its code. Otherwise hdnNewRTCode is cleared, so the
            ' new-room-type step further down finds nothing to pass on.
            If AllocatePatientBedtoBystander = False Then
                If hdnCurrRTChangable.Value = "Y" Then
                    If txtByStanderRoomType.Value = "" Then
                        _genFun.RunScript(Me, "ShowError('Warning', 'By Stander Room Type cannot be empty')", )
                        txtByStanderRoomType.Focus()
                        Exit Sub
                    ElseIf hdnNewRTCode.Value = "" Then

                        _genFun.RunScript(Me, "ShowError('Warning', 'By Stander Room Type cannot be empty')", )
                        txtByStanderRoomType.Focus()
                        Exit Sub
                    End If
                Else
                        hdnNewRTCode.Value = "" ' to confirm value not being passed to BLL from frontend condition  
                End If
            End If

            ' The result of the parse is not tested. A string that fails to parse leaves
            ' OccupyDate at DateTime.MinValue, as TryParseExact does, and CheckOccupDate then
            ' judges that value.
            ConvertToDate(txtOccuppiedDate.Value, oBedAllocationDto.OccupyDate, "dd/MM/yyyy hh:mm:ss tt")
            ' CheckOccupDate answers with a code: "LG", "LA", "LL" and "ER" each stop the save
            ' with a matching message. Any other answer lets the save continue. btSave is
            ' re-enabled on each stop so the user can retry.
            Dim ChkOccupiedDate As String = oInpatientBLL.CheckOccupDate(oBedAllocationDto.OccupyDate, Div_IP_Number.InnerText)
            Select Case ChkOccupiedDate
                Case "LG"
                    _genFun.RunScript(Me, "ShowError('Warning', 'Occupied date cannot be less than grace period')", )
                    btSave.Enabled = True
                    Exit Sub
                Case "LA"
                    _genFun.RunScript(Me, "ShowError('Warning', 'Occupied date cannot be less than admission date')", )
                    btSave.Enabled = True
                    Exit Sub
                Case "LL"
                    _genFun.RunScript(Me, "ShowError('Warning', 'Occupied date cannot be less than last occupied date')", )
                    btSave.Enabled = True
                    Exit Sub
                Case "ER"
                    btSave.Enabled = True
                    _genFun.RunScript(Me, "ShowError('Warning', 'Error')", )
                    Exit Sub
            End Select
            ' The occupy time may not be later than the database's current date and time. For
            ' example, 11:30:00 PM against a server time of 11:00:00 PM on the same day gives
            ' Compare > 0 and stops the save. An empty or null result skips this check.
            dtCurrentDateTable = oInpatientBLL.GetCurrentDate()
            If dtCurrentDateTable.Rows.Count > 0 Then
                If Not IsDBNull(dtCurrentDateTable.Rows(0).Item("CurrentDate")) Then
                    Dim Currentdate As String = CType(dtCurrentDateTable.Rows(0).Item("CurrentDate"), String)
                    ConvertToDate(Currentdate, dtcurrentdate, "dd/MM/yyyy hh:mm:ss tt")
                    If DateTime.Compare(oBedAllocationDto.OccupyDate, dtcurrentdate) > 0 Then
                        _genFun.RunScript(Me, "ShowError('Warning', 'Occupied date cannot be greater than current date & time')", )
                        btSave.Enabled = True
                        Exit Sub
                    Else
                    End If
                End If
            End If

            Dim dtExistingBedallocate As New DataTable
            Dim dtExistingBedallocateC As New DataTable
            Dim sPatientBedICU As String = ""
            ' When selection value "01" is chosen and the patient's existing "P" bed is marked
            ' ICU, the save is forced onto the False overload. The hidden flag is updated so the
            ' client keeps that mode.
            If SelAllocationFor.SelectedValue = "01" Then
                dtExistingBedallocateC = oInpatientBLL.GetExistingBedDetailsByIpNo(Div_IP_Number.InnerText, "P")
                If dtExistingBedallocateC.Rows.Count > 0 Then
                    sPatientBedICU = dtExistingBedallocateC.Rows(0).Item("ICU").ToString().Trim()
                    If sPatientBedICU = "Y" Then
                        hdPatientBedtoBystander.Value = "False"
                        AllocatePatientBedtoBystander = False
                    End If
                End If
            End If

            ' hdnDuplicateSaveBool is "True" only when coming from the confirmation buttons, which
            ' skips this block on the second pass. When a bystander bed already exists, users
            ' without the BEDALLOCMULTIBYSTNDER right are blocked and the bed searches are
            ' disabled. Users with the right get a confirmation dialog instead, unless the patient
            ' bed is ICU.
            If hdnDuplicateSaveBool.Value <> "True" Then
                dtExistingBedallocate = oInpatientBLL.GetExistingBedDetailsByIpNo(Div_IP_Number.InnerText, "B")
                If dtExistingBedallocate.Rows.Count > 0 Then
                    If LoadSpecificRights() = False Then
                        txtsearch.Disabled = True
                        TxtNsSerch.Disabled = True
                        _genFun.RunScript(Me, "ShowError('Warning','Already allocated bed for patient/bystander, Use bed shifting facility');")
                        Exit Sub
                    Else
                        If dtExistingBedallocate.Rows.Count >= 1 Then
                            If sPatientBedICU <> "Y" Then
                                Dim sb As New StringBuilder
                                sb = sb.Append("<div style='text-align: center;'>" & "Bystander already have bed, allocate this bed also?" & "</div></br>")
                                DuplicateMsgContianerByStander.InnerHtml = sb.ToString
                                ' The dialog's buttons post back to btnSaveNoBystander_ServerClick
                                ' or btnNoByStanderSave_ServerClick, which set the flag and call
                                ' the save again.
                                _genFun.RunScript(Me, "DuplicateShowByStander();", True)
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End If

            Dim sipno As String = ""
            Dim sBedNo As String = ""
            Dim salloctype As String = ""
            Dim sUserCode As String = ""
            Dim sRoomtype As String = ""
            Dim sNursing As String = ""
            Dim sPatientNo As String = ""

            ' Callers from "LM" take the patient number from the typed box, since Div_Patient_ID
            ' is hidden in that mode.
            Dim From As String = Request("From")
            Dim sDtlPtNo As String
            If Not From = "LM" Then
                sDtlPtNo = Div_Patient_ID.InnerText
            Else
                sDtlPtNo = txtPatientId.Value
            End If

            ' The allocation type comes from the selected item's display text. Any other text
            ' leaves salloctype empty.
            If Me.SelAllocationFor.SelectedItem.Text = "Patient" Then
                salloctype = "P"
            ElseIf Me.SelAllocationFor.SelectedItem.Text = "By Stander" Then
                salloctype = "B"
            End If

            sipno = Div_IP_Number.InnerText
            sBedNo = Div_BedShift_Bed_Number.InnerText
            sUserCode = Session("UserCode").ToString()
            sNursing = Div_BedShift_Nursing_Station.InnerText
            sRoomtype = Hid_Room_Type.Value
            sPatientNo = sDtlPtNo
            ' All six values must be non-empty to build and save the DTO. If any is empty, the
            ' method ends without saving and without a message.
            If Not sipno = "" And Not sBedNo = "" And Not sUserCode = "" And Not sRoomtype = "" And Not sNursing = "" And Not sPatientNo = "" Then
                oBedAllocationDto.IpNo = sipno
                oBedAllocationDto.BedNo = sBedNo
                oBedAllocationDto.AllocationType = salloctype
                oBedAllocationDto.UserCode = sUserCode
                oBedAllocationDto.PtNo = sPatientNo
                oBedAllocationDto.RoomType = sRoomtype
                oBedAllocationDto.NursingStation = sNursing
                oBedAllocationDto.MultiHospitalCode = Session("HoCode")
                oBedAllocationDto.RoomCategory = Hid_Room_Category.Value
                oBedAllocationDto.pkCode = hdnBedPkCode.Value
                ' Sets the module tags. Cmodule "NS" gives WEBNS. With no Cmodule, Module "CA"
                ' gives WEBCASUALTY, and neither parameter gives WEBIP. A Cmodule or Module with
                ' another value leaves both tags unset.
                If IsNothing(Request("Cmodule")) = False Then
                    If Request("Cmodule") = "NS" Then
                        oBedAllocationDto.INSMODULE = "WEBNS"
                        oBedAllocationDto.UPDMODULE = "WEBNS"
                    End If
                Else
                    If IsNothing(Request("Module")) = False Then
                        If Request("Module") = "CA" Then
                            oBedAllocationDto.INSMODULE = "WEBCASUALTY"
                            oBedAllocationDto.UPDMODULE = "WEBCASUALTY"
                        End If
                    Else
                        oBedAllocationDto.INSMODULE = "WEBIP"
                        oBedAllocationDto.UPDMODULE = "WEBIP"
                    End If
                End If
                'changes for consideing ByStander RT change
                If Not IsNothing(hdnNewRTCode.Value) Then
                    ' The new bystander room type is passed only when the code is non-blank. The
                    ' clearing step above therefore keeps it out for beds that do not allow a
                    ' category change.
                    If hdnNewRTCode.Value.Trim.Length <> 0 Then
                        oBedAllocationDto.newByStandRoomType = hdnNewRTCode.Value
                    End If
                End If
                ' Four calls cover the combinations. The second argument carries the
                ' multi-occupancy flag ("Y" or "N"), and False as the third selects the
                ' separate-bystander save. Multi-occupancy "N" with True uses the overload's
                ' defaults.
                If Hid_MultiOccup.Value = "Y" Then
                    If AllocatePatientBedtoBystander = True Then
                        IsSuccess = oInpatientBLL.SaveBedAllocation(oBedAllocationDto, "Y")
                    Else
                        IsSuccess = oInpatientBLL.SaveBedAllocation(oBedAllocationDto, "Y", False)
                    End If
                Else
                    If AllocatePatientBedtoBystander = True Then
                        IsSuccess = oInpatientBLL.SaveBedAllocation(oBedAllocationDto)
                    Else
                        IsSuccess = oInpatientBLL.SaveBedAllocation(oBedAllocationDto, "N", False)
                    End If
                End If
                ' The date picker is redrawn because the postback replaces the page content it was
                ' attached to.
                _genFun.RunScript(Me, "DrawDatePicker();")
                ' Success is the string "True". On success it offers the allotment slip when
                ' DosPrint is "Y", using the Slno read from the DTO after the save. It resets the
                ' selector to "00", reloads the grid through LoadData, and clears every hidden
                ' selection so the next save starts empty.
                If IsSuccess = "True" Then
                    _genFun.RunScript(Me, "ShowError('Info', 'Bed Successfully Allocated For " & Me.SelAllocationFor.SelectedItem.Text & " ')", )
                    If Not String.IsNullOrEmpty(Request.QueryString("DosPrint")) AndAlso Request("DosPrint") = "Y" Then
                        _genFun.RunScript(Me, "ShowDialogRoomAllotSlip('" + HttpUtility.JavaScriptStringEncode(oBedAllocationDto.Slno) + "','" + HttpUtility.JavaScriptStringEncode(oBedAllocationDto.IpNo) + "','" + HttpUtility.JavaScriptStringEncode(oBedAllocationDto.AllocationType) + "','" + HttpUtility.JavaScriptStringEncode(oBedAllocationDto.BedNo) + "');")
                    End If
                    _genFun.RunScript(Me, "$('.NewRType').hide();$('#SelAllocationFor').val('00')")
                    LoadData()
                    btSave.Enabled = True
                    Hid_Bed_Number.Value = ""
                    Hid_Nursing_Station.Value = ""
                    Hid_Room_Type.Value = ""
                    Div_BedShift_Room_Type.Value = ""
                    Div_BedShift_Nursing_Station.InnerText = ""
                    Div_BedShift_Room_Type.Value = ""
                    Div_BedShift_Bed_Number.InnerText = ""
                    hdnDuplicateSaveBool.Value = "False"
                    Hid_Room_TypeDesc.Value = ""
                    hdnBedPkCode.Value = ""
                Else
                    btSave.Enabled = True
                    ' Any other non-Nothing answer from the BLL is shown as the warning text
                    ' itself, encoded for the script string. Nothing gives the generic failure
                    ' message.
                    If Not IsNothing(IsSuccess) Then
                        _genFun.RunScript(Me, "ShowError('Warning', ' " & HttpUtility.JavaScriptStringEncode(IsSuccess) & " ')")
                    Else
                        _genFun.RunScript(Me, "ShowError('Error', 'Failed to allocate bed')")
                    End If
                    Exit Sub
                End If
            End If
        Catch ex As Exception

            Dim _oGenFunction As New GenFunction
            ' Unexpected errors are logged and shown as the same generic failure, and no state is
            ' reset.
            _oGenFunction.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , " & "Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex)
            _oGenFunction.RunScript(Me, "ShowError('Error', 'Failed to allocate bed')")
        End Try

    End Sub
    ''' <summary>
    ''' Normalises a day/month/year string and parses it exactly. Dashes become slashes, and
    ''' single-digit day and month parts get a leading zero, so an input starting "5-3-" becomes
    ''' "05/03/" with the year and time after the second separator kept. Fewer than three parts
    ''' throws inside the Try and returns False. Any separator after the third part cuts off the
    ''' rest.
    ''' </summary>
    Public Function ConvertToDate(ByVal sDate As String, ByRef dReturnDate As DateTime, Optional ByVal sDateFormat As String = "dd/MM/yyyy hh:mm:ss tt") As Boolean
        Try
            sDate = sDate.Replace("-", "/")
            Dim sSplitDate() As String = sDate.Split("/")
            If sSplitDate(0).Length = 1 Then
                sDate = "0" & sSplitDate(0) & "/"
            Else
                sDate = sSplitDate(0) & "/"
            End If
            If sSplitDate(1).Length = 1 Then
                sDate = sDate & "0" & sSplitDate(1) & "/"
            Else
                sDate = sDate & sSplitDate(1) & "/"
            End If
            sDate = sDate & sSplitDate(2)

            ' Parsing uses the invariant culture, so the AM/PM designators must be "AM" or "PM"
            ' whatever the server's culture.
            Return DateTime.TryParseExact(sDate, _
                                          sDateFormat, _
                                          System.Globalization.CultureInfo.InvariantCulture, _
                                          System.Globalization.DateTimeStyles.AdjustToUniversal, _
                                          dReturnDate)

        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Returns True if any of the user's menu rows for module "NS" carries the unique ID
    ''' BEDALLOCMULTIBYSTNDER. Null IDs count as empty. No rows or an exception gives False, so a
    ''' lookup failure denies the extra-bystander right.
    ''' </summary>
    Private Function LoadSpecificRights() As Boolean
        Dim menuBLL As New MenuBLL
        Dim dtMenuData As New DataTable
        Dim result As Boolean

        Try
            dtMenuData = menuBLL.GetUserMenuData(CStr(Session("HoCode")), CStr(Session("UserCode")), CStr(Session("UserName")), "NS", "S", "")
            If dtMenuData.Rows.Count > 0 Then
                Dim oDataRow As DataRow
                For Each oDataRow In dtMenuData.Select
                    If IIf(IsDBNull(oDataRow.Item("CMENU_UNIQUEID")) = True, "", oDataRow.Item("CMENU_UNIQUEID")) = "BEDALLOCMULTIBYSTNDER" Then
                        result = True
                        LoadSpecificRights = result
                        Exit Function
                    Else
                        result = False
                    End If
                Next
            Else
                result = False
            End If
            Return result
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , " & "Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Checks the session, then locks the allocation selector to "00" whenever the shown IP number
    ''' already has a bystander bed. This runs before LoadPatientInfo, so it uses whatever the div
    ''' holds at that moment. The header is rebuilt on each request, but LoadData runs only on the
    ''' first, so posted-back selections survive.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        _genFun.CheckSession()

        Dim oInPatientBLL As New Cylaza.Mediware.CAS.Domain.InPatientBLL
        Dim dtExistingBedallocate As New DataTable
        dtExistingBedallocate = oInPatientBLL.GetExistingBedDetailsByIpNo(Div_IP_Number.InnerText, "B")
        If dtExistingBedallocate.Rows.Count > 0 Then
            If dtExistingBedallocate.Rows.Count >= 1 Then
                _genFun.RunScript(Me, "$('#SelAllocationFor').val('00');$('#SelAllocationFor').attr('disabled','disabled');", True)
            End If
        End If

        LoadPatientInfo(Request("From"))
        If Not IsPostBack Then
            LoadData()
        End If

        ' The client date picker, time limit and allocation setup are re-run on every request
        ' because each postback re-renders the controls they work on.
        _genFun.RunScript(Me, "DrawDatePicker();setMaxTime(new Date());setAllocation();")
        EditDelRights()
        ' Outside "LM" mode the patient is fixed by the query string, so the ID box and close
        ' button are hidden. In "LM" mode the box is shown and focused for typing.
        If Not Request("From") = "LM" Then
            _genFun.RunScript(Me, "$('#txtPatientId').css('display','none');", True)
            txtPatientId.Visible = False
            _genFun.RunScript(Me, "$('#DivRightCloseButton').hide();", True)
            Div_Patient_ID.Visible = True
        Else
            _genFun.RunScript(Me, "$('#Div_Patient_ID').css('display','none');", True)
            _genFun.RunScript(Me, "$('#txtPatientId').focus();", True)
            Div_Patient_ID.Visible = False
            txtPatientId.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Saving is refused when CheckDischarge returns any message for the IPNo in the query string.
    ''' Otherwise hdPatientBedtoBystander picks the mode: "True" calls the default save path,
    ''' anything else the separate-bystander path.
    ''' </summary>
    Protected Sub btSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btSave.Click
        Dim oIPDischargeBLL As New IPDischargeBLL
        Dim sDiscMess = oIPDischargeBLL.CheckDischarge(Request("IPNo"))
        If Not sDiscMess = "" Then
            _genFun.RunScript(Me, "ShowError('Error','Patient Already Discharged');", True)
        ElseIf hdPatientBedtoBystander.Value = "True" Then
            SaveBedAllocation(True)
        Else
            SaveBedAllocation(False)
        End If
    End Sub

    ''' <summary>
    ''' Runs after a bed is picked on the client. A bed flagged ICU cannot go to a bystander
    ''' (selector "00"), and the choice is cleared. A multi-occupancy bed that already has occupants
    ''' shows their names and asks for confirmation before continuing.
    ''' </summary>
    Protected Sub btCheckBed_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles btCheckBed.ServerClick
        Try
            If Not Div_Bed_Number.InnerText = "" Then
                Div_BedShift_Room_Type.Value = Hid_Room_TypeDesc.Value
                Div_BedShift_Nursing_Station.InnerText = Hid_Nursing_Station.Value
                Div_BedShift_Bed_Number.InnerText = Hid_Bed_Number.Value

                If Hid_RoomTypeICU.Value = "Y" And Me.SelAllocationFor.SelectedValue = "00" Then
                    _genFun.RunScript(Me, "ShowError('Warning','Bystander allocation to ICU bed is not possibile');")
                    Hid_Bed_Number.Value = ""
                    Hid_Nursing_Station.Value = ""
                    Hid_Room_Type.Value = ""
                    Hid_RoomTypeICU.Value = ""
                    Hid_Room_TypeDesc.Value = ""
                    Div_BedShift_Room_Type.Value = ""
                    Div_BedShift_Nursing_Station.InnerHtml = ""
                    Div_BedShift_Bed_Number.InnerHtml = ""
                    Exit Sub
                End If
                If Hid_MultiOccup.Value = "Y" Then
                    '"Checking the Bed Occupied or not
                    Dim oInpatientBLL As New Cylaza.Mediware.CAS.Domain.InPatientBLL
                    Dim dtRmall As New DataTable
                    ' GetRmallDetails returns the bed's current occupancy rows. Only the patient
                    ' number and name are needed for the confirmation list.
                    dtRmall = oInpatientBLL.GetRmallDetails(Hid_Bed_Code.Value)
                    If dtRmall.Rows.Count > 0 Then
                        Dim sb As New StringBuilder

                        Dim i As Integer = 1
                        Dim dtName As New DataTable
                        dtRmall.Columns.Remove("RMC_OCCUPBY")
                        dtRmall.Columns.Remove("RMC_OCCUPTYPE")
                        dtRmall.Columns.Remove("RMN_NO")
                        dtRmall.Columns.Remove("US_CODE")
                        dtRmall.Columns.Remove("RM_SLNO")
                        dtRmall.Columns.Remove("RMD_OCCUPDATE")
                        dtRmall.Columns.Remove("RMD_RELESEDATE")
                        dtRmall.Columns.Remove("RMC_RELESETYPE")
                        dtRmall.Columns.Remove("RMC_RLNO")
                        ' ToTable with True keeps distinct patient/name pairs, so a patient with
                        ' several rows on the bed is listed once.
                        dtName = dtRmall.DefaultView.ToTable(True, "PT_NO", "Ptc_PtName")

                        For Each oRowName In dtName.Rows
                            ' Numbers below 10 get a leading non-breaking space so they line up
                            ' with two-digit ones: "&nbsp;9. Name" above "10. Name". Null names
                            ' become empty entries.
                            sb = sb.Append("" & If(i < 10, "&nbsp;", "") & i & ". " & HttpUtility.HtmlEncode(IIf(IsDBNull(oRowName("Ptc_PtName")) = True, "", StrConv(oRowName("Ptc_PtName"), VbStrConv.ProperCase))) & "</br> ")
                            i += 1
                        Next
                        Dim du As New StringBuilder
                        du = du.Append("<div style='text-align: center;'>" & "Bed is already Occupied by" & "</div></br>")
                        du = du.Append("<div id='divAllocation' style='min-height:100px;overflow:auto;'>")
                        du = du.Append("<div style='text-align: left;padding-left: 25%;'>" & sb.ToString & "</br></div> ")

                        du = du.Append("</div>")

                        du = du.Append("<div style='text-align: center;margin-top:10px;font-weight:600'>" & "Allocate this patient also? " & "</div>")
                        DuplicateMsgContianer.InnerHtml = du.ToString

                        _genFun.RunScript(Me, "DuplicateShow();", True)

                        Exit Sub
                    End If
                End If
                ' hdnRoomTypeVal "1" enables the room-type field on the client; any other value
                ' disables it.
                If hdnRoomTypeVal.Value = "1" Then
                    RunScript("$('#Div_BedShift_Room_Type').removeAttr('disabled');", True)
                Else
                    RunScript("$('#Div_BedShift_Room_Type').attr('disabled', 'disabled');", True)
                End If

            End If

        Catch ex As Exception
            Dim oGenFunction As New GenFunction
            oGenFunction.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , " & "Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex)
        End Try
    End Sub


    ''' <summary>
    ''' Handles the OK button of the occupied-bed dialog. It only sets shared-bed mode and restores
    ''' the room-type field's state; the allocation itself still needs a Save click.
    ''' </summary>
    Protected Sub btnContinueSave_ServerClick(sender As Object, e As EventArgs) Handles btnContinueSave.ServerClick
        ' Confirm Save ok button press this function is written  
        Try
            SelAllocationFor.Focus()
            hdPatientBedtoBystander.Value = "True"
            If hdnRoomTypeVal.Value = "1" Then
                RunScript("$('#Div_BedShift_Room_Type').removeAttr('disabled');", True)
            Else
                RunScript("$('#Div_BedShift_Room_Type').attr('disabled', 'disabled');", True)
            End If
        Catch ex As Exception
            Dim _oGenFunction As New GenFunction
            _oGenFunction.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , " & "Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex)
        End Try
    End Sub
    ''' <summary>
    ''' The confirmation path where the bystander shares the patient's bed. Setting
    ''' hdnDuplicateSaveBool to "True" makes SaveBedAllocation skip its existing-bystander check.
    ''' Without it, the dialog would be shown again. btSave_Click does not read its sender or event
    ''' arguments.
    ''' </summary>
    Protected Sub btnSaveNoBystander_ServerClick(sender As Object, e As EventArgs) Handles btnSaveNoBystander.ServerClick
        ' Confirm Save button press this function is written as a norml save button
        Dim btnsender As Object = Session("btnSender")
        Dim btnarg = CType(Session("btnEventArg"), EventArgs)
        hdnDuplicateSaveBool.Value = "True"
        SelAllocationFor.Focus()
        hdPatientBedtoBystander.Value = "True"
        btSave_Click(btnsender, btnarg)
    End Sub

    ''' <summary>
    ''' Same re-entry as above, but with hdPatientBedtoBystander "False", so the save takes the
    ''' separate-bystander path with its room-type checks.
    ''' </summary>
    Protected Sub btnNoByStanderSave_ServerClick(sender As Object, e As EventArgs) Handles btnNoByStanderSave.ServerClick
        Dim btnsender As Object = Session("btnSender")
        Dim btnarg = CType(Session("btnEventArg"), EventArgs)
        hdnDuplicateSaveBool.Value = "True"
        SelAllocationFor.Focus()
        hdPatientBedtoBystander.Value = "False"
        btSave_Click(btnsender, btnarg)
    End Sub


    ''' <summary>
    ''' Page method that returns the names of the bed's current occupants under the key "pnames".
    ''' Names are joined with commas and the trailing comma is cut, so rows "A" and "B" give "A,B,",
    ''' then "A,B". A missing key in paramData or a failed lookup is logged, and the dictionary
    ''' comes back without "pnames".
    ''' </summary>
    <WebMethod()>
    Public Shared Function GetPatientOccupied(ByVal paramData As Dictionary(Of String, String)) As Dictionary(Of String, String)
        Dim oOccupied As New DataTable
        Dim oGen As New GenFunction
        Dim oIPAdmissionBLL As New IPAdmissionBLL
        Dim dictionary As New Dictionary(Of String, String)

        Dim pnames As String = ""
        Try

            oOccupied = oIPAdmissionBLL.GetOccupiedBedDetails(paramData("bdcode"), paramData("hocode"))

            If oOccupied.Rows.Count > 0 Then
                For i As Integer = 0 To oOccupied.Rows.Count - 1
                    pnames = pnames + oOccupied.Rows(i)("PTC_PTNAME").ToString + ","
                Next
                pnames = pnames.Substring(0, pnames.Length - 1)
            Else
                pnames = ""
            End If

            dictionary.Add("pnames", pnames.ToString)

        Catch ex As Exception
            oGen.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , " & "Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex)
        End Try

        Return dictionary
    End Function

    ''' <summary>
    ''' Page method that checks whether the bed fits the package. A positive count from
    ''' GetPackageBedAvail returns the package code with an empty message. -1 means the package room
    ''' period is exceeded. Zero or other negatives mean the bed is outside the package. In both of
    ''' those cases "pk" is empty.
    ''' </summary>
    <WebMethod()>
    Public Shared Function GetBedPackage(ByVal paramData As Dictionary(Of String, String)) As Dictionary(Of String, String)
        Dim pkcode As Integer = 0
        Dim oGen As New GenFunction
        Dim oBedShiftlistBLL As New BedShiftListBLL
        Dim dictionary As New Dictionary(Of String, String)

        Dim msg As String = ""
        Dim packageCode As String = ""

        Try

            pkcode = oBedShiftlistBLL.GetPackageBedAvail(paramData("pkCode"), paramData("bdcode"), paramData("ipNo"))

            If pkcode > 0 Then
                msg = ""
                packageCode = paramData("pkCode")
            Else
                packageCode = ""
                If pkcode = -1 Then
                    ' Non-breaking spaces (ChrW(160)) keep the message words from wrapping apart
                    ' on the client.
                    msg = "Package" & ChrW(160) & "Room" & ChrW(160) & "period exceed" & ChrW(160) & "for" & ChrW(160) & "this" & ChrW(160) & "Room" & ChrW(160) & "Type"

                Else
                    msg = "Bed" & ChrW(160) & "not" & ChrW(160) & "under Package"
                End If

            End If

            dictionary.Add("msg", msg.ToString)
            dictionary.Add("pk", packageCode.ToString)
        Catch ex As Exception
            oGen.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , " & "Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex)
        End Try

        Return dictionary
    End Function


    ''' <summary>
    ''' Page method that lists beds for the client search. Each returned entry is a dictionary whose
    ''' keys come from the first column of fields and whose values come from the SearchRoom column
    ''' in the second. Adding a pair to fields adds a key to every entry.
    ''' </summary>
    <WebMethod()>
    Public Shared Function SearchBed(ByVal paramData As Dictionary(Of String, String)) As List(Of Dictionary(Of String, String))
        Dim oGen As New GenFunction
        Dim oInpatientBLL As New InPatientBLL
        Dim beds As New List(Of Dictionary(Of String, String))
        ' the answer's names and the SearchRoom columns they come from
        Dim fields(,) As String = {{"bdcode", "BD_CODE"}, {"bedno", "BDC_NO"}, {"ns", "NSC_DESC"}, {"rtcode", "RT_CODE"}, {"rt", "RTC_DESC"}, _
            {"category", "RTC_CATEGORY"}, {"icu", "RTC_ICU"}, {"multi", "BDC_MULTIOCCUP"}, {"catgchange", "BDC_ALLOWCATGCHANGE"}, {"occupied", "OCCUPIED"}}

        Try
            ' beds that are free, or shared
            For Each oRow As DataRow In oInpatientBLL.SearchRoom(paramData("search"), paramData("rtCode"), "", "").Rows
                ' A bed is offered when nobody occupies it or it allows multiple occupancy. Shared
                ' beds stay visible so btCheckBed_ServerClick can ask for confirmation.
                If oRow("OCCUPIED") = 0 Or oRow("BDC_MULTIOCCUP") = "Y" Then
                    Dim bed As New Dictionary(Of String, String)
                    For i As Integer = 0 To fields.GetUpperBound(0)
                        bed.Add(fields(i, 0), oRow(fields(i, 1)).ToString)
                    Next
                    beds.Add(bed)
                End If
            Next
        Catch ex As Exception
            ' An error partway through is logged, and the beds collected so far are still
            ' returned.
            oGen.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , " & "Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex)
        End Try

        Return beds
    End Function


    ''' <summary>
    ''' Registers a script block, wrapped in document ready when asked. The key joins the current
    ''' second with a random number. ScriptManager registers a given type/key pair only once, so
    ''' several scripts sent in the same request each need a distinct key to be emitted.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        If addScriptTag Then
            Script = "$(document).ready(function() {" & _
             "   " & Script & "});"

        End If
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), _
        Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script, True)
    End Sub


    ''' <summary>
    ''' Rebinds the bed grid, then resets the save mode to shared and clears the re-entry flag, so
    ''' each fresh load starts with the duplicate-bystander check active. The occupied date starts
    ''' at the current time in the same format ConvertToDate expects.
    ''' </summary>
    Private Sub LoadData()
        Try
            LoadBedDetails()
            hdPatientBedtoBystander.Value = "True"
            hdnDuplicateSaveBool.Value = "False"
            txtOccuppiedDate.Value = DateTime.Now.ToString("dd/MM/yyyy hh:mm:ss tt", System.Globalization.CultureInfo.InvariantCulture)

            'this code for verifying the patient is not having any otherbed (if have means bystander bed only so dont allow the patient change means need a 202 case like that)
            Dim oInPatientBLL As New Cylaza.Mediware.CAS.Domain.InPatientBLL
            Dim dtExistingBedallocate As New DataTable
            dtExistingBedallocate = oInPatientBLL.GetExistingBedDetailsByIpNo(Div_IP_Number.InnerText, "B")
            ' When a bystander bed already exists, the allocation selector is locked to "00" on
            ' the client. Hid_shiftOnly is "0" when there is none.
            If dtExistingBedallocate.Rows.Count > 0 Then
                If dtExistingBedallocate.Rows.Count >= 1 Then
                    _genFun.RunScript(Me, "$('#SelAllocationFor').val('00');$('#SelAllocationFor').attr('disabled','disabled');", True)
                Else
                    Hid_shiftOnly.Value = "1"
                    If LoadSpecificRights() = False Then
                        txtsearch.Disabled = True
                        TxtNsSerch.Disabled = True
                        _genFun.RunScript(Me, "ShowError('Warning','Already allocated bed for patient/bystander, Use bed shifting facility');")
                        Exit Sub
                    End If
                End If
            Else
                Hid_shiftOnly.Value = "0"
            End If
        Catch ex As Exception
            Dim oGenFunction As New GenFunction
            oGenFunction.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , " & "Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only requests with From "IP" check the user's Add right on BEDALLOCATION to show or hide
    ''' Save. Other sources keep the button's markup visibility.
    ''' </summary>
    Private Sub EditDelRights(Optional ByVal sFrom As String = "")

        Dim _userRightsDto As New UserRightsDto
        Dim _userProfileDal As New Cylaza.Mediware.CAS.SqlDataLayer.UserProfileDAL
        If Request("From") = "IP" Then
            _userRightsDto = _userProfileDal.GetUserRightsByUniqueid(Session("UserCode"), "IP", "BEDALLOCATION", Session("HoCode"))
            If _userRightsDto.Add Then
                btSave.Visible = True
            Else
                btSave.Visible = False
            End If

        End If

    End Sub
    ''' <summary>
    ''' Reloads the bed grid for the IP number currently shown in the header.
    ''' </summary>
    Protected Sub btnPatient_Click(sender As Object, e As EventArgs) Handles btnPatient.Click
        LoadBedDetails()
    End Sub
End Class
