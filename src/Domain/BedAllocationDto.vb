Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>One bed record to release, or with BedNo alone the by-stander bed the patient moves into.</summary>
    Public Class BedAllocationDto
        Public Property OccupyDate As DateTime
        Public Property IpNo As String
        Public Property Slno As Integer
        Public Property CurrentSlno As Integer
        Public Property BedNo As Integer
        Public Property AllocationType As String
        Public Property MultiHospitalCode As String
        Public Property RoomCategory As String
        Public Property RoomType As String
        Public Property UserCode As String
        Public Property pkCode As String
        Public Property INSMODULE As String
        Public Property UPDMODULE As String
    End Class
End Namespace
