''' <summary>Trial and activation (Frm_Demo, Frm_Activation), behind the program's own start.</summary>
Public Class TrialTests

    ''' <summary>
    ''' The whole REGLESCOMPIL row is taken as one ";"-joined string, so a before/after comparison
    ''' catches a change to any of the five columns. Rows(0) throws if the table has no row.
    ''' </summary>
    Private Shared Function Regles() As String
        Dim dt As New DataTable
        FillDataGrid(dt, "SELECT rcZalteLinID, rcVISION, rcACTION, rcCodeActivation, rcDateInstall FROM REGLESCOMPIL")
        Return String.Join(";", dt.Rows(0).ItemArray)
    End Function

    <Fact>
    Public Sub FreshDatabase_StartsInTrialWith30DaysLeft()
        TestProgram.Demarrer()
        Ui(Sub()
               Assert.True(Defaut(Of Frm_Main).MnuDemoActivationToolStripMenuItem.Visible)
               Assert.Equal("Trial Edition", Version_ProEdition_HomeEdition)
               ' The program's start stamps a fresh database with today's date.
               Assert.Equal(Today, CDate(Valeur("SELECT rcDateInstall FROM REGLESCOMPIL")))
               Assert.Equal(30, Frm_Demo.JoursRestantsEssai())
           End Sub)
    End Sub

    <Fact>
    Public Sub TrialOver30DaysOld_CannotGoOn()
        TestProgram.Demarrer()
        Ui(Sub()
               ' The install date is kept here and written back at the end, so later tests still
               ' see a fresh trial.
               Dim dInstall As Object = Valeur("SELECT rcDateInstall FROM REGLESCOMPIL")
               ' Moving the install date 31 days back puts it past the 30-day trial.
               ExecuteQuery("UPDATE REGLESCOMPIL SET rcDateInstall = " & FormatDateDBase(Today.AddDays(-31), "d"))
               Dim f As Frm_Demo = Defaut(Of Frm_Demo)()
               f.Show()
               Assert.False(f.btnContinuer.Enabled)
               Assert.Equal(0, Frm_Demo.JoursRestantsEssai())
               ' A date one day after the reference date is expected to leave 0 days.
               Assert.Equal(0, Frm_Demo.NbJoursRestants(Today.AddDays(1), Today))
               f.Hide()
               ExecuteQuery("UPDATE REGLESCOMPIL SET rcDateInstall = " & FormatDateDBase(CDate(dInstall), "d"))
           End Sub)
    End Sub

    <Fact>
    Public Sub ActivationCode_IsRefusedAndReglesCompilUnchanged()
        TestProgram.Demarrer()
        Ui(Sub()
               Dim sAvant As String = Regles()
               Messages.Clear()
               ' The handler is registered before the About window opens the activation dialog.
               ' Its timer fills in the code, clicks Activer, then closes the dialog with Annuler.
               Repondre(Of Frm_Activation)(Sub(f)
                                               f.txtCodeActivation.Text = "ABCD-1234-EFGH-5678"
                                               f.btnActiver.PerformClick()
                                               f.btnAnnuler.PerformClick()
                                           End Sub)
               Dim fAbout As Frm_About = Defaut(Of Frm_About)()
               fAbout.Show()
               fAbout.btnEnregistrer.PerformClick()
               fAbout.Close()
               ' Exactly one message box is expected, its text captured by the start's message
               ' answerer.
               Assert.Equal({"Ce code d'activation est invalide!"}, Messages)
               Assert.Equal(sAvant, Regles())
           End Sub)
    End Sub

End Class
