''' <summary>
''' Creates an xrCommandes instance, running InitializeComponent to set up its components.
''' </summary>
Public Class xrCommandes

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
