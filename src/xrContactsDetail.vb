''' <summary>
''' Constructing an instance runs InitializeComponent, its only setup step.
''' </summary>
Public Class xrContactsDetail

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
