''' <summary>
''' Layout and bands live in InitializeComponent; empty data sources print nothing.
''' </summary>
Public Class xrContactsListe

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
