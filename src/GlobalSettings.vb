''' <summary>The application's settings and shared objects.</summary>
Public Module GlobalSettings
    Public ReadOnly Property ApplicationName As String
        Get
            Return ConfigurationManager.AppSettings("ApplicationName")
        End Get
    End Property

    Public objCAScommon As New ClsCommon
End Module
