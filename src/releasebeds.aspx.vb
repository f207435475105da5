Imports System.IO
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain

Partial Class NS_ReleaseBeds
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Fills the header divs from query-string values and two lookups. Page_Load calls it on every
    ''' request, including postbacks, so Div_IP_Number is set before LoadBedDetails and
    ''' SaveBedRelease read it. Any exception is logged and swallowed, so fields filled before the
    ''' failure keep their values and the rest stay as they were.
    ''' </summary>
    Private Sub LoadPatientInfo()
        Dim Patient_Name As String
        Dim PatientInfo As String = ""

        Dim PatientNo As String
        Dim BedNo As String
        Dim AdmitDate As String
        Dim AdmittingDoctor As String
        Dim Ward As String

        Dim objPatientBll As New PatientBLL
        Dim objInPatientBll As New InPatientBLL
        Dim dtPatientInfo As New DataTable
        Dim dtPatientBedInfo As New DataTable

        ' Request returns Nothing for an absent key, and the Length tests below then throw into
        ' the Catch, which only logs.
        PatientNo = Request("Pt_No")
        Ward = Request("IpNo")
        AdmitDate = Request("AdmitDate")
        AdmittingDoctor = Request("DoCode")

        Try

            ' Only the first row of the patient lookup is read, so an empty table makes Rows(0)
            ' throw and leaves the header partly filled.
            If (PatientNo.Length > 0) Then
                dtPatientInfo = objPatientBll.GetPatientById(PatientNo, "", "", "", "")

                Div_Patient_ID.InnerText = PatientNo

                ' Doubled periods in the stored name are collapsed to one before the name is
                ' converted to proper case.
                Patient_Name = StrConv(dtPatientInfo.Rows(0).Item("PTC_PTNAME").ToString.Replace("..", "."), VbStrConv.ProperCase)

                Div_Admission_Date.InnerText = AdmitDate
                Div_IP_Number.InnerText = Ward
                ' Gender plus "/" is never empty, so each later age part is preceded by a space.
                ' Example: gender M, 34 years, 0 months, 5 days gives "M/" then "M/ 34Y"; the
                ' month part is skipped and the result is "M/ 34Y 5D".
                PatientInfo = dtPatientInfo.Rows(0).Item("Gender") + "/"
                ' The comparison with 0 relies on late-bound numeric conversion of the field, so a
                ' DBNull age here ends in the Catch.
                If dtPatientInfo.Rows(0).Item("PTN_YEARAGE") > 0 Then
                    If PatientInfo <> "" Then
                        PatientInfo = PatientInfo + " "
                    End If
                    PatientInfo &= dtPatientInfo.Rows(0).Item("PTN_YEARAGE") & "Y"
                End If

                If dtPatientInfo.Rows(0).Item("PTN_MONTHAGE") > 0 Then
                    If PatientInfo <> "" Then
                        PatientInfo &= " "
                    End If
                    PatientInfo &= dtPatientInfo.Rows(0).Item("PTN_MONTHAGE") & "M"
                End If

                If dtPatientInfo.Rows(0).Item("PTN_DAYAGE") > 0 Then
                    If PatientInfo <> "" Then
                        PatientInfo &= " "
                    End If
                    PatientInfo &= dtPatientInfo.Rows(0).Item("PTN_DAYAGE") & "D"
                End If

                ' The name is HTML-encoded because it goes through InnerHtml, and non-breaking
                ' spaces keep the comma next to it.
                Div_Patient_Name.InnerHtml = HttpUtility.HtmlEncode(Patient_Name) + "&nbsp;,&nbsp;  " & "<span>" & PatientInfo & "</span>"

            End If
            ' When the second key is present, the stored admission date replaces the query-string
            ' value shown above and is reformatted.
            If (Ward.Length > 0) Then
                dtPatientBedInfo = objInPatientBll.GetPatientBedInfoById(Ward, "")
                AdmitDate = dtPatientBedInfo.Rows(0).Item("Admission_Date")
                Div_Admission_Date.InnerText = _genFun.GetDateString(CDate(dtPatientBedInfo.Rows(0).Item("Admission_Date")), "dd/MM/yyyy hh:mm:ss tt")

                AdmittingDoctor = CStr(dtPatientBedInfo.Rows(0).Item("Doctor_Name"))
                Div_Doctor_Name.InnerText = "Dr. " & AdmittingDoctor
                Dim n_station As String = CStr(dtPatientBedInfo.Rows(0).Item("Nursing_Station"))
                Div_Nursing_Station.InnerText = n_station
                BedNo = CStr(dtPatientBedInfo.Rows(0).Item("Bed_Number"))
                Div_Bed_Number.InnerText = BedNo

                Dim room_type As String = CStr(dtPatientBedInfo.Rows(0).Item("Room_Type"))
                Div_Room_Type.InnerText = room_type
                Dim room_text As String
                ' Only RMC_DESC and PKC_DESC are tested for DBNull; a DBNull in any other column
                ' read here makes CStr throw and ends in the Catch.
                If Not IsDBNull(dtPatientBedInfo.Rows(0).Item("RMC_DESC")) Then
                    room_text = CStr(dtPatientBedInfo.Rows(0).Item("RMC_DESC"))
                    Div_Room.InnerText = room_text
                Else
                    Div_Room.InnerText = ""
                End If
                ' The test is on PKC_DESC but the value stored is PK_CODE. hdnPkCode is the
                ' page-level package code that SaveBedRelease falls back to when a bed row has
                ' none.
                If Not IsDBNull(dtPatientBedInfo.Rows(0).Item("PKC_DESC")) Then
                    hdnPkCode.Value = CStr(dtPatientBedInfo.Rows(0).Item("PK_CODE"))
                Else
                    hdnPkCode.Value = ""
                End If
            End If
        Catch ex As Exception
            Dim smessage As String
            ' The log line combines the method name, the exception message and the raw URL so the
            ' failing request can be found.
            smessage = "Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " ," & " Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl
            _genFun.AddToLogFile(smessage, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Binds the beds for the IP number already shown in Div_IP_Number, so LoadPatientInfo must run
    ''' first. callfrom "" is used on first load and after a refused release; "1" is used after a
    ''' successful one and suppresses the single-bed warning.
    ''' </summary>
    Private Sub LoadBedDetails(Optional ByVal callfrom As String = "")
        Dim dt As DataTable
        Dim objInPatientBll As New InPatientBLL
        Dim PatientNo As String = ""
        PatientNo = Div_IP_Number.InnerText
        dt = New DataTable
        Dim hoCode As String
        ' The check returns text: "True" lets the list load, and any other value is shown as the
        ' warning itself. Session("HoCode") must be set, or ToString throws.
        hoCode = objInPatientBll.VaildateIpNumberDuplication(Request("Pt_No"), Session("HoCode").ToString().Trim())
        If (hoCode = "True") Then
            dt = objInPatientBll.GetBedDetailsOfPatientByIpNo(PatientNo)

            rptBedList.DataSource = dt
            rptBedList.DataBind()

            'Bind Bystander Bed 
            If dt.Select("RMC_OCCUPBY='B'").Length > 0 Then
                Dim patBystanderdt As DataTable = dt.Select("RMC_OCCUPBY='B'").CopyToDataTable()

                rptr_bystanderBed.DataSource = patBystanderdt
                rptr_bystanderBed.DataBind()
            End If
            ' With one bed left there is nothing extra to release, so saving and the client
            ' checkboxes are disabled. On the "1" path the warning is skipped so the success
            ' message stays visible.
            If dt.Rows.Count = 1 Then
                If callfrom = "" Then
                    _genFun.RunScript(Me, "ShowError('Warning',' No extra bed to release, use bed shifting')", True)
                    btSave.Enabled = False
                    _genFun.RunScript(Me, "$('[id*=ChkSel]').attr('disabled','disabled')", True)
                Else
                    btSave.Enabled = False
                    _genFun.RunScript(Me, "$('[id*=ChkSel]').attr('disabled','disabled')", False)
                End If
            Else
                btSave.Enabled = True
                ' Re-enables the checkboxes; jQuery removeAttr ignores the second argument.
                _genFun.RunScript(Me, "$('[id*=ChkSel]').removeAttr('disabled','disabled')", True)
            End If
        Else
            _genFun.RunScript(Me, "ShowError('Warning','" & hoCode & "')", True)

        End If
    End Sub

    ''' <summary>
    ''' Validates the release date, turns each checked repeater row into a BedAllocationDto, and
    ''' passes the list to the BLL save with a Y/N flag from parameter settings. The save button is
    ''' disabled on entry and re-enabled on most early exits so the user can retry.
    ''' </summary>
    Private Sub SaveBedRelease()
        btSave.Enabled = False
        Dim objInPatientBll As New InPatientBLL
        Dim result As Boolean = False
        Dim bedList As New List(Of BedAllocationDto)
        Dim bedAllocationDto As New BedAllocationDto
        Dim patBystanderStr As String = ""
        Dim crntBedSt As String = ""
        Dim bedNo As String = ""
        Dim allocateFor As String = ""
        Dim allocatedDate As String = ""

        Dim msg As String
        Dim chkSel As HtmlInputCheckBox
        Dim intocccount As Integer
        Dim currentDate As New DateTime
        Dim currentDT As New DataTable
        chkSel = New HtmlInputCheckBox()
        Dim lblbedno As New Label()
        Dim lblallocateddate As New Label()
        Dim roomcate As HtmlInputHidden
        Dim pkValue As HtmlInputHidden
        Dim roomType As HtmlInputHidden
        '' Checking Grace Period Issue
        Dim dt As DataTable
        dt = New DataTable
        Dim objbll As ParameterSettingsBLL
        objbll = New ParameterSettingsBLL
        ' Read up front because its ipc_bed column later picks the Y/N flag. With no rows, no save
        ' is attempted, result stays False and the error message is shown.
        dt = objbll.RetrieveparamData(Session("HoCode"))

        intocccount = 0
        ' The Boolean result is not checked, so an unparsable entry reaches CheckOccupDate as
        ' whatever date the failed conversion left in the DTO.
        Me.ConvertToDate(txtOccuppiedDate.Value, bedAllocationDto.OccupyDate, "dd/MM/yyyy hh:mm:ss tt")
        msg = objInPatientBll.CheckOccupDate(bedAllocationDto.OccupyDate, Div_IP_Number.InnerText)
        ' The BLL answers with a code. LG, LA, LL and ER each show a warning and stop; any other
        ' code lets the save continue.
        Select Case msg
            Case "LG"
                _genFun.RunScript(Me, "ShowError('Warning', 'Release date cannot be less than grace period')", False)
                btSave.Enabled = True
                Exit Sub
            Case "LA"
                _genFun.RunScript(Me, "ShowError('Warning', 'Release date cannot be less than admission date')", False)
                btSave.Enabled = True
                Exit Sub
            Case "LL"
                _genFun.RunScript(Me, "ShowError('Warning', 'Release date cannot be less than last occupied date')", False)
                btSave.Enabled = True
                Exit Sub
            Case "ER"
                btSave.Enabled = True
                _genFun.RunScript(Me, "ShowError('Warning', 'Error')", False)
                Exit Sub
        End Select

        '' Checking Occuppied Date Greater Than Current DateTime
        currentDT = objInPatientBll.GetCurrentDate()
        If currentDT.Rows.Count > 0 Then
            If Not IsDBNull(currentDT.Rows(0).Item("CurrentDate")) Then
                ' The column is turned into text and parsed with the same format as the entered
                ' date, so the future-date check only applies when it renders in that format.
                Me.ConvertToDate(currentDT.Rows(0).Item("CurrentDate"), currentDate, "dd/MM/yyyy hh:mm:ss tt")
                If bedAllocationDto.OccupyDate > currentDate Then
                    _genFun.RunScript(Me, "ShowError('Warning', 'Release date cannot be greater than current date & time')", False)
                    btSave.Enabled = True
                    Exit Sub
                End If
            End If
        End If

        ' Every repeater row is visited, but only checked rows are processed; a single invalid row
        ' can stop the whole save.
        For i As Integer = 0 To rptBedList.Items.Count - 1

            chkSel = CType(rptBedList.Items(i).FindControl("ChkSel"), HtmlInputCheckBox)
            lblbedno = CType(rptBedList.Items(i).FindControl("lblbedno"), Label)
            lblallocateddate = CType(rptBedList.Items(i).FindControl("lblallocateddate"), Label)
            roomcate = CType(rptBedList.Items(i).FindControl("Hid_Room_Category"), HtmlInputHidden)
            roomType = CType(rptBedList.Items(i).FindControl("Hid_Room_Type"), HtmlInputHidden)
            pkValue = CType(rptBedList.Items(i).FindControl("Hid_pkCode"), HtmlInputHidden)

            If chkSel.Checked = True Then
                ' The bed status is re-read from the database just before release. CDbl needs
                ' numeric text; a value of 1 or more is treated as still held, anything lower as
                ' already released.
                crntBedSt = objInPatientBll.GetCrntBedStatus(Div_IP_Number.InnerText, lblbedno.Attributes("data-currbed"), CType(rptBedList.Items(i).FindControl("hidlblallocatedfor"), HtmlInputHidden).Value.Trim(), CType(rptBedList.Items(i).FindControl("hidChkSel"), HtmlInputHidden).Value.Trim())


                If CDbl(crntBedSt) >= 1 Then
                    Dim dtrel As New DataTable
                    dtrel = objInPatientBll.GetBedDetailsOfPatientByIpNo(Div_IP_Number.InnerText)
                    ' Even with a checked bed, the release is refused when only one bed remains,
                    ' and the list is rebound.
                    If dtrel.Rows.Count = 1 Then
                        _genFun.RunScript(Me, "ShowError('Warning',' No extra bed to release, use bed shifting')", False)
                        btSave.Enabled = False
                        _genFun.RunScript(Me, "$('[id*=ChkSel]').attr('disabled',true)", False)
                        LoadBedDetails("")
                        Exit Sub
                    End If

                    patBystanderStr = CType(rptBedList.Items(i).FindControl("hidChkSel"), HtmlInputHidden).Value.Trim()
                    bedNo = lblbedno.Attributes("data-currbed")
                    allocateFor = CType(rptBedList.Items(i).FindControl("hidlblallocatedfor"), HtmlInputHidden).Value.Trim()
                    allocatedDate = lblallocateddate.Text
                    ' A row is queued only when all four values are non-empty. Other rows are
                    ' skipped without a message, which can leave bedList empty and lead to the
                    ' "select the bed" warning.
                    If patBystanderStr <> "" And bedNo <> "" And allocateFor <> "" And allocatedDate <> "" Then

                        Dim occupyDate As DateTime = bedAllocationDto.OccupyDate
                        ' A new DTO per bed keeps list entries independent; the release date
                        ' parsed into the first DTO is carried into each one.
                        bedAllocationDto = New BedAllocationDto
                        bedAllocationDto.OccupyDate = occupyDate
                        bedAllocationDto.IpNo = Div_IP_Number.InnerText
                        bedAllocationDto.Slno = patBystanderStr
                        bedAllocationDto.CurrentSlno = patBystanderStr
                        bedAllocationDto.BedNo = bedNo
                        bedAllocationDto.AllocationType = allocateFor
                        bedAllocationDto.MultiHospitalCode = Session("HoCode").ToString().Trim
                        bedAllocationDto.RoomCategory = roomcate.Value
                        bedAllocationDto.RoomType = roomType.Value
                        bedAllocationDto.UserCode = Session("UserCode").ToString()
                        ' The row's package code takes precedence, and hdnPkCode set by
                        ' LoadPatientInfo is used when it is empty.
                        bedAllocationDto.pkCode = IIf(pkValue.Value <> "", pkValue.Value, hdnPkCode.Value)
                        ' A present Cmodule wins even when it is not "NS", and then INSMODULE and
                        ' UPDMODULE stay unset; the same holds for Module other than "CA". WEBIP
                        ' is used only when both keys are absent.
                        If Not IsNothing(Request("Cmodule")) Then
                            If Request("Cmodule") = "NS" Then
                                bedAllocationDto.INSMODULE = "WEBNS"
                                bedAllocationDto.UPDMODULE = "WEBNS"
                            End If
                        ElseIf Not IsNothing(Request("Module")) Then
                            If Request("Module") = "CA" Then
                                bedAllocationDto.INSMODULE = "WEBCASUALTY"
                                bedAllocationDto.UPDMODULE = "WEBCASUALTY"
                            End If
                        Else
                            bedAllocationDto.INSMODULE = "WEBIP"
                            bedAllocationDto.UPDMODULE = "WEBIP"
                        End If

                        Dim strGetByStander As String = "By Stander"
                        ' For a patient bed, "By Stander" labels are counted across all rows,
                        ' checked or not. The count is reset for each patient row, so the last
                        ' checked patient row decides whether a replacement bed is needed.
                        If bedAllocationDto.AllocationType = "P" Then
                            intocccount = 0


                            Dim j As Integer
                            Dim allocationFor As HtmlGenericControl
                            For j = 0 To rptBedList.Items.Count - 1

                                allocationFor = CType(rptBedList.Items(j).FindControl("lblallocatedfor"), HtmlGenericControl)


                                If allocationFor.InnerText.Trim = strGetByStander Then
                                    intocccount = intocccount + 1
                                End If
                            Next
                        End If
                        bedList.Add(bedAllocationDto)
                    End If
                Else
                    ' The bed was already released, so the page is reloaded, the hidden
                    ' replacement-bed fields are cleared and the method exits. Nothing is saved,
                    ' even for other checked rows.
                    LoadPatientInfo()
                    LoadBedDetails()
                    _genFun.RunScript(Me, "ShowError('Warning','Bed already released');", False)
                    btSave.Enabled = True
                    Hid_Bed_Number.Value = ""
                    Hid_Room_TypeDesc.Value = ""
                    Hid_Room_Type.Value = ""
                    Hid_Bed_Code.Value = ""
                    Hid_Room_Category.Value = ""


                    Dim dtrelbed As New DataTable
                    dtrelbed = objInPatientBll.GetBedDetailsOfPatientByIpNo(Div_IP_Number.InnerText)
                    If dtrelbed.Rows.Count = 1 Then
                        _genFun.RunScript(Me, "ShowError('Warning',' No extra bed to release, use bed shifting')", False)
                        btSave.Enabled = False
                        _genFun.RunScript(Me, "$('[id*=ChkSel]').attr('disabled',true)", False)
                        LoadBedDetails()
                        Exit Sub
                    End If
                    Exit Sub
                End If
            End If

        Next


        ' Nothing valid was queued, so each checkbox is outlined in red to prompt a selection.
        If bedList.Count = 0 Then
            _genFun.RunScript(Me, "ShowError('Warning','Please Select The Bed To Release')", False)
            btSave.Enabled = True
            For i As Integer = 0 To rptBedList.Items.Count - 1
                chkSel = CType(rptBedList.Items(i).FindControl("ChkSel"), HtmlInputCheckBox)
                Dim chkID As String = chkSel.ClientID
                _genFun.RunScript(Me, "$('#" & chkID & "').css('border','1px solid red')", False)

            Next
            Exit Sub

        End If
        ' An empty message hides #divMessage, and the next script removes the red outlines.
        ShowMessage("", True)
        _genFun.RunScript(Me, "$('.mutcheckbox').removeAttr('style')", False)


        If dt.Rows.Count > 0 Then
            ' IIf turns a DBNull into "" before the comparison; "Y" or "N" is passed on as the
            ' second save argument.
            If IIf(Not IsDBNull(dt.Rows(0).Item("ipc_bed")), dt.Rows(0).Item("ipc_bed"), "") = "Y" Then
                ' More than one bystander row with a patient bed needs a replacement bed from the
                ' hidden fields. If any field is empty, the PopupDietStop client popup opens and
                ' the save waits for another submit.
                If intocccount > 1 Then
                    If Hid_Bed_Code.Value <> "" And Hid_Room_Type.Value <> "" And Hid_Room_Category.Value <> "" Then
                        Dim bedAllo As New BedAllocationDto
                        bedAllo.BedNo = Hid_Bed_Code.Value
                        bedAllo.RoomType = Hid_Room_Type.Value
                        bedAllo.RoomCategory = Hid_Room_Category.Value

                        result = objInPatientBll.SaveBedRelease(bedList, "Y", bedAllo)
                    Else
                        Me.RunScript("PopupDietStop();")
                        Exit Sub
                    End If

                Else
                    result = objInPatientBll.SaveBedRelease(bedList, "Y", Nothing)
                End If
            Else
                If intocccount > 1 Then
                    If Hid_Bed_Code.Value <> "" And Hid_Room_Type.Value <> "" And Hid_Room_Category.Value <> "" Then
                        Dim bedAllo As New BedAllocationDto
                        bedAllo.BedNo = Hid_Bed_Code.Value
                        bedAllo.RoomType = Hid_Room_Type.Value
                        bedAllo.RoomCategory = Hid_Room_Category.Value

                        result = objInPatientBll.SaveBedRelease(bedList, "N", bedAllo)
                    Else
                        Me.RunScript("PopupDietStop();")
                        Exit Sub
                    End If
                Else
                    result = objInPatientBll.SaveBedRelease(bedList, "N", Nothing)
                End If
            End If
        End If
        ' The date picker is redrawn because the postback re-renders its input.
        Me.RunScript("DrawDatePicker();")
        If result = True Then


            _genFun.RunScript(Me, "ShowError('Info','Bed Released Successfully');", False)

            LoadPatientInfo()
            ' callfrom "1" reloads the list without the single-bed warning, which would otherwise
            ' replace the success message.
            LoadBedDetails("1")

        Else
            btSave.Enabled = True
            ShowMessage("There is an Error", True)
        End If
    End Sub
    ''' <summary>
    ''' sMessage is placed as is inside a single-quoted script string, so it must not contain single
    ''' quotes. Auto-hide fades the box out after six seconds.
    ''' </summary>
    Private Sub ShowMessage(ByVal sMessage As String, Optional ByVal bAutoHide As Boolean = True)
        Dim sScript As String

        If sMessage = "" Then
            sScript = "$('#divMessage').html('').hide();"
        Else
            sScript = "$('#divMessage').html('" & sMessage & "');" & "$('#divMessage').show();"
            If bAutoHide = True Then
                sScript += "$('#divMessage').delay(6000).fadeOut('slow');"
            End If
        End If

        _genFun.RunScript(Me, sScript, False)
    End Sub
    ''' <summary>
    ''' Pads a one-digit day and month before parsing: "3-7-" plus the year and time becomes
    ''' "03/07/" plus the same rest. The third part must still match the year and "hh:mm:ss tt"
    ''' exactly. Fewer than three parts raises an index error, which is caught and gives False.
    ''' </summary>
    Public Function ConvertToDate(ByVal sDate As String, ByRef dReturnDate As Date, Optional ByVal sDateFormat As String = "dd/MM/yyyy hh:mm:ss tt") As Boolean
        Try
            sDate = sDate.Replace("-", "/")
            Dim month_year() As String = sDate.Split("/"c)
            If month_year(0).Length = 1 Then
                sDate = "0" & month_year(0) & "/"
            Else
                sDate = month_year(0) & "/"
            End If
            If month_year(1).Length = 1 Then
                sDate = sDate & "0" & month_year(1) & "/"
            Else
                sDate = sDate & month_year(1) & "/"
            End If
            sDate = sDate & month_year(2)
            If DateTime.TryParseExact(sDate, sDateFormat, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.AdjustToUniversal, dReturnDate) Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try
    End Function
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The session is checked first; header values are reloaded on every request so the button
        ' handlers can read Div_IP_Number.
        _genFun.CheckSession()
        LoadPatientInfo()
        ' The bed list is bound only on first load. On postback the repeater is rebuilt from view
        ' state, so checkbox states reach the click handlers, and the default release time is the
        ' server's current local time.
        If Not IsPostBack Then
            LoadBedDetails()
            txtOccuppiedDate.Value = DateTime.Now.ToString("dd/MM/yyyy hh:mm:ss tt")
        End If
        _genFun.RunScript(Me, "DrawDatePicker();", False)
        _genFun.RunScript(Me, "setMaxTime(new Date());", False)
    End Sub

    ''' <summary>
    ''' One helper instance is shared by all methods of this page request.
    ''' </summary>
    Private _genFun As New GenFunction()
    Protected Sub btSave_Click(sender As Object, e As EventArgs) Handles btSave.Click
        Dim objIpDischargeBLL As New IPDischargeBLL()
        Dim chk As String
        ' Any non-empty answer from the discharge check blocks the save. Query-string keys are
        ' case-insensitive, so "IPNo" reads the same value as "IpNo" above.
        chk = objIpDischargeBLL.CheckDischarge(Request("IPNo"))
        If (chk <> "") Then
            _genFun.RunScript(Me, "ShowError('Error','Patient Already Discharged');", True)
        Else
            SaveBedRelease()
        End If


    End Sub


    ''' <summary>
    ''' Repeats SaveBedRelease's bystander count. When a checked patient bed has more than one
    ''' bystander row, the stop-diet panel is shown and the bystander checkboxes are outlined in red
    ''' before the user saves.
    ''' </summary>
    Protected Sub stopDietList_ServerClick(sender As Object, e As EventArgs) Handles stopDietList.ServerClick
        Dim chkSel As HtmlInputCheckBox
        Dim i As Integer = 0
        btSave.Enabled = False
        Dim allocatdfor As String = ""
        chkSel = New HtmlInputCheckBox()
        Dim allocationFor As New HtmlGenericControl("label")
        For i = 0 To rptBedList.Items.Count - 1

            chkSel = CType(rptBedList.Items(i).FindControl("ChkSel"), HtmlInputCheckBox)
            If chkSel.Checked = True Then
                allocatdfor = CType(rptBedList.Items(i).FindControl("hidlblallocatedfor"), HtmlInputHidden).Value.Trim
                Dim strGetByStander As String = "By Stander"
                Dim bystandercountPBed As Integer
                bystandercountPBed = 0
                If allocatdfor = "P" Then

                    Dim j As Integer
                    For j = 0 To rptBedList.Items.Count - 1

                        allocationFor = CType(rptBedList.Items(j).FindControl("lblallocatedfor"), HtmlGenericControl)

                        If allocationFor.InnerText.Trim = strGetByStander Then
                            bystandercountPBed = bystandercountPBed + 1
                        End If
                    Next

                    If bystandercountPBed > 1 Then
                        RunScript("$('#div_stopDietBook').show();$('#imgBtn_StopDiet').show();")
                        RunScript("$('input[type=checkbox][class^=ck-buttonBoxbystander]').css('border', '1px solid red');")
                        btSave.Enabled = True
                        Exit Sub
                    End If

                End If
            End If

        Next
        btSave.Enabled = True

    End Sub

    ''' <summary>
    ''' addScriptTag wraps the script in a document-ready handler. The key combines a seconds
    ''' timestamp with Rnd, so several blocks registered in one request get different keys and are
    ''' not dropped as duplicates.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional addScriptTag As Boolean = False)
        If addScriptTag Then

            Script = "$(document).ready(function() {   " + Script + "});"

        End If
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") + CStr(Rnd(1500)), Script, True)

    End Sub


End Class
