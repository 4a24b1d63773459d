Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' Applies the language chosen in Configuration - Langue (My.Settings.Langue) before Frm_Main is created.
        ''' </summary>
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            Dim sLangue As String = My.Settings.Langue
            If sLangue = "" Then sLangue = "fr"
            ChangeUICulture(sLangue)
            ChangeCulture(sLangue)
        End Sub
    End Class
End Namespace
