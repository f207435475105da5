''' <summary>What the pages share: the ward database's connection string from web.config.</summary>
Public Class PageBase
    Public ReadOnly Property Connstring As String = ConfigurationManager.ConnectionStrings("ConnString").ConnectionString
End Class
