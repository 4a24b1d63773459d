' Stand-in for the maker's licence service, which can't be had here: it refuses every code.
Public Class ServiceActivation
    ''' <summary>
    ''' The edition an activation code unlocks for an identification code, or "" when the code is refused.
    ''' </summary>
    Public Shared Function Activer(ByVal sCodeIdentification As String, ByVal sCodeActivation As String) As String
        Return ""
    End Function
End Class
