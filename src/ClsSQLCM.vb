Public Class ClsSQLCM
    ''' <summary>The name of the main speciality, or "" when none is set.</summary>
    Public Function FetchMainsettings(ByVal conn As String) As String
        Dim dt As DataTable = Db.GetTable(conn, Nothing, "SELECT spe_name FROM speciality WHERE is_main = 'Y'")
        Return If(dt.Rows.Count > 0, dt.Rows(0)(0).ToString(), "")
    End Function

    ''' <summary>"id|name" of the speciality of that name, or "" when there is none.</summary>
    Public Function FetchMainsettings(ByVal conn As String, ByVal name As String) As String
        Dim dt As DataTable = Db.GetTable(conn, Nothing, "SELECT spe_id || '|' || spe_name FROM speciality WHERE spe_name = @p0", name)
        Return If(dt.Rows.Count > 0, dt.Rows(0)(0).ToString(), "")
    End Function

    ''' <summary>The occupied beds of a room category and room group; bed 0 stands for every bed.</summary>
    Public Function FetchDtlsBydate(ByVal conn As String, ByVal trans As NpgsqlTransaction, ByVal categoryId As Integer, ByVal roomId As Integer, ByVal bedId As Integer) As DataTable
        Return fetchrecord(conn, trans, categoryId, roomId, bedId, 1, Integer.MaxValue)
    End Function

    ''' <summary>Records fromRow to toRow (counted from 1) of FetchDtlsBydate.</summary>
    Public Function fetchrecord(ByVal conn As String, ByVal trans As NpgsqlTransaction, ByVal categoryId As Integer, ByVal roomId As Integer, ByVal bedId As Integer, ByVal fromRow As Integer, ByVal toRow As Integer) As DataTable
        Return Db.GetTable(conn, trans, "SELECT b.bed_no, o.rmc_occupby, o.rmd_occupdate, o.rm_slno FROM bed_occupancy o " &
            "JOIN bed b ON b.bd_code = o.bd_code JOIN room r ON r.rmc_slno = b.rmc_slno " &
            "WHERE o.rmd_releasedate IS NULL AND r.cat_id = @p0 AND r.rmg_slno = @p1 AND (@p2 = 0 OR o.bd_code = @p2) " &
            "ORDER BY o.rm_slno OFFSET @p3 LIMIT @p4", categoryId, roomId, bedId, fromRow - 1, toRow - fromRow + 1)
    End Function
End Class
