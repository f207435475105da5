Namespace Cylaza.Mediware.CAS.Core
    Public Class PatientBLL
        ''' <summary>
        ''' The patient's name, gender and age in years, months and days. The larger program's other
        ''' filters come empty from these pages and are not read.
        ''' </summary>
        Public Function GetPatientById(ByVal ptNo As String, ByVal filter1 As String, ByVal filter2 As String, ByVal filter3 As String, ByVal filter4 As String) As DataTable
            Return Db.GetTable(New PageBase().Connstring, Nothing, "SELECT ptc_ptname, gender, " &
                "extract(year FROM age(birth_date))::int AS ptn_yearage, extract(month FROM age(birth_date))::int AS ptn_monthage, " &
                "extract(day FROM age(birth_date))::int AS ptn_dayage FROM patient WHERE pt_no = @p0", ptNo)
        End Function
    End Class
End Namespace
