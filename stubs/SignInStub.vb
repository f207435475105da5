' STAND-IN for the larger program's sign-in, which is not rebuilt here. An HTTP module that, on a
' request whose session is still empty, fills the session values that the sign-in would set: the
' user and the hospital from web.config's settings, and DsSys's Category and Room tables from the
' database (each description in column 0, then the id).
Public Class SignInStub
    Implements IHttpModule

    Public Sub Init(ByVal app As HttpApplication) Implements IHttpModule.Init
        AddHandler app.PostAcquireRequestState, AddressOf FillSession
    End Sub

    Private Sub FillSession(ByVal sender As Object, ByVal e As EventArgs)
        Dim session As SessionState.HttpSessionState = HttpContext.Current.Session
        If session Is Nothing OrElse session("UserCode") IsNot Nothing Then Return
        For Each key As String In {"HoCode", "UserCode", "USER_ID", "CAT_ID", "RMG_SLNO", "RMC_SLNO"}
            session(key) = ConfigurationManager.AppSettings(key)
        Next
        Dim conn As String = New PageBase().Connstring
        Dim dsSys As New DataSet
        dsSys.Tables.Add(Db.GetTable(conn, Nothing, "SELECT cat_name AS cat_desc, cat_id FROM room_category"))
        dsSys.Tables(0).TableName = "Category"
        dsSys.Tables.Add(Db.GetTable(conn, Nothing, "SELECT rmg_name AS rmg_desc, rmg_slno FROM room_group"))
        dsSys.Tables(1).TableName = "Room"
        session("DsSys") = dsSys
        If GlobalSettings.ApplicationName.ToUpper = "CAREMANAGEMENT" Then
            session("USER_INFO") = New DatamateFx40.Mediware.CAS.Domain.User
        End If
    End Sub

    Public Sub Dispose() Implements IHttpModule.Dispose
    End Sub
End Class
