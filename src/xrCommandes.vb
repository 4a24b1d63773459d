''' <summary>
''' Layout and bands live in InitializeComponent; empty data sources print nothing.
''' </summary>
Public Class xrCommandes

End Class
