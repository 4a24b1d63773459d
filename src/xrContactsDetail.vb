''' <summary>
''' Designer half holds the layout; an empty data source prints nothing.
''' </summary>
Public Class xrContactsDetail

End Class
