''' <summary>
''' Runs SQL on the ward database, on its own connection or inside a transaction's. The values
''' bind in order to @p0, @p1, ...
''' </summary>
Friend Module Db
    Friend Function GetTable(ByVal conn As String, ByVal trans As NpgsqlTransaction, ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
        Dim cn As NpgsqlConnection = If(trans Is Nothing, New NpgsqlConnection(conn), trans.Connection)
        Try
            Using cmd As New NpgsqlCommand(sql, cn, trans), da As New NpgsqlDataAdapter(cmd)
                For i As Integer = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("p" & i, If(values(i), DBNull.Value))
                Next
                Dim dt As New DataTable
                da.Fill(dt)
                Return dt
            End Using
        Finally
            If trans Is Nothing Then cn.Dispose()
        End Try
    End Function
End Module
