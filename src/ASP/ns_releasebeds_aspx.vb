Option Explicit On

Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Public Class ns_releasebeds_aspx
    Inherits Global.NS_ReleaseBeds
    Implements System.Web.SessionState.IRequiresSessionState

    Private Shared __initialized As Boolean

    Private Shared __stringResource As Object

    Private Shared __fileDependencies As Object

    <DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        ' AppRelativeVirtualPath is per instance, so it is set on every construction, while the
        ' string resource and file dependencies below are shared across instances and loaded only
        ' once.
        Me.AppRelativeVirtualPath = "~/NS/ReleaseBeds.aspx"
        ' The first instance fills the shared fields and then sets the flag, so later
        ' constructions skip ReadStringResource and GetWrappedFileDependencies and reuse the
        ' stored objects.
        If Not ns_releasebeds_aspx.__initialized Then
            ns_releasebeds_aspx.__stringResource = Me.ReadStringResource()
            ' With an upper bound of 1 the array holds exactly two entries, the markup path at
            ' index 0 and its code-behind at index 1; adding a dependency means raising the bound
            ' as well as adding the assignment.
            Dim dependencies(1) As String
            dependencies(0) = "~/NS/ReleaseBeds.aspx"
            dependencies(1) = "~/NS/ReleaseBeds.aspx.vb"
            ns_releasebeds_aspx.__fileDependencies = Me.GetWrappedFileDependencies(dependencies)
            ns_releasebeds_aspx.__initialized = True
        End If
    End Sub

    ''' <summary>
    ''' Returning False stops the framework from hooking page methods by name, such as Page_Load.
    ''' Handlers in NS_ReleaseBeds run only when they are attached explicitly, for example with
    ''' Handles clauses.
    ''' </summary>
    Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' The ScriptManager has to sit in the form ahead of any UpdatePanel or UpdateProgress, which
    ''' need it for partial rendering. __BuildControlBedReleases adds it first for that reason, and
    ''' the field assignment lets the base class reach it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlScriptManager1() As ScriptManager
        Dim ctrl As New ScriptManager()
        Me.ScriptManager1 = ctrl
        ctrl.ID = "ScriptManager1"
        Return ctrl
    End Function

    ''' <summary>
    ''' Template body for divLoadMessage. The UpdateProgress calls it when it instantiates its
    ''' ProgressTemplate, and it adds one static "Processing" block.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control2(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div class=""divNormalMessage"">" & vbCrLf & "                        Processing.. Please Wait..." & vbCrLf & "                    </div>" & vbCrLf & "                "))
    End Sub

    ''' <summary>
    ''' No AssociatedUpdatePanelID is set, so the progress message appears during an asynchronous
    ''' postback from either UpdatePanel1 or UpdatePanel2, not just one of them.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControldivLoadMessage() As UpdateProgress
        Dim ctrl As New UpdateProgress()
        Me.divLoadMessage = ctrl
        ' Wrapping the builder method in a CompiledTemplateBuilder defers building the message
        ' until the UpdateProgress actually instantiates its template.
        ctrl.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control2))
        ctrl.ID = "divLoadMessage"
        Return ctrl
    End Function

    ''' <summary>
    ''' Each value div from here through Div_Bed_Number is a server-side div inside UpdatePanel1's
    ''' template. NS_ReleaseBeds fills its content through the matching field. The field stays
    ''' Nothing until the panel instantiates that template, so it must not be read earlier in the
    ''' page life cycle.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlDiv_Patient_ID() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Me.Div_Patient_ID = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "Div_Patient_ID"
        ' The style is set through IAttributeAccessor, which adds it to the control's Attributes,
        ' so HtmlGenericControl renders it as written on the div tag.
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
        Return ctrl
    End Function

    ''' <summary>
    ''' Holds the patient name. In __BuildControl__control3 it sits between the literal "Patient
    ''' Name" heading cell and the Doctor heading.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlDiv_Patient_Name() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Me.Div_Patient_Name = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "Div_Patient_Name"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
        Return ctrl
    End Function

    ''' <summary>
    ''' Doctor value div. The resource slice starting at 678 follows it, so the markup between the
    ''' Doctor cell and the IP number cell comes from the shared string resource and not from an
    ''' inline literal.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlDiv_Doctor_Name() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Me.Div_Doctor_Name = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "Div_Doctor_Name"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
        Return ctrl
    End Function

    ''' <summary>
    ''' IP number value div. It is placed directly after the 265-character resource slice that runs
    ''' from offset 678 to 943.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlDiv_IP_Number() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Me.Div_IP_Number = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "Div_IP_Number"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
        Return ctrl
    End Function

    ''' <summary>
    ''' Admission date value div, wrapped by inline literals on both sides that open and close its
    ''' table cell.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlDiv_Admission_Date() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Me.Div_Admission_Date = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "Div_Admission_Date"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
        Return ctrl
    End Function

    ''' <summary>
    ''' Nursing station value div. After it comes the resource slice from 943 with length 341,
    ''' ending at 1284.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlDiv_Nursing_Station() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Me.Div_Nursing_Station = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "Div_Nursing_Station"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
        Return ctrl
    End Function

    ''' <summary>
    ''' Room type value div, followed by the slice from 1284 with length 264, ending at 1548.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlDiv_Room_Type() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Me.Div_Room_Type = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "Div_Room_Type"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
        Return ctrl
    End Function

    ''' <summary>
    ''' Room and Bed share one cell. This div floats left at 48% width, while the literal "Bed"
    ''' block floats right at 50%, which leaves 2% slack so the two stay on one line.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlDiv_Room() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Me.Div_Room = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "Div_Room"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold; float: left; width: 48%")
        Return ctrl
    End Function

    ''' <summary>
    ''' The bed number floats right inside the 50% Bed block, with 15px right padding keeping it off
    ''' the cell edge.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlDiv_Bed_Number() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Me.Div_Bed_Number = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "Div_Bed_Number"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold; float: right; padding-right: 15px")
        Return ctrl
    End Function

    ''' <summary>
    ''' The readonly attribute prevents typing in the browser. Unlike disabled, it still posts the
    ''' field's value back, so txtOccuppiedDate.Value is available to the server after a postback.
    ''' Script can still change the value.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltxtOccuppiedDate() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        Me.txtOccuppiedDate = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "txtOccuppiedDate"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width:90%;margin-bottom:-4px")
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ' readonly is emitted as an attribute only. The server control does not enforce it, so any
        ' value posted under this name is accepted as Value.
        CType(ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
        Return ctrl
    End Function

    ''' <summary>
    ''' hdnPkCode and hdnBedPkCode live inside UpdatePanel1. A value the server writes during an
    ''' asynchronous postback of that panel is re-rendered to the browser along with the patient
    ''' details.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnPkCode() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnPkCode = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnPkCode"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return ctrl
    End Function

    ''' <summary>
    ''' Second hidden key in UpdatePanel1, rendered after hdnPkCode with only whitespace between
    ''' them.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlhdnBedPkCode() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnBedPkCode = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnBedPkCode"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return ctrl
    End Function

    ''' <summary>
    ''' Content template for UpdatePanel1. It alternates static markup with the value divs in a
    ''' fixed order, and reordering the calls reorders the rendered table. The five resource slices
    ''' used here are contiguous: 0+678=678, 678+265=943, 943+341=1284, 1284+264=1548 and
    ''' 1548+305=1853. The next slice, rptBedList's header, begins at 1853.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control3(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        ' Each CreateResourceBasedLiteralControl call takes an offset and a length into the shared
        ' string resource. Changing one length without shifting every later offset would cut or
        ' duplicate markup.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 678, True))
        Dim patientIdDiv As HtmlGenericControl = Me.__BuildControlDiv_Patient_ID()
        parser.AddParsedSubObject(patientIdDiv)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>Patient Name" & vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
        Dim patientNameDiv As HtmlGenericControl = Me.__BuildControlDiv_Patient_Name()
        parser.AddParsedSubObject(patientNameDiv)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & vbCrLf & vbCrLf & vbCrLf & "                                <td>Doctor" & vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
        Dim doctorNameDiv As HtmlGenericControl = Me.__BuildControlDiv_Doctor_Name()
        parser.AddParsedSubObject(doctorNameDiv)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(678, 265, True))
        Dim ipNumberDiv As HtmlGenericControl = Me.__BuildControlDiv_IP_Number()
        parser.AddParsedSubObject(ipNumberDiv)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>Admission Date" & vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
        Dim admissionDateDiv As HtmlGenericControl = Me.__BuildControlDiv_Admission_Date()
        parser.AddParsedSubObject(admissionDateDiv)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & vbCrLf & "                                <td>Nursing Station" & vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
        Dim nursingStationDiv As HtmlGenericControl = Me.__BuildControlDiv_Nursing_Station()
        parser.AddParsedSubObject(nursingStationDiv)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(943, 341, True))
        Dim roomTypeDiv As HtmlGenericControl = Me.__BuildControlDiv_Room_Type()
        parser.AddParsedSubObject(roomTypeDiv)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1284, 264, True))
        Dim roomDiv As HtmlGenericControl = Me.__BuildControlDiv_Room()
        parser.AddParsedSubObject(roomDiv)
        ' This inline block opens the right-floating Bed div whose label precedes Div_Bed_Number.
        ' The following resource slice supplies the markup that comes after the bed number.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        <div style=""width: 50%;float:right"">" & vbCrLf & "                                            Bed" & vbCrLf & "                                    "))
        Dim bedNumberDiv As HtmlGenericControl = Me.__BuildControlDiv_Bed_Number()
        parser.AddParsedSubObject(bedNumberDiv)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1548, 305, True))
        ' The occupied-date input follows the slice from 1548 with length 305, so it renders
        ' inside the last cell of the details table.
        Dim occupiedDateText As HtmlInputText = Me.__BuildControltxtOccuppiedDate()
        parser.AddParsedSubObject(occupiedDateText)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & vbCrLf & "                            </tr>" & vbCrLf & "                        </table>" & vbCrLf & "                        "))
        ' Both hidden keys are added after the table closes but before the panel's wrapping div
        ' ends, so they belong to UpdatePanel1's refreshed content.
        Dim pkCodeHidden As HtmlInputHidden = Me.__BuildControlhdnPkCode()
        parser.AddParsedSubObject(pkCodeHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim bedPkCodeHidden As HtmlInputHidden = Me.__BuildControlhdnBedPkCode()
        parser.AddParsedSubObject(bedPkCodeHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & vbCrLf & "                    " & vbCrLf & "                "))
    End Sub

    ''' <summary>
    ''' On an asynchronous postback in which UpdatePanel1 is updated, only its ContentTemplate
    ''' output is re-rendered. The patient header divs, txtOccuppiedDate and the two hdn keys are
    ''' therefore refreshed together.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlUpdatePanel1() As UpdatePanel
        Dim ctrl As New UpdatePanel()
        Me.UpdatePanel1 = ctrl
        ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control3))
        ctrl.ID = "UpdatePanel1"
        ' The width style is applied only when the panel exposes IAttributeAccessor. Otherwise
        ' this line does nothing and the panel renders without it.
        If TypeOf ctrl Is IAttributeAccessor Then CType(ctrl, IAttributeAccessor).SetAttribute("style", "width:100%")
        Return ctrl
    End Function

    ''' <summary>
    ''' Hid_Bed_Number through Hid_ByStanderCount sit at form level, outside both update panels.
    ''' They post back with every submit. A value the server assigns during an asynchronous postback
    ''' does not reach the browser, because only panel content is re-rendered then.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlHid_Bed_Number() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.Hid_Bed_Number = ctrl
        ctrl.ID = "Hid_Bed_Number"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return ctrl
    End Function

    ''' <summary>
    ''' Form-level bed code field. Nothing in this class binds it, so its value comes from
    ''' code-behind on full postbacks or from client script.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlHid_Bed_Code() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.Hid_Bed_Code = ctrl
        ctrl.ID = "Hid_Bed_Code"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return ctrl
    End Function

    ''' <summary>
    ''' The per-row hidden fields in both repeaters reuse the ID Hid_Room_Category. This is allowed
    ''' because each RepeaterItem is its own naming container. The field Me.Hid_Room_Category always
    ''' refers to this form-level control, never to a row's.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlHid_Room_Category() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.Hid_Room_Category = ctrl
        ctrl.ID = "Hid_Room_Category"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return ctrl
    End Function

    ''' <summary>
    ''' As with Hid_Room_Category, repeater rows reuse this ID, but Me.Hid_Room_Type points only at
    ''' this form-level field.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlHid_Room_Type() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.Hid_Room_Type = ctrl
        ctrl.ID = "Hid_Room_Type"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return ctrl
    End Function

    ''' <summary>
    ''' Room type description field, sitting next to Hid_Room_Type at form level. Nothing in this
    ''' class gives it a value.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlHid_Room_TypeDesc() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.Hid_Room_TypeDesc = ctrl
        ctrl.ID = "Hid_Room_TypeDesc"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return ctrl
    End Function

    ''' <summary>
    ''' No binding or initial value is set here. Its content comes from code-behind or from the
    ''' browser on postback.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlHid_ByStanderCount() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.Hid_ByStanderCount = ctrl
        ctrl.ID = "Hid_ByStanderCount"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return ctrl
    End Function

    ''' <summary>
    ''' Header template for rptBedList, one resource slice of 1459 characters from offset 1853,
    ''' ending at 3312. The footer template __BuildControl__control19 writes the closing table tag,
    ''' so the header slice and that footer must be changed as a pair.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control5(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1853, 1459, True))
    End Sub

    ''' <summary>
    ''' Serial-number label built once per rptBedList row. The ID lblslno repeats in every item and
    ''' in rptr_bystanderBed rows. FindControl on a particular RepeaterItem returns the one in that
    ''' item.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control7() As Label
        Dim ctrl As New Label()
        ctrl.TemplateControl = Me
        ' ApplyStyleSheetSkin applies any theme skin for Label before the ID and handlers are set,
        ' so skin properties can still be overridden by later assignments.
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblslno"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control7
        Return ctrl
    End Function

    ''' <summary>
    ''' Runs when the row data-binds. It reads the SL_N0 column by name from the row's DataItem. The
    ''' lookup is late-bound at run time, so the item must accept a string index, such as a
    ''' DataRowView, and a missing column throws during DataBind. Convert.ToString turns DBNull into
    ''' an empty string.
    ''' </summary>
    Public Sub __DataBinding__control7(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As Label = CType(sender, Label)
        Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Text = System.Convert.ToString(container.DataItem("SL_N0"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control8() As Label
        Dim ctrl As New Label()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblRoom"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control8
        Return ctrl
    End Function

    ''' <summary>
    ''' Both the label text and its data-currbed attribute come from RMC_DESC, with DBNull mapped to
    ''' "". IIf evaluates both branches before choosing, so ToString runs even for DBNull. That call
    ''' yields "" for DBNull, so both paths agree. The attribute renders on the label's span.
    ''' </summary>
    Public Sub __DataBinding__control8(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As Label = CType(sender, Label)
        Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Text = System.Convert.ToString(IIf(IsDBNull(container.DataItem("RMC_DESC")), "", container.DataItem("RMC_DESC").ToString()), System.Globalization.CultureInfo.CurrentCulture)
        CType(target, IAttributeAccessor).SetAttribute("data-currbed", System.Convert.ToString(IIf(IsDBNull(container.DataItem("RMC_DESC")), "", container.DataItem("RMC_DESC").ToString()), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control9() As Label
        Dim ctrl As New Label()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblbedno"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control9
        Return ctrl
    End Function

    ''' <summary>
    ''' The text shows BED_NO, but data-currbed carries BD_CODE, so client code reading this
    ''' attribute gets the bed code, not the number on screen. On lblRoom, the same attribute name
    ''' holds the room description instead.
    ''' </summary>
    Public Sub __DataBinding__control9(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As Label = CType(sender, Label)
        Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Text = System.Convert.ToString(container.DataItem("BED_NO"), System.Globalization.CultureInfo.CurrentCulture)
        CType(target, IAttributeAccessor).SetAttribute("data-currbed", System.Convert.ToString(container.DataItem("BD_CODE"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' DataBoundLiteralControl(1, 1) holds one static and one bound string and renders the static
    ''' whitespace first. It has no ID, so it cannot be located with FindControl.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control11() As DataBoundLiteralControl
        Dim ctrl As New DataBoundLiteralControl(1, 1)
        ctrl.SetStaticString(0, vbCrLf & "                                        ")
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control11
        Return ctrl
    End Function

    ''' <summary>
    ''' When RMC_OCCUPBY equals "B" the row shows "By Stander". Any other value, for example "P",
    ''' shows "Patient". The equality test on the Object DataItem is resolved at run time.
    ''' </summary>
    Public Sub __DataBind__control11(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.SetDataBoundString(0, System.Convert.ToString(IIf(container.DataItem("RMC_OCCUPBY") = "B", "By Stander", "Patient"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Server-side label element with class remarks. Its only child is the occupant text literal,
    ''' while the raw code goes into hidlblallocatedfor beside it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control10() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("label")
        ctrl.TemplateControl = Me
        ctrl.ID = "lblallocatedfor"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "remarks")
        Dim occupiedByLiteral As DataBoundLiteralControl = Me.__BuildControl__control11()
        Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
        parser.AddParsedSubObject(occupiedByLiteral)
        Return ctrl
    End Function

    ''' <summary>
    ''' The type attribute is set before the ID. Order does not matter for rendering, since
    ''' HtmlInputHidden renders type hidden either way.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control12() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidlblallocatedfor"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control12
        Return ctrl
    End Function

    ''' <summary>
    ''' Stores the raw RMC_OCCUPBY code, such as "B", so postback code can read the occupant kind
    ''' without parsing the displayed words.
    ''' </summary>
    Public Sub __DataBinding__control12(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Value = System.Convert.ToString(container.DataItem("RMC_OCCUPBY"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control13() As Label
        Dim ctrl As New Label()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblallocateddate"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control13
        Return ctrl
    End Function

    ''' <summary>
    ''' Format uses a 12-hour clock (hh) with the tt designator. A time of 14:07:09 renders as
    ''' 02:07:09 followed by the current culture's PM designator. The / and : in the pattern are
    ''' replaced by the culture's date and time separators.
    ''' </summary>
    Public Sub __DataBinding__control13(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As Label = CType(sender, Label)
        Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Text = System.Convert.ToString(Format(container.DataItem("RMD_OCCUPDATE"), "dd/MM/yyyy hh:mm:ss tt"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' The row checkbox has no binding and no server event. Its checked state arrives only in the
    ''' post. The ck-buttonBox class sets it apart from the bystander checkboxes, which use
    ''' ck-buttonBoxbystander.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control14() As HtmlInputCheckBox
        Dim ctrl As New HtmlInputCheckBox()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
        ctrl.ID = "ChkSel"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "ck-buttonBox")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control15() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidChkSel"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control15
        Return ctrl
    End Function

    ''' <summary>
    ''' Carries the row's RM_SLNO next to the checkbox, so the posted form pairs each checkbox with
    ''' that row's value.
    ''' </summary>
    Public Sub __DataBinding__control15(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Value = System.Convert.ToString(container.DataItem("RM_SLNO"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Per-row copy of Room_CategoryCode. Its ID matches the form-level field, but it lives in the
    ''' row's naming container.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control16() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        ctrl.ID = "Hid_Room_Category"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control16
        Return ctrl
    End Function

    Public Sub __DataBinding__control16(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Value = System.Convert.ToString(container.DataItem("Room_CategoryCode"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Per-row RT_CODE, mirroring the form-level Hid_Room_Type by ID only.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control17() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        ctrl.ID = "Hid_Room_Type"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control17
        Return ctrl
    End Function

    Public Sub __DataBinding__control17(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Value = System.Convert.ToString(container.DataItem("RT_CODE"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hid_pkCode with PK_CODE exists only in rptBedList rows. Bystander rows built by
    ''' __BuildControl__control21 have no equivalent field.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control18() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        ctrl.ID = "Hid_pkCode"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control18
        Return ctrl
    End Function

    Public Sub __DataBinding__control18(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Value = System.Convert.ToString(container.DataItem("PK_CODE"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Item template for rptBedList, called once per data row with that row's RepeaterItem. It
    ''' builds one table row with cells for serial, room, bed, occupant and date, plus a selection
    ''' cell holding the checkbox and four hidden fields. Each call creates fresh controls, so every
    ''' binding handler above fires once per row against that row's controls.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control6(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            <tr>" & vbCrLf & "                                <td style=""width:10%;padding-left:25px"">" & vbCrLf & "                                    "))
        Dim serialLabel As Label = Me.__BuildControl__control7()
        parser.AddParsedSubObject(serialLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""width:18%"">" & vbCrLf & "                                    "))
        Dim roomLabel As Label = Me.__BuildControl__control8()
        parser.AddParsedSubObject(roomLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""width:15%;"">" & vbCrLf & "                                    "))
        Dim bedNumberLabel As Label = Me.__BuildControl__control9()
        parser.AddParsedSubObject(bedNumberLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
        Dim allocatedForLabel As HtmlGenericControl = Me.__BuildControl__control10()
        parser.AddParsedSubObject(allocatedForLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Dim allocatedForHidden As HtmlInputHidden = Me.__BuildControl__control12()
        parser.AddParsedSubObject(allocatedForHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
        Dim allocatedDateLabel As Label = Me.__BuildControl__control13()
        parser.AddParsedSubObject(allocatedDateLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""padding-left:10px"">" & vbCrLf & "                                    " & vbCrLf & "                                    "))
        Dim selectCheckBox As HtmlInputCheckBox = Me.__BuildControl__control14()
        parser.AddParsedSubObject(selectCheckBox)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Dim selectHidden As HtmlInputHidden = Me.__BuildControl__control15()
        parser.AddParsedSubObject(selectHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Dim roomCategoryHidden As HtmlInputHidden = Me.__BuildControl__control16()
        parser.AddParsedSubObject(roomCategoryHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Dim roomTypeHidden As HtmlInputHidden = Me.__BuildControl__control17()
        parser.AddParsedSubObject(roomTypeHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        Dim pkCodeHidden As HtmlInputHidden = Me.__BuildControl__control18()
        parser.AddParsedSubObject(pkCodeHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                            </tr>" & vbCrLf & "                        "))
    End Sub

    ''' <summary>
    ''' Footer closing the bed table. A Repeater still renders its header and footer when the bound
    ''' data has no rows, so the table is opened and closed even for an empty list.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control19(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </table>" & vbCrLf & "                        "))
    End Sub

    ''' <summary>
    ''' No DataSource is assigned here. NS_ReleaseBeds has to set one and call DataBind, which is
    ''' what fires the per-row binding handlers. Without that, only header and footer content
    ''' appear, if anything.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlrptBedList() As Repeater
        Dim ctrl As New Repeater()
        Me.rptBedList = ctrl
        ctrl.TemplateControl = Me
        ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control5))
        ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control6))
        ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control19))
        ctrl.ID = "rptBedList"
        Return ctrl
    End Function

    ''' <summary>
    ''' Absolutely positioned close box at the right edge of the bystander section. The image inside
    ''' is plain markup with id dialogclosestopdiet, so only client script can respond to it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlDivstopdietclose() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Me.Divstopdietclose = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "Divstopdietclose"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "position: absolute; right: 1px; width: 25px; height: 30px; border-bottom-color: white; border-bottom-width: 1px; background-color: rgb(211, 71, 27);")
        Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                <img src=""../Img/whiteclose.png"" id=""dialogclosestopdiet"" style=""margin-left: 2px; margin-top: 3px;""" & vbCrLf & "                                    title=""Close"" />" & vbCrLf & "                            "))
        Return ctrl
    End Function

    ''' <summary>
    ''' Header for rptr_bystanderBed. Its slice starts at 3312, right where rptBedList's header
    ''' slice ends (1853+1459=3312), and runs 1763 characters to 5075.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control20(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3312, 1763, True))
    End Sub

    ''' <summary>
    ''' Same serial label as in rptBedList rows, reading SL_N0 from the bystander row's data.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control22() As Label
        Dim ctrl As New Label()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblslno"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control22
        Return ctrl
    End Function

    Public Sub __DataBinding__control22(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As Label = CType(sender, Label)
        Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Text = System.Convert.ToString(container.DataItem("SL_N0"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control23() As Label
        Dim ctrl As New Label()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblRoom"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control23
        Return ctrl
    End Function

    ''' <summary>
    ''' Room description text and data-currbed attribute, identical in behavior to the rptBedList
    ''' room label, including the DBNull-to-empty mapping.
    ''' </summary>
    Public Sub __DataBinding__control23(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As Label = CType(sender, Label)
        Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Text = System.Convert.ToString(IIf(IsDBNull(container.DataItem("RMC_DESC")), "", container.DataItem("RMC_DESC").ToString()), System.Globalization.CultureInfo.CurrentCulture)
        CType(target, IAttributeAccessor).SetAttribute("data-currbed", System.Convert.ToString(IIf(IsDBNull(container.DataItem("RMC_DESC")), "", container.DataItem("RMC_DESC").ToString()), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' DataBoundLiteralControl(5, 4) interleaves five static and four bound strings as static0,
    ''' bound0, static1, and so on up to bound3, static4. With BD_CODE 12, Room_CategoryCode 3,
    ''' RT_CODE 7 and BED_NO A1, it writes a td with data-currbed='12' data-rmcat='3'
    ''' data-rmtype='7' containing A1, then opens the next cell. It also closes the room cell, so it
    ''' must stay directly after the lblRoom label.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control24() As DataBoundLiteralControl
        Dim ctrl As New DataBoundLiteralControl(5, 4)
        ctrl.TemplateControl = Me
        ctrl.SetStaticString(0, vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""width:15%"" data-currbed='")
        ctrl.SetStaticString(1, "' data-rmcat='")
        ctrl.SetStaticString(2, "' data-rmtype='")
        ctrl.SetStaticString(3, "'>")
        ctrl.SetStaticString(4, vbCrLf & "                                            </td>" & vbCrLf & "                                            <td>" & vbCrLf & "                                                ")
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control24
        Return ctrl
    End Function

    ''' <summary>
    ''' Each bound index lands after the static string with the same index. Index 0 fills
    ''' data-currbed and index 3 fills the cell text. Swapping two indexes swaps the attributes they
    ''' feed.
    ''' </summary>
    Public Sub __DataBind__control24(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.SetDataBoundString(0, System.Convert.ToString(container.DataItem("BD_CODE"), System.Globalization.CultureInfo.CurrentCulture))
        target.SetDataBoundString(1, System.Convert.ToString(container.DataItem("Room_CategoryCode"), System.Globalization.CultureInfo.CurrentCulture))
        target.SetDataBoundString(2, System.Convert.ToString(container.DataItem("RT_CODE"), System.Globalization.CultureInfo.CurrentCulture))
        target.SetDataBoundString(3, System.Convert.ToString(container.DataItem("BED_NO"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Same occupant literal as __BuildControl__control11. Only the leading whitespace differs,
    ''' which affects nothing but the markup's indentation.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control26() As DataBoundLiteralControl
        Dim ctrl As New DataBoundLiteralControl(1, 1)
        ctrl.SetStaticString(0, vbCrLf & "                                                    ")
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control26
        Return ctrl
    End Function

    Public Sub __DataBind__control26(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.SetDataBoundString(0, System.Convert.ToString(IIf(container.DataItem("RMC_OCCUPBY") = "B", "By Stander", "Patient"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Occupant label placed inside the cell that __BuildControl__control24 opened, with the same
    ''' remarks class as in rptBedList rows.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control25() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("label")
        ctrl.TemplateControl = Me
        ctrl.ID = "lblallocatedfor"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "remarks")
        Dim occupiedByLiteral As DataBoundLiteralControl = Me.__BuildControl__control26()
        Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
        parser.AddParsedSubObject(occupiedByLiteral)
        Return ctrl
    End Function

    ''' <summary>
    ''' Raw occupant code for the bystander row, read by the same name as in the other repeater.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control27() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidlblallocatedfor"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control27
        Return ctrl
    End Function

    Public Sub __DataBinding__control27(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Value = System.Convert.ToString(container.DataItem("RMC_OCCUPBY"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control28() As Label
        Dim ctrl As New Label()
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblallocateddate"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control28
        Return ctrl
    End Function

    ''' <summary>
    ''' Same 12-hour date pattern as the rptBedList date label, so both lists show occupancy times
    ''' identically.
    ''' </summary>
    Public Sub __DataBinding__control28(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As Label = CType(sender, Label)
        Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Text = System.Convert.ToString(Format(container.DataItem("RMD_OCCUPDATE"), "dd/MM/yyyy hh:mm:ss tt"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' The bystander checkbox differs from the main list only by its ck-buttonBoxbystander class.
    ''' That class is what separates the two sets of ChkSel boxes, which share an ID.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control29() As HtmlInputCheckBox
        Dim ctrl As New HtmlInputCheckBox()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
        ctrl.ID = "ChkSel"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "ck-buttonBoxbystander")
        Return ctrl
    End Function

    ''' <summary>
    ''' RM_SLNO for the bystander row, posted alongside its checkbox.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control30() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidChkSel"
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control30
        Return ctrl
    End Function

    Public Sub __DataBinding__control30(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Value = System.Convert.ToString(container.DataItem("RM_SLNO"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Row-level Room_CategoryCode. The same value also appears in the bed cell's data-rmcat
    ''' attribute.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control31() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        ctrl.ID = "Hid_Room_Category"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control31
        Return ctrl
    End Function

    Public Sub __DataBinding__control31(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Value = System.Convert.ToString(container.DataItem("Room_CategoryCode"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Row-level RT_CODE, duplicated in the bed cell's data-rmtype attribute.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control32() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        ctrl.TemplateControl = Me
        ctrl.ID = "Hid_Room_Type"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control32
        Return ctrl
    End Function

    Public Sub __DataBinding__control32(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Value = System.Convert.ToString(container.DataItem("RT_CODE"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Item template for rptr_bystanderBed. Unlike the rptBedList row, the bed cell is a single
    ''' DataBoundLiteralControl that puts bed code, room category and room type into data-
    ''' attributes on the td. The row has no Hid_pkCode. IDs reused from the other repeater stay
    ''' distinct because each control belongs to its own RepeaterItem.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control21(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        <tr>" & vbCrLf & "                                            <td style=""width:10%;padding-left:10px"">" & vbCrLf & "                                                "))
        Dim serialLabel As Label = Me.__BuildControl__control22()
        parser.AddParsedSubObject(serialLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""width:18%"">" & vbCrLf & "                                                "))
        Dim roomLabel As Label = Me.__BuildControl__control23()
        parser.AddParsedSubObject(roomLabel)
        Dim bedCellLiteral As DataBoundLiteralControl = Me.__BuildControl__control24()
        parser.AddParsedSubObject(bedCellLiteral)
        Dim allocatedForLabel As HtmlGenericControl = Me.__BuildControl__control25()
        parser.AddParsedSubObject(allocatedForLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        Dim allocatedForHidden As HtmlInputHidden = Me.__BuildControl__control27()
        parser.AddParsedSubObject(allocatedForHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                                            </td>" & vbCrLf & "                                            <td>" & vbCrLf & "                                                "))
        Dim allocatedDateLabel As Label = Me.__BuildControl__control28()
        parser.AddParsedSubObject(allocatedDateLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                            <td style=""padding-left:10px"" >" & vbCrLf & "                                                " & vbCrLf & "                                                "))
        Dim selectCheckBox As HtmlInputCheckBox = Me.__BuildControl__control29()
        parser.AddParsedSubObject(selectCheckBox)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        Dim selectHidden As HtmlInputHidden = Me.__BuildControl__control30()
        parser.AddParsedSubObject(selectHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        Dim roomCategoryHidden As HtmlInputHidden = Me.__BuildControl__control31()
        parser.AddParsedSubObject(roomCategoryHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        Dim roomTypeHidden As HtmlInputHidden = Me.__BuildControl__control32()
        parser.AddParsedSubObject(roomTypeHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                        </tr>" & vbCrLf & "                                    "))
    End Sub

    ''' <summary>
    ''' Footer closing the bystander table, rendered even when that repeater is bound to no rows.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control33(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </table>" & vbCrLf & "                                    "))
    End Sub

    ''' <summary>
    ''' Like rptBedList, this repeater gets its rows only when code-behind assigns a DataSource and
    ''' calls DataBind.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlrptr_bystanderBed() As Repeater
        Dim ctrl As New Repeater()
        Me.rptr_bystanderBed = ctrl
        ctrl.TemplateControl = Me
        ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control20))
        ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control21))
        ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control33))
        ctrl.ID = "rptr_bystanderBed"
        Return ctrl
    End Function

    ''' <summary>
    ''' With UseSubmitBehavior False, the button renders as type button and posts back through a
    ''' client-side __doPostBack call in its onclick instead of submitting the form natively.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlSaveStop() As Button
        Dim ctrl As New Button()
        Me.SaveStop = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "SaveStop"
        ctrl.CssClass = "NewButton"
        ctrl.Text = "OK"
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "width: 70px;height: 25px;")
        ctrl.UseSubmitBehavior = False
        Return ctrl
    End Function

    ''' <summary>
    ''' Same non-submit rendering as SaveStop. A click still posts back to the server, where a
    ''' handler in NS_ReleaseBeds can react to it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlbtSave() As Button
        Dim ctrl As New Button()
        Me.btSave = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "btSave"
        ctrl.Text = "Release Bed [Alt+S]"
        ctrl.CssClass = "NewButton"
        CType(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 5px; height: 35px; width: 130px;")
        ctrl.UseSubmitBehavior = False
        Return ctrl
    End Function

    ''' <summary>
    ''' Input button hidden with display none and given no server event here, so users cannot press
    ''' it and it fires only when script clicks it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlstopDietList() As HtmlInputButton
        Dim ctrl As New HtmlInputButton()
        Me.stopDietList = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "stopDietList"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
        Return ctrl
    End Function

    ''' <summary>
    ''' Content template for UpdatePanel2. It holds the bed list repeater, the close box and
    ''' heading, the bystander repeater, and the buttons, in that order. Because all of them share
    ''' one panel, an asynchronous update of UpdatePanel2 redraws both lists and the buttons
    ''' together.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control4(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    " & vbCrLf & "                    "))
        Dim bedListRepeater As Repeater = Me.__BuildControlrptBedList()
        parser.AddParsedSubObject(bedListRepeater)
        ' The slice from 5075 with length 364 ends at 5439 and sits between the bed list and the
        ' bystander close box.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(5075, 364, True))
        Dim closeDiv As HtmlGenericControl = Me.__BuildControlDivstopdietclose()
        parser.AddParsedSubObject(closeDiv)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            <h1 id=""div_stopDietBookH1"">Choose a byStander bed for allocating patient</h1>" & vbCrLf & "                            <div id=""Div_Patientshift"" style=""color: black; height: auto;padding:5px"">" & vbCrLf & "                                "))
        Dim bystanderRepeater As Repeater = Me.__BuildControlrptr_bystanderBed()
        parser.AddParsedSubObject(bystanderRepeater)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </div>" & vbCrLf & "                            <div class=""ToolDiv "" style=""float: left; background-color: #ffffff; text-align: right; width: 95%"">" & vbCrLf & "                                "))
        Dim saveStopButton As Button = Me.__BuildControlSaveStop()
        parser.AddParsedSubObject(saveStopButton)
        ' The slice from 5439 with length 565 ends at 6004, the offset where __Render__control1's
        ' first slice begins, so the resource is read end to end without gaps.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(5439, 565, True))
        Dim saveButton As Button = Me.__BuildControlbtSave()
        parser.AddParsedSubObject(saveButton)
        ' CloseButton is inline markup, not a server control. The server has no field for it, and
        ' only client script can act on it.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <input name=""CloseButton"" type=""button"" class=""NewButton"" id=""CloseButton"" value="" Close[Alt+C] """ & vbCrLf & "                            style=""padding: 5px; height: 35px; width: 100px;"">" & vbCrLf & "                        "))
        Dim stopDietButton As HtmlInputButton = Me.__BuildControlstopDietList()
        parser.AddParsedSubObject(stopDietButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                "))
    End Sub

    ''' <summary>
    ''' UpdatePanel2 wraps both repeaters and the action buttons. Like UpdatePanel1, it gets its
    ''' width style only when IAttributeAccessor is available.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlUpdatePanel2() As UpdatePanel
        Dim ctrl As New UpdatePanel()
        Me.UpdatePanel2 = ctrl
        ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control4))
        ctrl.ID = "UpdatePanel2"
        If TypeOf ctrl Is IAttributeAccessor Then CType(ctrl, IAttributeAccessor).SetAttribute("style", "width:100%")
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds the page's only form. The ScriptManager goes first, then the progress message, the
    ''' message divs, UpdatePanel1, the form-level hidden fields, and UpdatePanel2. Everything the
    ''' page shows beyond the surrounding resource text is a descendant of this form.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlBedReleases() As HtmlForm
        Dim ctrl As New HtmlForm()
        Me.BedReleases = ctrl
        ctrl.ID = "BedReleases"
        Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
        Dim scriptManager As ScriptManager = Me.__BuildControlScriptManager1()
        parser.AddParsedSubObject(scriptManager)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        <div id=""SummaryDiv"" style=""height: 560px; padding: 4px; width: 99.9%; box-sizing: border-box"">" & vbCrLf & "            "))
        Dim loadProgress As UpdateProgress = Me.__BuildControldivLoadMessage()
        parser.AddParsedSubObject(loadProgress)
        ' divMessage and divErrorMessage are static markup with no server control behind them, so
        ' server code cannot set their content and only client script can fill them.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div id=""divMessage"" class=""divNormalMessage"" style=""display: none"">" & vbCrLf & "            </div>" & vbCrLf & "            <div id=""divErrorMessage"" style="""">" & vbCrLf & "            </div>" & vbCrLf & "            "))
        Dim detailsPanel As UpdatePanel = Me.__BuildControlUpdatePanel1()
        parser.AddParsedSubObject(detailsPanel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div class=""Clear"">" & vbCrLf & "            </div>" & vbCrLf & "            "))
        Dim bedNumberHidden As HtmlInputHidden = Me.__BuildControlHid_Bed_Number()
        parser.AddParsedSubObject(bedNumberHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        Dim bedCodeHidden As HtmlInputHidden = Me.__BuildControlHid_Bed_Code()
        parser.AddParsedSubObject(bedCodeHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        Dim roomCategoryHidden As HtmlInputHidden = Me.__BuildControlHid_Room_Category()
        parser.AddParsedSubObject(roomCategoryHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        Dim roomTypeHidden As HtmlInputHidden = Me.__BuildControlHid_Room_Type()
        parser.AddParsedSubObject(roomTypeHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        Dim roomTypeDescHidden As HtmlInputHidden = Me.__BuildControlHid_Room_TypeDesc()
        parser.AddParsedSubObject(roomTypeDescHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "            "))
        Dim bystanderCountHidden As HtmlInputHidden = Me.__BuildControlHid_ByStanderCount()
        parser.AddParsedSubObject(bystanderCountHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "            " & vbCrLf & vbCrLf & "            "))
        Dim bedsPanel As UpdatePanel = Me.__BuildControlUpdatePanel2()
        parser.AddParsedSubObject(bedsPanel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        <!--SummaryDiv""-->" & vbCrLf & "    "))
        Return ctrl
    End Function

    ''' <summary>
    ''' Runs once per instance, from FrameworkInitialize. InitializeCulture is called before any
    ''' control is created. The form is then added as the page's sole child, and the render delegate
    ''' replaces the default child rendering with __Render__control1.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControlTree(ByVal __ctrl As ns_releasebeds_aspx)
        Me.InitializeCulture()
        Dim form As HtmlForm = Me.__BuildControlBedReleases()
        Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        parser.AddParsedSubObject(form)
        __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control1))
    End Sub

    ''' <summary>
    ''' Writes the page in order: a resource slice, a server timestamp, a second slice, another
    ''' timestamp, a third slice, the form, and finally the closing body and html tags. The three
    ''' slices are contiguous: 6004+1507=7511 and 7511+10597=18108. The first timestamp puts the day
    ''' first and the second puts the month first, so consumers must parse each with its own
    ''' pattern.
    ''' </summary>
    Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
        Me.WriteUTF8ResourceString(__w, 6004, 1507, True)
        ' DateTime.Now is read separately at each write, so the two timestamps come from the
        ' server's local clock at render time and can differ by the time spent between the writes.
        __w.Write(DateTime.Now.ToString("dd/MM/yyyy hh:mm:ss tt"))
        Me.WriteUTF8ResourceString(__w, 7511, 10597, True)
        __w.Write(DateTime.Now.ToString("MM/dd/yyyy hh:mm:ss tt"))
        Me.WriteUTF8ResourceString(__w, 18108, 14268, True)
        ' Controls(0) is the form added in __BuildControlTree. Inserting any control ahead of it
        ' would make that control render here instead, and the form would be skipped.
        parameterContainer.Controls(0).RenderControl(__w)
        __w.Write(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf)
    End Sub

    ''' <summary>
    ''' The order matters: base initialization first, then the resource pointer, then the control
    ''' tree that reads from it, then the dependencies, and finally request validation.
    ''' </summary>
    <DebuggerNonUserCode()>
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        ' This must come before __BuildControlTree, because every
        ' CreateResourceBasedLiteralControl call in the builders reads from the resource set here.
        ' Offset 0 means the slice offsets are measured from the resource's start.
        Me.SetStringResourcePointer(ns_releasebeds_aspx.__stringResource, 0)
        Me.__BuildControlTree(Me)
        Me.AddWrappedFileDependencies(ns_releasebeds_aspx.__fileDependencies)
        ' Enables request validation for form, query string and cookie values. Values that look
        ' like markup then raise an exception when NS_ReleaseBeds first reads those collections.
        Me.Request.ValidateInput()
    End Sub

    ''' <summary>
    ''' Returns a fixed value that the framework uses to tell this page type apart, for example when
    ''' processing view state.
    ''' </summary>
    <DebuggerNonUserCode()>
    Public Overrides Function GetTypeHashCode() As Integer
        Return -1162353861
    End Function

    ''' <summary>
    ''' Passes the request straight to the base Page pipeline, which runs initialization, postback
    ''' handling and rendering for this class.
    ''' </summary>
    <DebuggerNonUserCode()>
    Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
        MyBase.ProcessRequest(context)
    End Sub
End Class
End Namespace
