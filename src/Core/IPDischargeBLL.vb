Namespace Cylaza.Mediware.CAS.Core
    Public Class IPDischargeBLL
        ''' <summary>The discharge date of the admission, or "" while it is not discharged.</summary>
        Public Function CheckDischarge(ByVal ipNo As String) As String
            Dim dt As DataTable = Db.GetTable(New PageBase().Connstring, Nothing, "SELECT to_char(discharge_date, 'DD/MM/YYYY HH12:MI:SS AM') FROM ip_admission WHERE ip_no = @p0 AND discharge_date IS NOT NULL", ipNo)
            Return If(dt.Rows.Count > 0, dt.Rows(0)(0).ToString(), "")
        End Function
    End Class
End Namespace
