''' <summary>
''' The program's texts: ml_string(id, default) answers the text of that id.
''' </summary>
Public Module MLString
    Public Function ml_string(ByVal id As Integer, ByVal sDefaut As String) As String
        Return sDefaut
    End Function
End Module
