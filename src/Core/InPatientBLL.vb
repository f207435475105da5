Imports Cylaza.Mediware.CAS.Domain

Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>An admission and the beds it holds: the patient's bed (P) and by-stander beds (B).</summary>
    Public Class InPatientBLL
        Private ReadOnly _conn As String = New PageBase().Connstring

        ''' <summary>The admission and the patient's current bed. The larger program's filter comes empty and is not read.</summary>
        Public Function GetPatientBedInfoById(ByVal ipNo As String, ByVal filter As String) As DataTable
            Return Db.GetTable(_conn, Nothing, "SELECT a.admission_date, a.doctor_name, a.nursing_station, b.bed_no AS bed_number, " &
                "t.rt_desc AS room_type, r.rmc_desc, k.pkc_desc, a.pk_code FROM ip_admission a " &
                "JOIN bed_occupancy o ON o.ip_no = a.ip_no AND o.rmc_occupby = 'P' AND o.rmd_releasedate IS NULL " &
                "JOIN bed b ON b.bd_code = o.bd_code JOIN room r ON r.rmc_slno = b.rmc_slno JOIN room_type t ON t.rt_code = r.rt_code " &
                "LEFT JOIN package k ON k.pk_code = a.pk_code WHERE a.ip_no = @p0", ipNo)
        End Function

        ''' <summary>"True" when the patient has exactly one current admission in the hospital, else the message to show.</summary>
        Public Function VaildateIpNumberDuplication(ByVal ptNo As String, ByVal hoCode As String) As String
            Select Case CLng(Db.GetTable(_conn, Nothing, "SELECT count(*) FROM ip_admission WHERE pt_no = @p0 AND ho_code = @p1 AND discharge_date IS NULL", ptNo, hoCode).Rows(0)(0))
                Case 1
                    Return "True"
                Case 0
                    Return "No current IP number for this patient"
                Case Else
                    Return "More than one current IP number for this patient"
            End Select
        End Function

        ''' <summary>The admission's unreleased beds, numbered from 1 in SL_N0.</summary>
        Public Function GetBedDetailsOfPatientByIpNo(ByVal ipNo As String) As DataTable
            Return Db.GetTable(_conn, Nothing, "SELECT row_number() OVER (ORDER BY o.rm_slno) AS sl_n0, r.rmc_desc, b.bed_no, o.bd_code, o.rmc_occupby, " &
                "o.rmd_occupdate, o.rm_slno, r.cat_id AS room_categorycode, r.rt_code, a.pk_code FROM bed_occupancy o " &
                "JOIN ip_admission a ON a.ip_no = o.ip_no JOIN bed b ON b.bd_code = o.bd_code JOIN room r ON r.rmc_slno = b.rmc_slno " &
                "WHERE o.ip_no = @p0 AND o.rmd_releasedate IS NULL ORDER BY o.rm_slno", ipNo)
        End Function

        ''' <summary>
        ''' Checks a release date: "LG" before now less the hospital's grace period, "LA" before the
        ''' admission, "LL" before the latest occupied date of the unreleased beds, "ER" when the
        ''' admission is not found, else "OK".
        ''' </summary>
        Public Function CheckOccupDate(ByVal releaseDate As DateTime, ByVal ipNo As String) As String
            Dim dt As DataTable = Db.GetTable(_conn, Nothing, "SELECT CASE WHEN @p0 < localtimestamp - make_interval(hours => p.grace_hours) THEN 'LG' " &
                "WHEN @p0 < a.admission_date THEN 'LA' " &
                "WHEN @p0 < (SELECT max(o.rmd_occupdate) FROM bed_occupancy o WHERE o.ip_no = a.ip_no AND o.rmd_releasedate IS NULL) THEN 'LL' " &
                "ELSE 'OK' END FROM ip_admission a JOIN hospital_param p ON p.ho_code = a.ho_code WHERE a.ip_no = @p1", releaseDate, ipNo)
            Return If(dt.Rows.Count > 0, dt.Rows(0)(0).ToString(), "ER")
        End Function

        ''' <summary>The database's now as CurrentDate, text in the form dd/MM/yyyy hh:mm:ss tt.</summary>
        Public Function GetCurrentDate() As DataTable
            Return Db.GetTable(_conn, Nothing, "SELECT to_char(localtimestamp, 'DD/MM/YYYY HH12:MI:SS AM') AS currentdate")
        End Function

        ''' <summary>How many unreleased records of the admission match the bed, occupant and record number.</summary>
        Public Function GetCrntBedStatus(ByVal ipNo As String, ByVal bdCode As Integer, ByVal allocatedFor As String, ByVal rmSlno As Integer) As String
            Return Db.GetTable(_conn, Nothing, "SELECT count(*) FROM bed_occupancy WHERE ip_no = @p0 AND bd_code = @p1 AND rmc_occupby = @p2 " &
                "AND rm_slno = @p3 AND rmd_releasedate IS NULL", ipNo, bdCode, allocatedFor, rmSlno).Rows(0)(0).ToString()
        End Function

        ''' <summary>
        ''' Releases each record at its OccupyDate in one transaction, storing the ipc_bed flag. When
        ''' the patient's bed is released the patient moves into bedAllo's by-stander bed, or without
        ''' bedAllo into the one by-stander bed left. False, with nothing saved, when a record was
        ''' already released.
        ''' </summary>
        Public Function SaveBedRelease(ByVal bedList As List(Of BedAllocationDto), ByVal ipcBed As String, ByVal bedAllo As BedAllocationDto) As Boolean
            Using cn As New NpgsqlConnection(_conn)
                cn.Open()
                Using trans As NpgsqlTransaction = cn.BeginTransaction()
                    For Each bed As BedAllocationDto In bedList
                        If Db.GetTable(Nothing, trans, "UPDATE bed_occupancy SET rmd_releasedate = @p0, released_by = @p1, upd_module = @p2, ipc_bed = @p3 " &
                            "WHERE rm_slno = @p4 AND ip_no = @p5 AND rmd_releasedate IS NULL RETURNING rm_slno",
                            bed.OccupyDate, bed.UserCode, bed.UPDMODULE, ipcBed, bed.Slno, bed.IpNo).Rows.Count = 0 Then
                            Return False
                        End If
                    Next
                    For Each bed As BedAllocationDto In bedList.Where(Function(b) b.AllocationType = "P")
                        Db.GetTable(Nothing, trans, "UPDATE bed_occupancy SET rmc_occupby = 'P' WHERE rm_slno = (SELECT min(rm_slno) FROM bed_occupancy " &
                            "WHERE ip_no = @p0 AND rmc_occupby = 'B' AND rmd_releasedate IS NULL AND (bd_code = @p1 OR @p1 IS NULL) HAVING count(*) = 1)",
                            bed.IpNo, If(bedAllo Is Nothing, Nothing, CType(bedAllo.BedNo, Object)))
                    Next
                    trans.Commit()
                    Return True
                End Using
            End Using
        End Function
    End Class
End Namespace
