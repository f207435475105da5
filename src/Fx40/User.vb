Namespace DatamateFx40.Mediware.CAS.Domain
    ''' <summary>The signed-in user, kept in the session as USER_INFO.</summary>
    Public Class User
    End Class
End Namespace
