Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain

''' <summary>The rules under the Release Beds page, on the sample rows.</summary>
Public Class RuleTests
    Private ReadOnly _bll As New InPatientBLL

    Public Sub CheckOccupDateRules()
        ' IP002: admitted 10 hours ago, its by-stander bed held since 5 hours ago; grace period 48 hours.
        Check(_bll.CheckOccupDate(Date.Now.AddHours(-50), "IP002") = "LG", "before the grace period")
        ' The checks run in order: at -50 hours both the 48-hour grace period and admission are
        ' breached, yet LG comes first.
        Check(_bll.CheckOccupDate(Date.Now.AddHours(-20), "IP002") = "LA", "before the admission")
        ' At -7 hours the date is after admission (-10) but before the by-stander bed's occupancy
        ' (-5), hence LL.
        Check(_bll.CheckOccupDate(Date.Now.AddHours(-7), "IP002") = "LL", "before the last occupied date")
        Check(_bll.CheckOccupDate(Date.Now.AddHours(-1), "IP002") = "OK", "fine")
        Check(_bll.CheckOccupDate(Date.Now, "IP999") = "ER", "no such admission")
    End Sub

    Public Sub VaildateIpNumberDuplicationRules()
        ' The result is the string "True" for exactly one current admission; any other case
        ' returns a message for the page.
        Check(_bll.VaildateIpNumberDuplication("P001", "H1") = "True", "one current admission")
        Check(_bll.VaildateIpNumberDuplication("P004", "H1") = "No current IP number for this patient", "discharged")
        Check(_bll.VaildateIpNumberDuplication("P001", "H2") <> "True", "another hospital")
        ' Copying IP001's row under IP006 gives P001 two current admissions in H1.
        Exec("INSERT INTO ip_admission SELECT 'IP006', pt_no, ho_code, admission_date, doctor_name, nursing_station, pk_code FROM ip_admission WHERE ip_no = @p0", "IP001")
        Check(_bll.VaildateIpNumberDuplication("P001", "H1") = "More than one current IP number for this patient", "two current admissions")
    End Sub

    Public Sub GetCrntBedStatusCountsTheUnreleasedRecord()
        ' The result is a count as text: record 3 of IP002 held by occupant B gives 1, while
        ' occupant P matches nothing.
        Check(_bll.GetCrntBedStatus("IP002", 3, "B", 3) = "1", "held")
        Check(_bll.GetCrntBedStatus("IP002", 3, "P", 3) = "0", "another occupant")
        Exec("UPDATE bed_occupancy SET rmd_releasedate = localtimestamp WHERE rm_slno = @p0", 3)
        Check(_bll.GetCrntBedStatus("IP002", 3, "B", 3) = "0", "released")
    End Sub

    Private Shared Function Bed(ByVal rmSlno As Integer, ByVal allocationType As String) As BedAllocationDto
        ' Builds a request to release IP003's record rmSlno now, by user U1.
        Return New BedAllocationDto With {.OccupyDate = Date.Now, .IpNo = "IP003", .Slno = rmSlno, .AllocationType = allocationType, .UserCode = "U1", .UPDMODULE = "WEBNS"}
    End Function

    Private Shared Function Occupants() As String
        ' Lists IP003's unreleased records in rm_slno order as occupant letter plus ipc_bed, with
        ' - for null; the sample gives P- B- B-.
        Return Exec("SELECT string_agg(rmc_occupby || coalesce(ipc_bed, '-'), ' ' ORDER BY rm_slno) FROM bed_occupancy WHERE ip_no = 'IP003' AND rmd_releasedate IS NULL").ToString()
    End Function

    Public Sub SaveBedReleaseSavesAllOrNothing()
        Exec("UPDATE bed_occupancy SET rmd_releasedate = localtimestamp WHERE rm_slno = @p0", 6)
        ' Record 6 is already released, so the request for records 5 and 6 must fail and leave
        ' record 5 unreleased too.
        Check(Not _bll.SaveBedRelease(New List(Of BedAllocationDto) From {Bed(5, "B"), Bed(6, "B")}, "N", Nothing), "a record already released")
        Check(Occupants() = "P- B-", "nothing saved")
    End Sub

    Public Sub SaveBedReleaseMovesThePatientIntoTheChosenBedOnly()
        Check(_bll.SaveBedRelease(New List(Of BedAllocationDto) From {Bed(4, "P")}, "Y", Nothing), "saved")
        ' With flag Y but no bed chosen and two by-stander beds, record 4 is released and nobody
        ' moves.
        Check(Occupants() = "B- B-", "two by-stander beds and none chosen: nobody moves")
        ' Restores record 4 as held before the second case.
        LoadSample()
        ' Choosing BedNo 5 moves the patient there, and the released record 4 keeps ipc_bed Y.
        Check(_bll.SaveBedRelease(New List(Of BedAllocationDto) From {Bed(4, "P")}, "Y", New BedAllocationDto With {.BedNo = 5}), "saved")
        Check(Occupants() = "P- B-" AndAlso Exec("SELECT ipc_bed FROM bed_occupancy WHERE rm_slno = 4").ToString() = "Y", "into the chosen bed, the flag stored")
    End Sub
End Class

Public Class ConvertToDateTests
    Public Sub PadsDayAndMonthAndRefusesOtherForms()
        Dim page As New NS_ReleaseBeds
        Dim d As Date
        ' Day and month without leading zeros are padded before parsing, giving day 5, month 3 and
        ' hour 19 from 07 PM.
        Check(page.ConvertToDate("5-3-2026 07:08:09 PM", d) AndAlso d = New Date(2026, 3, 5, 19, 8, 9), "d-M-yyyy padded")
        ' A year-first form and free text are both refused with False.
        Check(Not page.ConvertToDate("2026/03/05 19:08:09", d), "another format")
        Check(Not page.ConvertToDate("today", d), "no date")
    End Sub
End Class
