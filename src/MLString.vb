''' <summary>
''' The program's texts: ml_string(id, default) answers the text of that id in the current UI
''' language (MLString.<culture>.resx, e.g. MLString.en.resx), else the default French text.
''' </summary>
Public Module MLString
    Private ReadOnly oRM As New Resources.ResourceManager("MLMNetworkMarketingHelper.MLString", GetType(MLString).Assembly)

    Public Function ml_string(ByVal id As Integer, ByVal sDefaut As String) As String
        Dim s As String = oRM.GetString(id.ToString)
        If s Is Nothing Then Return sDefaut
        Return s
    End Function
End Module
