Imports System.Text.RegularExpressions

''' <summary>The Release Beds page through the started site; the sample patients are P00n with IP00n.</summary>
Public Class ReleaseBedsPageTests
    ''' <summary>
    ''' One Browser per test instance keeps the page's session cookie, and each PostBack replays the
    ''' page it last opened; the runner creates a fresh instance for each test method.
    ''' </summary>
    Private ReadOnly _browser As New Browser

    Private Function OpenPatient(ByVal n As Integer) As String
        ' The sample pairs patient P00n with admission IP00n, so n must be a single digit here.
        Return _browser.Open("NS/ReleaseBeds.aspx?Pt_No=P00" & n & "&IpNo=IP00" & n)
    End Function

    Private Shared Function Hours(ByVal fromNow As Double) As String
        ' The day-first, 12-hour form that the page's date field takes; the invariant culture
        ' writes the marker as AM or PM, so hour 14 becomes 02 PM.
        Return Date.Now.AddHours(fromNow).ToString("dd/MM/yyyy hh:mm:ss tt", Globalization.CultureInfo.InvariantCulture)
    End Function

    Private Shared Function Released(ByVal rmSlno As Integer) As Boolean
        ' Counts the record's released rows: one means the bed was released, zero that it is still
        ' held.
        Return CLng(Exec("SELECT count(*) FROM bed_occupancy WHERE rm_slno = @p0 AND rmd_releasedate IS NOT NULL", rmSlno)) = 1
    End Function

    Public Sub OpenShowsHeaderAndBeds()
        ' Patient 3 holds three beds, two of them by-stander beds, as the counts below check.
        Dim html As String = OpenPatient(3)
        ' Today's date in a field value shows that the release date field starts at the current
        ' day.
        For Each text As String In {">P003<", "Ravi Kumar&nbsp;,&nbsp;  <span>Male/ ", ">IP003<", ">Dr. Alan Grant<", ">Station 2<", ">General<", ">Ward A<", ">A-4<",
                                    "value=""" & Date.Now.ToString("dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)}
            Check(html.Contains(text), "the page lacks " & text)
        Next
        ' The age is given in years, with months and days added only when present.
        Check(Regex.IsMatch(html, "<span>Male/ \d+Y( \d+M)?( \d+D)?</span>"), "the age")
        Check(Regex.IsMatch(html, "id=""Div_Admission_Date""[^>]*>\d\d/\d\d/\d{4} \d\d:\d\d:\d\d [AP]M<"), "the admission date")
        ' The $ctlNN$ names come from each repeater's naming container, so counting them counts
        ' the rows of that list.
        Check(Regex.Matches(html, "name=""rptBedList\$ctl\d+\$ChkSel""").Count = 3, "the three beds")
        Check(Regex.Matches(html, "name=""rptr_bystanderBed\$ctl\d+\$ChkSel""").Count = 2, "the two by-stander beds")
        Check(Not html.Contains("No extra bed"), "no warning")
        ' The stored name is upper case and holds markup, so the page must show it in title case
        ' and HTML-encoded.
        Exec("UPDATE patient SET ptc_ptname = 'RAVI KUMAR <JR>' WHERE pt_no = 'P003'")
        Check(OpenPatient(3).Contains(">Ravi Kumar &lt;Jr&gt;&nbsp;,"), "the name shown as text")
    End Sub

    Public Sub OneBedWarnsAndDisablesRelease()
        Dim html As String = OpenPatient(1)
        ' Patient 1 holds one bed only, so the page points to bed shifting and renders btSave
        ' disabled.
        Check(html.Contains("ShowError('Warning',' No extra bed to release, use bed shifting')"), "the warning")
        Check(Regex.Match(html, "<input [^>]*name=""btSave""[^>]*>").Value.Contains("disabled"), "Release disabled")
    End Sub

    Public Sub UnknownPatientIsLoggedAndWarned()
        Dim log As String = IO.Path.Combine(Root, "src", "App_Data", "error.log")
        ' Only text written to the log after this point is searched, so earlier failures can't
        ' satisfy the check; a missing log counts as empty.
        Dim before As Integer = If(IO.File.Exists(log), IO.File.ReadAllText(log).Length, 0)
        Dim html As String = _browser.Open("NS/ReleaseBeds.aspx?Pt_No=P999&IpNo=IP999")
        Check(html.Contains("ShowError('Warning','No current IP number for this patient')"), "the message")
        Check(IO.File.ReadAllText(log).Substring(before).Contains("Method : LoadPatientInfo"), "the failure logged")
    End Sub

    Public Sub ReleaseCheckedByStanderBed()
        OpenPatient(2)
        ' PostBack resends the opened page's hidden fields, view state included, so row ctl02
        ' (patient 2's by-stander bed A-3, record 3) arrives checked.
        Dim html As String = _browser.PostBack("btSave", "rptBedList$ctl02$ChkSel", "on")
        Check(html.Contains("ShowError('Info','Bed Released Successfully')"), "the success message")
        Check(Not html.Contains("data-currbed=""3"">A-3<"), "the bed gone from the list")
        ' The three columns are concatenated so that one comparison checks who released the bed,
        ' the module and the flag.
        Check(Exec("SELECT released_by || upd_module || ipc_bed FROM bed_occupancy WHERE rm_slno = 3 AND rmd_releasedate IS NOT NULL").ToString() = "U1WEBIPY", "released in the database")
    End Sub

    Public Sub ReleaseRefusals()
        OpenPatient(4)
        ' Patient 4 is discharged, and the refusal comes before any bed is examined, so no
        ' checkbox needs posting.
        Check(_browser.PostBack("btSave").Contains("ShowError('Error','Patient Already Discharged')"), "discharged")
        OpenPatient(2)
        ' IP002 was admitted 10 hours ago, so 20 hours back precedes admission, while 24 hours
        ' ahead lies after the current time.
        Check(_browser.PostBack("btSave", "rptBedList$ctl02$ChkSel", "on", "txtOccuppiedDate", Hours(-20)).Contains("Release date cannot be less than admission date"), "before admission")
        Check(_browser.PostBack("btSave", "rptBedList$ctl02$ChkSel", "on", "txtOccuppiedDate", Hours(24)).Contains("Release date cannot be greater than current date & time"), "after now")
        Dim html As String = _browser.PostBack("btSave", "txtOccuppiedDate", Hours(0))
        ' With nothing checked, the page warns and scripts a red border onto the first row's
        ' checkbox.
        Check(html.Contains("ShowError('Warning','Please Select The Bed To Release')") AndAlso html.Contains("_ChkSel_1').css('border','1px solid red')"), "nothing checked")
        Check(Not Released(3), "nothing released")
        ' The admission moves to hospital H2 and H1's parameter row is deleted, so the release
        ' finds no settings for its hospital and must show a generic error and release nothing.
        Exec("INSERT INTO hospital_param VALUES ('H2', 'Y', 48); UPDATE ip_admission SET ho_code = 'H2'; DELETE FROM hospital_param WHERE ho_code = 'H1'")
        Check(_browser.PostBack("btSave", "rptBedList$ctl02$ChkSel", "on", "txtOccuppiedDate", Hours(0)).Contains("There is an Error") AndAlso Not Released(3), "no settings for the hospital")
    End Sub

    Public Sub BedReleasedMeanwhile()
        OpenPatient(3)
        ' Record 6 is released after the page was rendered, so the posted row ctl03 no longer
        ' matches the database, and the save must refuse it.
        Exec("UPDATE bed_occupancy SET rmd_releasedate = localtimestamp WHERE rm_slno = @p0", 6)
        Check(_browser.PostBack("btSave", "rptBedList$ctl03$ChkSel", "on").Contains("ShowError('Warning','Bed already released')"), "the message")
    End Sub

    Public Sub PatientMovesIntoTheOnlyByStanderBed()
        OpenPatient(2)
        ' Patient 2 has one by-stander bed, so checking the patient's own bed (row ctl01) releases
        ' it and moves the patient into A-3 without asking.
        Dim html As String = _browser.PostBack("btSave", "rptBedList$ctl01$ChkSel", "on")
        Check(html.Contains("Bed Released Successfully") AndAlso Released(2), "the patient's bed released")
        ' In rmc_occupby, P marks the patient as the occupant and B a by-stander.
        Check(Exec("SELECT rmc_occupby FROM bed_occupancy WHERE rm_slno = 3").ToString() = "P", "the patient in the by-stander bed")
        Check(Regex.IsMatch(html, "id=""Div_Bed_Number""[^>]*>A-3<"), "the header shows the new bed")
    End Sub

    Public Sub SeveralByStanderBedsAskWhichThenMove()
        OpenPatient(3)
        ' A postback aimed at stopDietList with the patient's bed checked shows the popup for
        ' choosing a by-stander bed.
        Check(_browser.PostBack("stopDietList", "rptBedList$ctl01$ChkSel", "on").Contains("$('#div_stopDietBook').show();"), "checking the patient's bed opens the popup")
        ' Patient 3 has two by-stander beds, so Release reopens the popup and releases nothing
        ' until one is chosen, even with a by-stander bed checked too.
        Check(_browser.PostBack("btSave", "rptBedList$ctl01$ChkSel", "on").Contains("PopupDietStop();") AndAlso Not Released(4), "Release asks which bed")
        Check(_browser.PostBack("btSave", "rptBedList$ctl01$ChkSel", "on", "rptBedList$ctl03$ChkSel", "on").Contains("PopupDietStop();") AndAlso Not Released(4), "also with a by-stander bed checked after it")
        ' The popup's choice travels in the hidden fields Hid_Bed_Code, Hid_Room_Type and
        ' Hid_Room_Category; here record 6 is chosen.
        Dim html As String = _browser.PostBack("btSave", "rptBedList$ctl01$ChkSel", "on", "Hid_Bed_Code", "6", "Hid_Room_Type", "GW", "Hid_Room_Category", "1")
        Check(html.Contains("Bed Released Successfully") AndAlso Released(4), "released once chosen")
        ' Ordered by rm_slno, BP means record 5 stays a by-stander bed and record 6 now holds the
        ' patient.
        Check(Exec("SELECT string_agg(rmc_occupby, '' ORDER BY rm_slno) FROM bed_occupancy WHERE rm_slno IN (5, 6)").ToString() = "BP", "the patient in the chosen bed")
    End Sub
End Class
