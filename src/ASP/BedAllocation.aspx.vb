Imports System.Web
Imports System.Web.Security
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.WebControls.WebControl
Imports System.Web.UI.HtmlControls
Imports System.Web.SessionState
Imports System.ComponentModel
Imports CylazaFx40.Sysatro.CAS.Domain
Imports CylazaFx40.Sysatro.CAS.Core
Imports CylazaFx40.Sysatro.CAS.SqlDataLayer
Namespace ASP
''' <summary>
''' Page class for ~/NS/BedAllocation.aspx. Each builder assigns the matching field of
''' NS_BedAllocation, so code in that class works with these exact instances. The tree is one form
''' holding the ScriptManager, a progress message and two UpdatePanels: patient details in
''' UpdatePanel1, and bed selection, the bed list and the save prompts in UpdatePanel2.
''' </summary>
<System.Runtime.CompilerServices.CompilerGlobalScope()>
Public Class ns_bedallocation_aspx
    Inherits Global.NS_BedAllocation

    ''' <summary>
    ''' These fields are shared by every instance of this page. The first constructor fills them,
    ''' and later requests reuse the same resource and dependency list.
    ''' </summary>
    Private Shared __initialized As Boolean
    Private Shared __stringResource As Object
    Private Shared __fileDependencies As Object

    ''' <summary>
    ''' The constructor runs for every request, because ASP.NET creates a new page object each time.
    ''' Per-instance values such as the virtual path and the script timeout are set on each call.
    ''' The shared resource and dependency list are filled inside the If only while __initialized is
    ''' still False.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        ' This is set on each instance, including the first. The same path string is the first
        ' entry of the dependency list built below.
        Me.AppRelativeVirtualPath = "~/NS/BedAllocation.aspx"
        If Not __initialized Then
            ' The shared string resource holds this page's static markup.
            ' CreateResourceBasedLiteralControl and WriteUTF8ResourceString read it by offset and
            ' length, and each slice starts where the one before it ends: 0+1014 gives 1014,
            ' 1014+293 gives 1307, and so on up to 38699+11903 at the end. Changing the length of
            ' any slice shifts every later offset.
            __stringResource = Me.ReadStringResource()
            ' An upper bound of 1 gives two elements, indexes 0 and 1.
            Dim dependencies(1) As String
            ' Index 0 is the markup file and index 1 is the code file. Both use the app-relative
            ' "~/" form, the same form as AppRelativeVirtualPath above.
            dependencies(0) = "~/NS/BedAllocation.aspx"
            dependencies(1) = "~/NS/BedAllocation.aspx.vb"
            ' A change to either listed file invalidates this page type, so ASP.NET builds it
            ' again.
            __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
            ' The flag is raised last, after both shared fields hold their values. A later
            ' constructor that finds it True can therefore use __stringResource and
            ' __fileDependencies straight away.
            __initialized = True
        End If
        ' ScriptTimeout is in seconds: 30000000 seconds is about 347 days. ASP.NET applies it only
        ' when debug compilation is off.
        Me.Server.ScriptTimeout = 30000000
    End Sub

    ''' <summary>
    ''' With auto events off, Page_Load and similar methods are not wired by name. Their handlers
    ''' must be attached explicitly to run.
    ''' </summary>
    Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
        Get
            Return False
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlScriptManager1() As ScriptManager
        ' The ScriptManager must come before any UpdatePanel or UpdateProgress in the form, and it
        ' is added first in the form builder. Moving it after the panels makes them fail with a
        ' missing-ScriptManager error.
        Dim __ctrl As New ScriptManager()
        Me.ScriptManager1 = __ctrl
        __ctrl.ID = "ScriptManager1"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Fills the progress template with one static div and no server controls, so nothing inside it
    ''' can be reached from code. This text is an inline literal, not part of the string resource,
    ''' so it can be edited without moving any resource offsets.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control2(ByVal __ctrl As Control)
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""divNormalMessage"">" & vbCrLf & "                    Processing.. Please Wait..." & vbCrLf & "                </div>" & vbCrLf & "            "))
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControldivLoadMessage() As UpdateProgress
        Dim __ctrl As New UpdateProgress()
        Me.divLoadMessage = __ctrl
        ' No AssociatedUpdatePanelID is set, so the progress message shows for asynchronous
        ' postbacks from either panel.
        __ctrl.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control2))
        ' Nothing sets DisplayAfter, so UpdateProgress keeps its default delay of 500 ms. An
        ' asynchronous postback that finishes sooner than that never shows the message.
        __ctrl.ID = "divLoadMessage"
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtPatientId() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        Me.txtPatientId = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ' A tabindex of "0" keeps the patient box in the normal document tab order. The btnPatient
        ' button further down is given an explicit TabIndex of 8 instead.
        CType(__ctrl, IAttributeAccessor).SetAttribute("tabindex", "0")
        ' Neither HtmlForm nor UpdatePanel is a naming container, so the IDs set throughout this
        ' class appear unchanged in each control's UniqueID. For inputs, that UniqueID is also the
        ' posted field name. The repeater rows are the exception, because each RepeaterItem is a
        ' naming container.
        __ctrl.ID = "txtPatientId"
        ' The markup gets maxlength=10, so the browser stops typing at ten characters.
        __ctrl.MaxLength = 10
        ' "Mandatory" is only a CSS class on the rendered tag. No validator is attached to this
        ' input in this class, so the class by itself affects only styling and script selectors.
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Mandatory")
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 49%;")
        ' The input still posts as txtPatientId because its UniqueID equals its ID here, and that
        ' matches this Name anyway.
        __ctrl.Name = "txtPatientId"
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDiv_Patient_ID() As HtmlGenericControl
        ' The nine summary cells built from here through Div_Bed_Number share one pattern: an
        ' empty bold div with no children. Their text has to be set through the page field, for
        ' example with InnerText, or filled in by client script using the element id.
        Dim __ctrl As New HtmlGenericControl("div")
        Me.Div_Patient_ID = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "Div_Patient_ID"
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDiv_Patient_Name() As HtmlGenericControl
        Dim __ctrl As New HtmlGenericControl("div")
        Me.Div_Patient_Name = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "Div_Patient_Name"
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDiv_Doctor_Name() As HtmlGenericControl
        Dim __ctrl As New HtmlGenericControl("div")
        Me.Div_Doctor_Name = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "Div_Doctor_Name"
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDiv_IP_Number() As HtmlGenericControl
        Dim __ctrl As New HtmlGenericControl("div")
        Me.Div_IP_Number = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "Div_IP_Number"
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDiv_Admission_Date() As HtmlGenericControl
        Dim __ctrl As New HtmlGenericControl("div")
        Me.Div_Admission_Date = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "Div_Admission_Date"
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDiv_Nursing_Station() As HtmlGenericControl
        Dim __ctrl As New HtmlGenericControl("div")
        Me.Div_Nursing_Station = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "Div_Nursing_Station"
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDiv_Room_Type() As HtmlGenericControl
        Dim __ctrl As New HtmlGenericControl("div")
        Me.Div_Room_Type = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "Div_Room_Type"
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDiv_Room() As HtmlGenericControl
        Dim __ctrl As New HtmlGenericControl("div")
        Me.Div_Room = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "Div_Room"
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDiv_Bed_Number() As HtmlGenericControl
        Dim __ctrl As New HtmlGenericControl("div")
        Me.Div_Bed_Number = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "Div_Bed_Number"
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
        Return __ctrl
    End Function

    ''' <summary>
    ''' HtmlInputHidden reloads Value from the posted form on each postback, so a value written by
    ''' client script reaches the server under this id. A Value set on the server goes back out in
    ''' the next render.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnPkCode() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        Me.hdnPkCode = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "hdnPkCode"
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnBedPkCode() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        Me.hdnBedPkCode = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "hdnBedPkCode"
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return __ctrl
    End Function

    ''' <summary>
    ''' Fills UpdatePanel1 with the patient summary cells and the hdnPkCode and hdnBedPkCode hidden
    ''' fields. UpdatePanel's default UpdateMode is Always, so this panel re-renders on every
    ''' asynchronous postback, not only its own.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control3(ByVal __ctrl As Control)
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        ' The panel's content alternates between resource slices, inline literals and controls.
        ' Each control lands in the output exactly where it is added, so reordering these calls
        ' reorders the rendered markup. The first slice covers offsets 0 to 1014 and ends just
        ' before the patient id input.
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 1014, True))
        __parser.AddParsedSubObject(Me.__BuildControltxtPatientId())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        __parser.AddParsedSubObject(Me.__BuildControlDiv_Patient_ID())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>Patient Name" & vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        "))
        __parser.AddParsedSubObject(Me.__BuildControlDiv_Patient_Name())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & vbCrLf & vbCrLf & vbCrLf & "                                    <td>Doctor" & vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        "))
        __parser.AddParsedSubObject(Me.__BuildControlDiv_Doctor_Name())
        ' The slice from 1014 to 1307 (1014 + 293) falls between the Doctor cell and the IP number
        ' cell. Resource slices and inline literals produce the same kind of output, but only the
        ' resource slices depend on offsets.
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1014, 293, True))
        __parser.AddParsedSubObject(Me.__BuildControlDiv_IP_Number())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>Admission Date" & vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        "))
        __parser.AddParsedSubObject(Me.__BuildControlDiv_Admission_Date())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & vbCrLf & "                                    <td>Nursing Station" & vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        "))
        __parser.AddParsedSubObject(Me.__BuildControlDiv_Nursing_Station())
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1307, 300, True))
        __parser.AddParsedSubObject(Me.__BuildControlDiv_Room_Type())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & vbCrLf & "                                    <td>Room" & vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        "))
        __parser.AddParsedSubObject(Me.__BuildControlDiv_Room())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>Bed" & vbCrLf & "                                    </td>" & vbCrLf & "                                    <td>" & vbCrLf & "                                        "))
        __parser.AddParsedSubObject(Me.__BuildControlDiv_Bed_Number())
        ' Closes the last cell, the row and the summary table. The two hidden key fields that
        ' follow therefore sit outside the table, still inside the panel.
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </td>" & vbCrLf & vbCrLf & "                                </tr>" & vbCrLf & "                            </table>" & vbCrLf & "                    "))
        ' hdnPkCode and hdnBedPkCode sit inside UpdatePanel1. Because that panel updates on every
        ' partial postback, both fields are re-rendered each time with whatever Value the server
        ' holds at that moment.
        __parser.AddParsedSubObject(Me.__BuildControlhdnPkCode())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        __parser.AddParsedSubObject(Me.__BuildControlhdnBedPkCode())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                " & vbCrLf & "            "))
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlUpdatePanel1() As UpdatePanel
        Dim __ctrl As New UpdatePanel()
        Me.UpdatePanel1 = __ctrl
        ' The controls created by __BuildControl__control3 go into the panel's content container,
        ' not directly into UpdatePanel1.Controls. Code reaches them through the page fields
        ' assigned in each builder.
        __ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control3))
        __ctrl.ID = "UpdatePanel1"
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlHid_MultiOccup() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        Me.Hid_MultiOccup = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "Hid_MultiOccup"
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnNscodelist() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        Me.hdnNscodelist = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "hdnNscodelist"
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlTxtNsSerch() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        Me.TxtNsSerch = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ' HtmlInputText takes its posted name from UniqueID, not from this value. TxtNsSerch and
        ' txtsearch therefore still post as two separate fields even though both set "txtsearch".
        __ctrl.Name = "txtsearch"
        __ctrl.ID = "TxtNsSerch"
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "left: 138px; width: 182px;")
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "input_single2")
        CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "Search Nursing Station")
        CType(__ctrl, IAttributeAccessor).SetAttribute("tabindex", "0")
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtsearch() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        Me.txtsearch = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.Name = "txtsearch"
        __ctrl.ID = "txtsearch"
        ' The inline !important lets this width override any width rule that comes with
        ' input_single2, even one marked important in a stylesheet.
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "left: 350px;width:34% !important")
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "input_single2")
        ' The placeholder shows only while the box is empty. It is not the input's value and is
        ' not posted back.
        CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "Search Bed / Room Type / Nursing Station")
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDiv_BedShift_Room_Type() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        Me.Div_BedShift_Room_Type = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "Div_BedShift_Room_Type"
        ' Browsers do not post disabled inputs, so this box's value does not come back to the
        ' server on postback.
        __ctrl.Disabled = True
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "color:black")
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnRoomTypeVal() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        Me.hdnRoomTypeVal = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hdnRoomTypeVal"
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlHid_Room_Type() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        Me.Hid_Room_Type = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "Hid_Room_Type"
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlHid_Room_TypeDesc() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        Me.Hid_Room_TypeDesc = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "Hid_Room_TypeDesc"
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnSharedRoomType() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        Me.hdnSharedRoomType = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "hdnSharedRoomType"
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnSelectedType() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        Me.hdnSelectedType = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "hdnSelectedType"
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDiv_BedShift_Nursing_Station() As HtmlGenericControl
        ' The div starts with a single whitespace literal as its child. Setting InnerText or
        ' InnerHtml through the field replaces that child, so the div then shows only the value
        ' set on the server.
        Dim __ctrl As New HtmlGenericControl("div")
        Me.Div_BedShift_Nursing_Station = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "Div_BedShift_Nursing_Station"
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "color:black;font-weight:100")
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlHid_Nursing_Station() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        Me.Hid_Nursing_Station = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "Hid_Nursing_Station"
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control6() As ListItem
        Dim __ctrl As New ListItem()
        ' This item is added first, so By Stander is the selected item until something else
        ' selects one. The list values "00" and "01" differ from the "B" code the bed list reads
        ' from RMC_OCCUPBY.
        __ctrl.Value = "00"
        __ctrl.Text = "By Stander"
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control7() As ListItem
        Dim __ctrl As New ListItem()
        __ctrl.Value = "01"
        __ctrl.Text = "Patient"
        Return __ctrl
    End Function

    ''' <summary>
    ''' The items are added in this order, so "00" is at index 0 and "01" at index 1. These two
    ''' options are the only items this class creates for the list.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control5(ByVal __ctrl As ListItemCollection)
        __ctrl.Add(Me.__BuildControl__control6())
        __ctrl.Add(Me.__BuildControl__control7())
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlSelAllocationFor() As DropDownList
        Dim __ctrl As New DropDownList()
        Me.SelAllocationFor = __ctrl
        __ctrl.TemplateControl = Me
        ' The theme skin is applied before the explicit settings that follow. The ID, style
        ' attribute and CssClass set below therefore override any matching values the skin
        ' supplies.
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "SelAllocationFor"
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width:99.5%;color:black;font-weight:100")
        __ctrl.CssClass = "input_allocate bedshift_popup_txt2"
        ' Both items exist before the list is returned and placed in the panel. A posted selection
        ' can then be matched against "00" or "01" when the form values are loaded.
        Me.__BuildControl__control5(__ctrl.Items)
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlHid_Allocation_For() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        Me.Hid_Allocation_For = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "Hid_Allocation_For"
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlHid_shiftOnly() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        Me.Hid_shiftOnly = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "Hid_shiftOnly"
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDiv_BedShift_Bed_Number() As HtmlGenericControl
        Dim __ctrl As New HtmlGenericControl("div")
        Me.Div_BedShift_Bed_Number = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "Div_BedShift_Bed_Number"
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "color:black;font-weight:100")
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlHid_Bed_Number() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        Me.Hid_Bed_Number = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "Hid_Bed_Number"
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlHid_Bed_Code() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        Me.Hid_Bed_Code = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "Hid_Bed_Code"
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlHid_Room_Category() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        Me.Hid_Room_Category = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "Hid_Room_Category"
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlHid_RoomTypeICU() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        Me.Hid_RoomTypeICU = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "Hid_RoomTypeICU"
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtOccuppiedDate() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        Me.txtOccuppiedDate = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "txtOccuppiedDate"
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2")
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "color:black;font-weight:100")
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ' Readonly inputs are posted, unlike the disabled ones, so this date does come back on
        ' postback.
        CType(__ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControltxtByStanderRoomType() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        Me.txtByStanderRoomType = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "txtByStanderRoomType"
        ' Disabled like Div_BedShift_Room_Type, so its value is not posted either.
        __ctrl.Disabled = True
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2 NewRType")
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 19%;color:black;font-weight:100")
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDiv_Bed_Number_Existing() As HtmlGenericControl
        Dim __ctrl As New HtmlGenericControl("div")
        Me.Div_Bed_Number_Existing = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "Div_Bed_Number_Existing"
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "bedshift_popup_txt2 NewRType")
        ' The style value keeps the line break and indentation from the markup. Browsers treat
        ' that as whitespace between CSS declarations.
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 24%;" & vbCrLf & "                        padding-left: 0px; padding-right: 0px;color:black;font-weight:100")
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnCurrRTCode() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        Me.hdnCurrRTCode = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "hdnCurrRTCode"
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnCurrRTDesc() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        Me.hdnCurrRTDesc = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "hdnCurrRTDesc"
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnCurrRTChangable() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        Me.hdnCurrRTChangable = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "hdnCurrRTChangable"
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnNewRTCode() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        Me.hdnNewRTCode = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "hdnNewRTCode"
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control8(ByVal __ctrl As Control)
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        ' The header's slice starts at 1607, which is where UpdatePanel1's last slice ends (1307 +
        ' 300). Its text therefore sits earlier in the resource than UpdatePanel2's first slice at
        ' 2872, even though it renders later on the page. Resource order follows build order, not
        ' page order.
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1607, 1265, True))
    End Sub

    ''' <summary>
    ''' No page field points at this label, because one copy exists in every row. Code that needs a
    ''' particular copy has to find it through the RepeaterItem, for example with
    ''' FindControl("lblslno").
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control10() As Label
        Dim __ctrl As New Label()
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblslno"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control10
        Return __ctrl
    End Function

    ''' <summary>
    ''' This runs once per repeater row during rptBedList.DataBind, and DataItem is set only then.
    ''' Every column named in these handlers must exist in the bound rows or the bind fails.
    ''' </summary>
    Public Sub __DataBinding__control10(ByVal sender As Object, ByVal e As Global.System.EventArgs)
        ' The sender is the label raising DataBinding. Its BindingContainer is the RepeaterItem
        ' that holds it, because the label sits directly in the item template with nothing in
        ' between.
        Dim target As Label = CType(sender, Label)
        Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        ' Convert.ToString turns a DBNull into an empty string, so a null SL_N0 shows a blank
        ' cell.
        target.Text = Global.System.Convert.ToString(container.DataItem("SL_N0"), Global.System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control11() As Label
        Dim __ctrl As New Label()
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblRoomType"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control11
        Return __ctrl
    End Function

    Public Sub __DataBinding__control11(ByVal sender As Object, ByVal e As Global.System.EventArgs)
        Dim target As Label = CType(sender, Label)
        Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        ' IIf evaluates both branches, so ToString also runs on a DBNull value. DBNull.ToString
        ' returns an empty string, so a null Room_Type shows blank.
        target.Text = Global.System.Convert.ToString(IIf(IsDBNull(container.DataItem("Room_Type")), "", container.DataItem("Room_Type").ToString()), Global.System.Globalization.CultureInfo.CurrentCulture)
        ' data-currbed repeats the displayed room type.
        CType(target, IAttributeAccessor).SetAttribute("data-currbed", Global.System.Convert.ToString(IIf(IsDBNull(container.DataItem("Room_Type")), "", container.DataItem("Room_Type").ToString()), Global.System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control12() As Label
        Dim __ctrl As New Label()
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblRoom"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control12
        Return __ctrl
    End Function

    Public Sub __DataBinding__control12(ByVal sender As Object, ByVal e As Global.System.EventArgs)
        Dim target As Label = CType(sender, Label)
        Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        ' RMC_DESC gets the same blank-for-null handling as Room_Type above. The label text and
        ' its data-currbed attribute both receive the description.
        target.Text = Global.System.Convert.ToString(IIf(IsDBNull(container.DataItem("RMC_DESC")), "", container.DataItem("RMC_DESC").ToString()), Global.System.Globalization.CultureInfo.CurrentCulture)
        CType(target, IAttributeAccessor).SetAttribute("data-currbed", Global.System.Convert.ToString(IIf(IsDBNull(container.DataItem("RMC_DESC")), "", container.DataItem("RMC_DESC").ToString()), Global.System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control13() As Label
        Dim __ctrl As New Label()
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblbedno"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control13
        Return __ctrl
    End Function

    Public Sub __DataBinding__control13(ByVal sender As Object, ByVal e As Global.System.EventArgs)
        Dim target As Label = CType(sender, Label)
        Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        ' DataItem is typed Object, so ("BED_NO") is a late-bound default-property call. It works
        ' for any row object with a string indexer, such as a DataRowView. A null BED_NO becomes
        ' blank through Convert.ToString.
        target.Text = Global.System.Convert.ToString(container.DataItem("BED_NO"), Global.System.Globalization.CultureInfo.CurrentCulture)
        ' The text shows BED_NO, but the attribute carries BD_CODE. The bed code therefore travels
        ' in the markup separately from the number staff see.
        CType(target, IAttributeAccessor).SetAttribute("data-currbed", Global.System.Convert.ToString(container.DataItem("BD_CODE"), Global.System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control14() As Label
        Dim __ctrl As New Label()
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblallocatedfor"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control14
        Return __ctrl
    End Function

    Public Sub __DataBinding__control14(ByVal sender As Object, ByVal e As Global.System.EventArgs)
        Dim target As Label = CType(sender, Label)
        Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        ' Only "B" shows By Stander, and every other code shows Patient. data-occupby keeps the
        ' raw code.
        target.Text = Global.System.Convert.ToString(IIf(container.DataItem("RMC_OCCUPBY") = "B", "By Stander", "Patient"), Global.System.Globalization.CultureInfo.CurrentCulture)
        ' Convert.ToString turns a DBNull into an empty string, so a row with no occupant code
        ' renders data-occupby as an empty attribute.
        CType(target, IAttributeAccessor).SetAttribute("data-occupby", Global.System.Convert.ToString(container.DataItem("RMC_OCCUPBY"), Global.System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control15() As Label
        Dim __ctrl As New Label()
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblallocateddate"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control15
        Return __ctrl
    End Function

    Public Sub __DataBinding__control15(ByVal sender As Object, ByVal e As Global.System.EventArgs)
        Dim target As Label = CType(sender, Label)
        Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        ' This uses the same 12-hour, day-first pattern as the page timestamp, for example
        ' 02:05:09 PM.
        target.Text = Global.System.Convert.ToString(Format(container.DataItem("RMD_OCCUPDATE"), "dd/MM/yyyy hh:mm:ss tt"), Global.System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control16() As DataBoundLiteralControl
        ' Two static strings around one bound slot render as static 0, then UserName, then static
        ' 1. That gives "</td><td>" + UserName + "</td></tr>", which closes the date cell opened
        ' in the item template and ends the row.
        Dim __ctrl As New DataBoundLiteralControl(2, 1)
        __ctrl.TemplateControl = Me
        __ctrl.SetStaticString(0, vbCrLf & "                            </td>" & vbCrLf & "                            <td>")
        __ctrl.SetStaticString(1, vbCrLf & "                            </td>" & vbCrLf & "                        </tr>" & vbCrLf & "                    ")
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control16
        Return __ctrl
    End Function

    Public Sub __DataBind__control16(ByVal sender As Object, ByVal e As Global.System.EventArgs)
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        ' UserName fills slot 0, the only bound slot, which sits between the two static strings. A
        ' null UserName gives an empty last cell.
        target.SetDataBoundString(0, Global.System.Convert.ToString(container.DataItem("UserName"), Global.System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Builds one bound row per data item. The literal and control pairs produce seven cells per
    ''' row: serial number, room type, room, bed, allocated-for, date, and the UserName cell closed
    ''' by __BuildControl__control16.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control9(ByVal __ctrl As Control)
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <tr>" & vbCrLf & "                            <td>" & vbCrLf & "                                "))
        __parser.AddParsedSubObject(Me.__BuildControl__control10())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                "))
        __parser.AddParsedSubObject(Me.__BuildControl__control11())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                "))
        __parser.AddParsedSubObject(Me.__BuildControl__control12())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                "))
        __parser.AddParsedSubObject(Me.__BuildControl__control13())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                "))
        __parser.AddParsedSubObject(Me.__BuildControl__control14())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                            <td>" & vbCrLf & "                                "))
        __parser.AddParsedSubObject(Me.__BuildControl__control15())
        ' This control closes the date cell opened by the literal before
        ' __BuildControl__control15, and then closes the row. Moving it or removing it would leave
        ' the row's markup unbalanced.
        __parser.AddParsedSubObject(Me.__BuildControl__control16())
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control17(ByVal __ctrl As Control)
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </table>" & vbCrLf & "                    "))
    End Sub

    ''' <summary>
    ''' No DataSource is set here, so rows appear only after code assigns one and calls DataBind,
    ''' which is when the DataBinding handlers above run. On a postback without a new DataBind and
    ''' with view state enabled, the Repeater rebuilds its rows from view state and the labels get
    ''' their text back from there.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlrptBedList() As Repeater
        Dim __ctrl As New Repeater()
        Me.rptBedList = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control8))
        __ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control9))
        ' The footer writes only the closing table tag, so the header slice and the footer must
        ' stay paired. Repeater renders both even when the bound list is empty, which gives an
        ' empty table.
        __ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control17))
        __ctrl.ID = "rptBedList"
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlbtSave() As Button
        Dim __ctrl As New Button()
        Me.btSave = __ctrl
        __ctrl.TemplateControl = Me
        ' As with the drop-down, the skin applies first, so the Text, CssClass and Style attribute
        ' set below take precedence over it.
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "btSave"
        ' "[Alt+S]" is only part of the caption. No AccessKey is set on this button in this class.
        __ctrl.Text = "Save [Alt+S]"
        __ctrl.CssClass = "NewButton"
        CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 5px; height: 37px; width: 100px;")
        ' With submit behavior off, the button renders as type="button" and posts through
        ' __doPostBack, so pressing Enter in a text box does not trigger it.
        __ctrl.UseSubmitBehavior = False
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlbtCheckBed() As HtmlInputButton
        Dim __ctrl As New HtmlInputButton()
        Me.btCheckBed = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        __ctrl.ID = "btCheckBed"
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "padding: 5px;" & vbCrLf & "                        height: 37px; width: 100px; display: none;")
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlbtnPatient() As Button
        Dim __ctrl As New Button()
        Me.btnPatient = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "btnPatient"
        __ctrl.Text = "btnPatient"
        __ctrl.CssClass = "NewButton"
        ' This button is hidden by style but still rendered with its postback, so script can click
        ' it to post back.
        CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 5px; height: 30px; width: 100px; display: none")
        ' 8S is a Short literal, which is the type TabIndex takes. It renders as tabindex="8",
        ' although display:none keeps the button out of the tab order while it stays hidden.
        __ctrl.TabIndex = 8S
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdnDuplicateSaveBool() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        Me.hdnDuplicateSaveBool = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hdnDuplicateSaveBool"
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhfPatientID() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        Me.hfPatientID = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hfPatientID"
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlhdPatientBedtoBystander() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        Me.hdPatientBedtoBystander = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hdPatientBedtoBystander"
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlbtnContinueSave() As HtmlInputButton
        ' This button and the two built after it follow the btCheckBed pattern: hidden, of type
        ' "button", and with no server handler attached in this class.
        Dim __ctrl As New HtmlInputButton()
        Me.btnContinueSave = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
        __ctrl.ID = "btnContinueSave"
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlbtnSaveNoBystander() As HtmlInputButton
        Dim __ctrl As New HtmlInputButton()
        Me.btnSaveNoBystander = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
        __ctrl.ID = "btnSaveNoBystander"
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlbtnNoByStanderSave() As HtmlInputButton
        Dim __ctrl As New HtmlInputButton()
        Me.btnNoByStanderSave = __ctrl
        __ctrl.TemplateControl = Me
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
        __ctrl.ID = "btnNoByStanderSave"
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDuplicateMsgContianer() As HtmlGenericControl
        ' The paragraph holds only whitespace to start with. Any duplicate-save text has to be set
        ' through DuplicateMsgContianer or by script using its id.
        Dim __ctrl As New HtmlGenericControl("p")
        Me.DuplicateMsgContianer = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "DuplicateMsgContianer"
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDuplicateMsgContianerByStander() As HtmlGenericControl
        Dim __ctrl As New HtmlGenericControl("p")
        Me.DuplicateMsgContianerByStander = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "DuplicateMsgContianerByStander"
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        Return __ctrl
    End Function

    ''' <summary>
    ''' Fills UpdatePanel2 with the search boxes, the chosen bed's details, the bed list, the Save
    ''' button, the hidden prompt buttons and the two duplicate-message paragraphs. Like
    ''' UpdatePanel1, it keeps the default UpdateMode of Always. The hidden inputs here are posted
    ''' with the form, so their values carry across postbacks.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control4(ByVal __ctrl As Control)
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <h2 style=""margin-top:4px"">" & vbCrLf & "                    Bed Details</h2>" & vbCrLf & "                "))
        __parser.AddParsedSubObject(Me.__BuildControlHid_MultiOccup())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        __parser.AddParsedSubObject(Me.__BuildControlhdnNscodelist())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        __parser.AddParsedSubObject(Me.__BuildControlTxtNsSerch())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        __parser.AddParsedSubObject(Me.__BuildControltxtsearch())
        ' 2872 + 718 gives 3590, which is exactly where the next slice, after Hid_Nursing_Station,
        ' begins.
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2872, 718, True))
        __parser.AddParsedSubObject(Me.__BuildControlDiv_BedShift_Room_Type())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        __parser.AddParsedSubObject(Me.__BuildControlhdnRoomTypeVal())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        __parser.AddParsedSubObject(Me.__BuildControlHid_Room_Type())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        __parser.AddParsedSubObject(Me.__BuildControlHid_Room_TypeDesc())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        __parser.AddParsedSubObject(Me.__BuildControlhdnSharedRoomType())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        __parser.AddParsedSubObject(Me.__BuildControlhdnSelectedType())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div class=""Clear"">" & vbCrLf & "                    </div>" & vbCrLf & "                    <div class=""bedshift_popup_txt1"" style=""width:40%"">" & vbCrLf & "                        Nursing Station" & vbCrLf & "                    </div>" & vbCrLf & "                    "))
        __parser.AddParsedSubObject(Me.__BuildControlDiv_BedShift_Nursing_Station())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        __parser.AddParsedSubObject(Me.__BuildControlHid_Nursing_Station())
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3590, 337, True))
        ' The drop-down sits between the slice from 3590 to 3927 and an inline literal that closes
        ' its div. The hidden Hid_Allocation_For follows it, outside that div.
        __parser.AddParsedSubObject(Me.__BuildControlSelAllocationFor())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                    "))
        __parser.AddParsedSubObject(Me.__BuildControlHid_Allocation_For())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        __parser.AddParsedSubObject(Me.__BuildControlHid_shiftOnly())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "                <div class=""bedshift_popup_rht"" style=""width:50%"">" & vbCrLf & "                    <div class=""bedshift_popup_txt1"" style="""">" & vbCrLf & "                        Bed" & vbCrLf & "                    </div>" & vbCrLf & "                    "))
        __parser.AddParsedSubObject(Me.__BuildControlDiv_BedShift_Bed_Number())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        __parser.AddParsedSubObject(Me.__BuildControlHid_Bed_Number())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        __parser.AddParsedSubObject(Me.__BuildControlHid_Bed_Code())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        __parser.AddParsedSubObject(Me.__BuildControlHid_Room_Category())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        __parser.AddParsedSubObject(Me.__BuildControlHid_RoomTypeICU())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div class=""Clear"">" & vbCrLf & "                    </div>" & vbCrLf & "                    <div class=""bedshift_popup_txt1"">" & vbCrLf & "                        Occupied Date" & vbCrLf & "                    </div>" & vbCrLf & "                    "))
        __parser.AddParsedSubObject(Me.__BuildControltxtOccuppiedDate())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div class=""Clear"">" & vbCrLf & "                    </div>" & vbCrLf & "                    <div class=""bedshift_popup_txt1 NewRType"">" & vbCrLf & "                        By Stander Allocated to Room Type" & vbCrLf & "                    </div>" & vbCrLf & "                    "))
        __parser.AddParsedSubObject(Me.__BuildControltxtByStanderRoomType())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div class=""bedshift_popup_txt1 NewRType"" style=""width: 6.7%; text-align: center;" & vbCrLf & "                        padding-top: 3px;"">" & vbCrLf & "                        Bed" & vbCrLf & "                    </div>" & vbCrLf & "                    "))
        __parser.AddParsedSubObject(Me.__BuildControlDiv_Bed_Number_Existing())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        __parser.AddParsedSubObject(Me.__BuildControlhdnCurrRTCode())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        __parser.AddParsedSubObject(Me.__BuildControlhdnCurrRTDesc())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        __parser.AddParsedSubObject(Me.__BuildControlhdnCurrRTChangable())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        __parser.AddParsedSubObject(Me.__BuildControlhdnNewRTCode())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "                <div class=""Clear"">" & vbCrLf & "                </div>" & vbCrLf & "                <div class=""bedshift_lin"" style=""margin: 10px -5px 10px -5px;"">" & vbCrLf & "                </div>" & vbCrLf & "                "))
        ' The repeater renders its header slice, then one row per item, then its footer, here
        ' between the bed-detail area and the slice from 3927 to 4742 that leads up to the Save
        ' button.
        __parser.AddParsedSubObject(Me.__BuildControlrptBedList())
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3927, 815, True))
        __parser.AddParsedSubObject(Me.__BuildControlbtSave())
        ' CloseButton is plain HTML inside a literal, not a server control. It has no page field
        ' and no postback, so only client script can respond to it, and its accesskey is "O".
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <input name=""CloseButton"" type=""button"" accesskey=""O"" class=""NewButton"" id=""CloseButton"" value="" Close [Alt+O] """ & vbCrLf & "                        style=""padding: 5px; height: 37px; width: 100px;margin-right:8px"" />" & vbCrLf & "                    "))
        __parser.AddParsedSubObject(Me.__BuildControlbtCheckBed())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        " & vbCrLf & "                            "))
        __parser.AddParsedSubObject(Me.__BuildControlbtnPatient())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                </div>" & vbCrLf & "                "))
        ' These hidden fields sit inside UpdatePanel2 and are posted with the form, so values set
        ' by script are read back on the server. They are also re-rendered on each partial update.
        __parser.AddParsedSubObject(Me.__BuildControlhdnDuplicateSaveBool())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        __parser.AddParsedSubObject(Me.__BuildControlhfPatientID())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        __parser.AddParsedSubObject(Me.__BuildControlhdPatientBedtoBystander())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        __parser.AddParsedSubObject(Me.__BuildControlbtnContinueSave())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        __parser.AddParsedSubObject(Me.__BuildControlbtnSaveNoBystander())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        __parser.AddParsedSubObject(Me.__BuildControlbtnNoByStanderSave())
        ' The last three slices chain on from one another: 4742 + 366 = 5108, 5108 + 1165 = 6273
        ' and 6273 + 688 = 6961. The two duplicate-message paragraphs sit in the gaps between
        ' them.
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4742, 366, True))
        __parser.AddParsedSubObject(Me.__BuildControlDuplicateMsgContianer())
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(5108, 1165, True))
        __parser.AddParsedSubObject(Me.__BuildControlDuplicateMsgContianerByStander())
        ' This slice ends at 6961, which is where the form's own slice after divLoadMessage
        ' begins. The end of UpdatePanel2's content and the form's markup are therefore neighbours
        ' in the resource.
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(6273, 688, True))
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlUpdatePanel2() As UpdatePanel
        Dim __ctrl As New UpdatePanel()
        Me.UpdatePanel2 = __ctrl
        __ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control4))
        __ctrl.ID = "UpdatePanel2"
        ' Mono's UpdatePanel does not implement IAttributeAccessor, and there the cast aborts the process.
        If TypeOf __ctrl Is IAttributeAccessor Then
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width:100%")
        End If
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlBedAllocation() As HtmlForm
        ' A page may render only one server-side HtmlForm, and ASP.NET throws if a second one
        ' becomes visible. Any other form in this page's markup has to stay plain HTML.
        Dim __ctrl As New HtmlForm()
        Me.BedAllocation = __ctrl
        __ctrl.ID = "BedAllocation"
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        __parser.AddParsedSubObject(Me.__BuildControlScriptManager1())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "           "))
        ' divLoadMessage sits outside both UpdatePanels, so partial updates do not replace it, and
        ' the message element survives every asynchronous postback.
        __parser.AddParsedSubObject(Me.__BuildControldivLoadMessage())
        ' 6961 + 294 gives 7255, exactly where the first slice in __Render__control1 starts. The
        ' resource from 7255 to its end is the page-level output written around the form.
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(6961, 294, True))
        __parser.AddParsedSubObject(Me.__BuildControlUpdatePanel1())
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        <div class=""Clear"">" & vbCrLf & "        </div>" & vbCrLf & "        "))
        __parser.AddParsedSubObject(Me.__BuildControlUpdatePanel2())
        ' The closing div tag here ends an element opened in the slice from 6961 to 7255, so that
        ' slice and this literal must stay balanced with each other.
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    </div>" & vbCrLf & "    <!--SummaryDiv""-->" & vbCrLf & "    "))
        Return __ctrl
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControlTree(ByVal __ctrl As ns_bedallocation_aspx)
        ' Culture is set before the tree is built, so the CurrentCulture used by the binding
        ' handlers and the render method reflects it.
        Me.InitializeCulture()
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        ' The form is the only child added to the page. __Render__control1 depends on that when it
        ' renders Controls(0).
        __parser.AddParsedSubObject(Me.__BuildControlBedAllocation())
        ' Rendering goes through __Render__control1 rather than through the child list. The page's
        ' own markup and scripts are written there, and the form is written only where that method
        ' renders Controls(0).
        __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control1))
    End Sub

    Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
        ' Page output is built in one fixed order: static slices from 7255 onward, interleaved
        ' with request, session and clock values, then the form, then the closing body and html
        ' tags.
        Me.WriteUTF8ResourceString(__w, 7255, 1861, True)
        ' This is server time at render, on a 12-hour clock with the culture's AM/PM designator,
        ' so 14:05:09 prints as 02:05:09 PM. The day comes before the month.
        __w.Write(Global.System.DateTime.Now.ToString("dd/MM/yyyy hh:mm:ss tt"))
        Me.WriteUTF8ResourceString(__w, 9116, 730, True)
        ' JavaScriptStringEncode escapes the value for use inside a quoted script string but adds
        ' no quotes itself; the quotes come from the surrounding markup. A missing "from"
        ' parameter encodes to an empty string, so the "WL" comparison comes out false.
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("from")))
        Me.WriteUTF8ResourceString(__w, 9846, 729, True)
        ' Request(...) searches QueryString, then Form, then Cookies, then ServerVariables. A
        ' posted field named "from" is therefore used only when the query string has none.
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("from")))
        ' The script reads the RtCode request value only when "from" equals "WL". The same check
        ' is written twice more further down, so each copy needs the same change.
        __w.Write("' == ""WL"") {" & vbCrLf & "                    var rtCode = '")
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("RtCode")))
        Me.WriteUTF8ResourceString(__w, 10575, 1511, True)
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("from")))
        __w.Write("' == ""WL"") {" & vbCrLf & "                        var rtCode = '")
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("RtCode")))
        Me.WriteUTF8ResourceString(__w, 12086, 1879, True)
        ' Writing a missing session value through the HtmlTextWriter outputs nothing, which leaves
        ' the script string empty.
        __w.Write(Session("OutletCode"))
        ' The leading "';" closes the quoted script string that holds OutletCode. The slice before
        ' the session write must therefore end with an opening quote, or the script breaks.
        __w.Write("';" & vbCrLf & "                Outlet = '';" & vbCrLf & "                var controlId = $(this).attr('id'); " & vbCrLf & "                " & vbCrLf & "                if ('")
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("from")))
        __w.Write("' == ""WL"") {" & vbCrLf & "                var rtCode = '")
        __w.Write(HttpUtility.JavaScriptStringEncode(Request("RtCode")))
        Me.WriteUTF8ResourceString(__w, 13965, 7356, True)
        ' This second copy of OutletCode sits between the slices from 13965 to 21321 and from
        ' 21321 to 21646. Both copies read the session during the same render, so within one
        ' response they match.
        __w.Write(Session("OutletCode"))
        Me.WriteUTF8ResourceString(__w, 21321, 325, True)
        ' A missing HoCode writes nothing here, leaving an empty value in the script.
        __w.Write(Session("HoCode"))
        Me.WriteUTF8ResourceString(__w, 21646, 4284, True)
        ' This second HoCode write has the same behaviour as the first: a missing value writes
        ' nothing.
        __w.Write(Session("HoCode"))
        Me.WriteUTF8ResourceString(__w, 25930, 7785, True)
        ' This timestamp puts the month first, unlike the one near the top of the page. Day 3 of
        ' month 11 reads 11/03 here and 03/11 there.
        __w.Write(Global.System.DateTime.Now.ToString("MM/dd/yyyy hh:mm:ss tt"))
        Me.WriteUTF8ResourceString(__w, 33715, 4984, True)
        ' Unlike the two HoCode writes above, this one calls ToString. The session must hold
        ' HoCode by this point or rendering throws.
        __w.Write(Session("HoCode").ToString())
        Me.WriteUTF8ResourceString(__w, 38699, 11903, True)
        ' Controls(0) is the form, which is the only child __BuildControlTree adds to the page.
        ' Adding another child ahead of it would render that control here instead of the form.
        parameterContainer.Controls(0).RenderControl(__w)
        ' The closing body and html tags are written after the form, so the form is the last
        ' content in the body.
        __w.Write(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf)
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        ' The resource pointer has to be set before the control tree is built, because the
        ' builders create literals that read from it by offset.
        Me.SetStringResourcePointer(__stringResource, 0)
        Me.__BuildControlTree(Me)
        ' The shared dependency list built once in the constructor is registered with each page
        ' instance here.
        Me.AddWrappedFileDependencies(__fileDependencies)
        ' After this call, values from Form, QueryString and Cookies are checked when they are
        ' read. A "from" or "RtCode" value with markup-like text therefore throws
        ' HttpRequestValidationException while the page renders.
        Me.Request.ValidateInput()
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Public Overrides Function GetTypeHashCode() As Integer
        ' ASP.NET uses this value to tie view state to the page type. If it changes, view state
        ' posted from an earlier render fails to load.
        Return -607261089
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCode()>
    Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
        MyBase.ProcessRequest(context)
    End Sub
End Class
End Namespace
