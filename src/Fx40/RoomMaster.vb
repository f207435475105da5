Namespace DatamateFx40.Mediware.CAS.Domain
    ''' <summary>
    ''' The occupancy of a room group's beds of one category at RmdStDt. GetUserRoomStatus runs one
    ''' step a call: step 1 counts the beds, step 2 those occupied at RmdStDt and sets
    ''' NextOccStatus, "CLOSED" when no bed is left for the next occupant, else "OPEN".
    ''' </summary>
    Public Class RoomMaster
        Public Property StepByStep As Boolean
        Public Property RmgSlno As Integer
        Public Property RmcSlno As Integer
        Public Property RmdStDt As DateTime
        Public Property [Step] As Integer
        Public Property NextOccStatus As String
        Private _bedCount As Long

        Public Sub GetUserRoomStatus()
            Dim conn As String = New PageBase().Connstring
            Const rooms As String = " FROM bed b JOIN room r ON r.rmc_slno = b.rmc_slno WHERE r.rmg_slno = @p0 AND r.cat_id = @p1"
            If [Step] = 1 Then
                _bedCount = Db.GetTable(conn, Nothing, "SELECT count(*)" & rooms, RmgSlno, RmcSlno).Rows(0)(0)
            Else
                Dim occupied As Long = Db.GetTable(conn, Nothing, "SELECT count(*)" & rooms & " AND EXISTS (SELECT 1 FROM bed_occupancy o " &
                    "WHERE o.bd_code = b.bd_code AND o.rmd_occupdate <= @p2 AND (o.rmd_releasedate IS NULL OR o.rmd_releasedate > @p2))", RmgSlno, RmcSlno, RmdStDt).Rows(0)(0)
                NextOccStatus = If(occupied < _bedCount, "OPEN", "CLOSED")
            End If
        End Sub
    End Class
End Namespace
