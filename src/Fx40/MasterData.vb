Namespace DatamateFx40.Mediware.CAS.Domain
    ''' <summary>The master data of the bed list page; the page names it as a type only.</summary>
    Public Class MasterData
    End Class
End Namespace
