Public Class ClsCommon
    ''' <summary>The name of a user, or "" when there is no such user.</summary>
    Public Function UserName(ByVal userId As String) As String
        Dim dt As DataTable = Db.GetTable(New PageBase().Connstring, Nothing, "SELECT user_name FROM app_user WHERE user_id = @p0", userId)
        Return If(dt.Rows.Count > 0, dt.Rows(0)(0).ToString(), "")
    End Function

    ''' <summary>Today's date on the database server.</summary>
    Public Function CurrentServerDate() As Date
        Return CDate(Db.GetTable(New PageBase().Connstring, Nothing, "SELECT current_date").Rows(0)(0))
    End Function
End Class
