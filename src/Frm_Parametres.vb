''' <summary>
''' Global settings (Configuration - Paramètres globaux): the sender address and the mail server
''' that SendSMS's callers read from REGLESCOMPIL.
''' </summary>
Public Class Frm_Parametres

    Private Sub Frm_Parametres_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            txtSMS_Sender.Text = RetUneValeurDBase("rcSMS_Sender", "REGLESCOMPIL", "", "String")
            txtSMS_MailServer.Text = RetUneValeurDBase("rcSMS_MailServer", "REGLESCOMPIL", "", "String")
        End If
    End Sub

    ''' <summary>
    ''' Saves both values, or nothing when the sender address is not valid (answers False).
    ''' </summary>
    Public Function Enregistrer() As Boolean
        If Not IsValidEmail(Trim(txtSMS_Sender.Text)) Then Return False

        ExecuteQueryValeurs("UPDATE REGLESCOMPIL SET rcSMS_Sender = ?, rcSMS_MailServer = ?", Trim(txtSMS_Sender.Text), Trim(txtSMS_MailServer.Text))
        Return True
    End Function

    Private Sub btnEnregistrer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnregistrer.Click
        If Enregistrer() Then
            Me.Close()
            Me.Dispose()
        Else
            MsgBox(ml_string(533, "L'adresse courriel de l'envoyeur est invalide!"), MsgBoxStyle.Exclamation, ml_string(378, "Attention!"))
            txtSMS_Sender.Focus()
        End If
    End Sub

    Private Sub btnAnnuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnuler.Click
        Me.Close()
        Me.Dispose()
    End Sub
End Class
