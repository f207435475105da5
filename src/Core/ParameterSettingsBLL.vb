Namespace Cylaza.Mediware.CAS.Core
    Public Class ParameterSettingsBLL
        ''' <summary>The hospital's parameters: ipc_bed and the grace period in hours.</summary>
        Public Function RetrieveparamData(ByVal hoCode As String) As DataTable
            Return Db.GetTable(New PageBase().Connstring, Nothing, "SELECT * FROM hospital_param WHERE ho_code = @p0", hoCode)
        End Function
    End Class
End Namespace
