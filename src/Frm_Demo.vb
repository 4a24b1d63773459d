Public Class Frm_Demo
    Private iJoursRestants As Integer

    ''' <summary>
    ''' Days left on DateJour of the NbJourDEMO-day trial started on DateInstall. 0 once over, and
    ''' also when DateJour comes before DateInstall (a clock set back).
    ''' </summary>
    Public Shared Function NbJoursRestants(ByVal DateInstall As Date, ByVal DateJour As Date) As Integer
        Dim lJoursEcoules As Long = DateDiff(DateInterval.Day, DateInstall.Date, DateJour.Date)
        If lJoursEcoules < 0 Then Return 0
        Return CInt(Math.Max(0, NbJourDEMO - lJoursEcoules))
    End Function

    ''' <summary>
    ''' Records rcDateInstall on the first trial start, then answers the days left today.
    ''' </summary>
    Public Shared Function JoursRestantsEssai() As Integer
        Dim sDateInstall As String = RetUneValeurDBase("rcDateInstall", "REGLESCOMPIL", "", "Date")
        Dim DateInstall As Date = Today
        If sDateInstall = "" Then
            ExecuteQueryValeurs("UPDATE REGLESCOMPIL SET rcDateInstall = ?", DateInstall)
        Else
            DateInstall = CDate(sDateInstall)
        End If
        Return NbJoursRestants(DateInstall, Today)
    End Function

    Private Sub Frm_Demo_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible = True Then
            iJoursRestants = JoursRestantsEssai()
            If iJoursRestants > 0 Then
                lblJoursRestants.Text = ml_string(810, "Il vous reste ") & iJoursRestants & ml_string(811, " jour(s) sur les ") & NbJourDEMO & ml_string(812, " jours de la période d'essai.")
            Else
                lblJoursRestants.Text = ml_string(813, "Votre période d'essai est terminée. Achetez ou activez le logiciel pour continuer à l'utiliser.")
            End If
            ' Going on with the trial is offered only while days are left.
            btnContinuer.Enabled = iJoursRestants > 0
        End If
    End Sub

    Private Sub btnContinuer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinuer.Click
        Me.Close()
    End Sub

    Private Sub btnAcheter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAcheter.Click
        GotoOrderPage()
    End Sub

    Private Sub btnActiver_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActiver.Click
        ' A window of its own, disposed on return: under Mono a leftover owned dialog breaks the End below.
        Using FrmActivation As New Frm_Activation
            FrmActivation.ShowDialog()
        End Using
        If RetUneValeurDBase("rcACTION", "REGLESCOMPIL", "", "String") <> "Marteau" Then Me.Close()
    End Sub

    Private Sub Frm_Demo_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' A trial that is over and still not activated ends the program, as a failed connection does.
        If iJoursRestants <= 0 AndAlso RetUneValeurDBase("rcACTION", "REGLESCOMPIL", "", "String") = "Marteau" Then
            End
        End If
    End Sub
End Class
