Imports System.Reflection

''' <summary>The four windows of issue 7 (Frm_PrgBar, Frm_RappelEffectue, Frm_GroupeRappelsAjoutModif, Frm_Commandes), each doing its job for its callers.</summary>
Public Class WindowTests

    ''' <summary>A reminder every NB periods of type iType (1 days, 2 weeks, 3 months), due on dDue.</summary>
    Private Shared Function AjouterRappel(ByVal NoContact As Integer, ByVal NB As Integer, ByVal iType As Integer, ByVal dDue As Date) As Integer
        ExecuteQuery("INSERT INTO ContactRappel (crNoContact, crFreqNB, crFreqType, crNextDueDate) VALUES (" & NoContact & ", " & NB & ", " & iType & ", " & FormatDateDBase(dDue, "d") & ")")
        ' The highest key is the reminder just inserted, since tests run one at a time.
        Return CInt(Valeur("SELECT MAX(crNoSeq) FROM ContactRappel"))
    End Function

    <Fact>
    Public Sub PrgBar_ShownByTheDailyAlertPassAndClosedWhenDone()
        TestProgram.Demarrer()
        Ui(Sub()
               ' The first-run upgrade leaves it open for the start's daily pass, which closes it.
               Assert.DoesNotContain(Application.OpenForms.Cast(Of Form), Function(w) TypeOf w Is Frm_PrgBar)
               ' Dating the last alert update yesterday makes today's daily pass due, so the pass
               ' below does its work and shows the bar.
               ExecuteQuery("UPDATE REGLESCOMPIL SET rcDateDerniereMAJAlertes = " & FormatDateDBase(Today.AddDays(-1), "d"))
               ' The default instance is taken before the pass, so the handlers attach to the same
               ' object the program shows.
               Dim p As Frm_PrgBar = Defaut(Of Frm_PrgBar)()
               Dim sVu As String = ""
               ' The label is caught when the bar becomes visible, and the final value/maximum is
               ' appended on close. With 12 active contacts this reads "...|12/12".
               AddHandler p.VisibleChanged, Sub() If p.Visible Then sVu = p.lblMessage.Text
               AddHandler p.FormClosed, Sub() sVu &= "|" & p.ProgressBar1.Value & "/" & p.ProgressBar1.Maximum
               MAJQuotidienneAlertes()
               Dim n As Integer = CInt(Valeur("SELECT COUNT(*) FROM Contact WHERE ctInactif = 0"))
               Assert.Equal("Mise à jour quotidienne des alertes en cours...|" & n & "/" & n, sVu)
               ' Once the default instance is disposed, a later Defaut call makes a new one.
               Assert.True(p.IsDisposed)
           End Sub)
    End Sub

    <Fact>
    Public Sub RappelEffectue_FromMainWindow_MovesNextDueDateByItsFrequency()
        TestProgram.Demarrer()
        Ui(Sub()
               Dim f As Frm_Main = Defaut(Of Frm_Main)()
               Dim ct As Integer = AjouterContact("RAPPELMAIN")
               ' The reminder repeats every 2 periods of type 3 (months) and is due 1 January
               ' 2024.
               Dim cr As Integer = AjouterRappel(ct, 2, 3, #1/1/2024#)
               ' The selected tab is kept so Finally can restore the main window for the other
               ' tests.
               Dim tp As TabPage = f.TabControl1.SelectedTab
               Try
                   f.TabControl1.SelectedTab = f.tpCR
                   ' The refresh is asked to select contact ct, which the next assert checks.
                   f.RefreshIGridCON(False, False, False, True, 0, ct, False)
                   Assert.Equal(ct, f.NoSeqEnCoursCON)
                   Dim dOuvert As Date
                   ' The dialog handler must be registered before the click that opens the modal
                   ' dialog. It records the date the dialog opens with, then performs the reminder
                   ' on 10 March 2024.
                   Repondre(Of Frm_RappelEffectue)(Sub(d)
                                                       dOuvert = d.DateTimePicker1.Value.Date
                                                       d.DateTimePicker1.Value = #3/10/2024#
                                                       d.btnOK.PerformClick()
                                                   End Sub)
                   f.btnEntretienComplete.PerformClick()
                   Assert.Equal(Today, dOuvert)
                   Assert.Equal(#3/10/2024#, CDate(Valeur("SELECT crLastPerformed FROM ContactRappel WHERE crNoSeq = " & cr)))
                   ' 10 March plus 2 months gives 10 May, so the next due date counts from the
                   ' performed date, not the old due date of 1 January.
                   Assert.Equal(#5/10/2024#, CDate(Valeur("SELECT crNextDueDate FROM ContactRappel WHERE crNoSeq = " & cr)))
               Finally
                   f.TabControl1.SelectedTab = tp
                   EffacerContact(ct)
                   ' The refresh with 0 reloads the grid without the deleted contact.
                   f.RefreshIGridCON(False, False, False, True, 0, 0, False)
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub RappelEffectue_FromAlerts_CancelKeepsTheReminderAndOkClearsItsAlert()
        TestProgram.Demarrer()
        Ui(Sub()
               Dim ct As Integer = AjouterContact("RAPPELALERTE")
               ' The reminder repeats every 1 period of type 2 (weeks).
               Dim cr As Integer = AjouterRappel(ct, 1, 2, #1/1/2024#)
               Try
                   ' Building the contact's alerts creates one tied to the reminder through
                   ' alProvNoSeq.
                   UpdateAlertes(ct)
                   Dim al As Integer = CInt(Valeur("SELECT alNoSeq FROM Alertes WHERE alProvNoSeq = " & cr))
                   Dim iInchange As Integer, bListee As Boolean = True
                   ' Ligne gives the grid row index whose alNoSeq equals al, or -1 through
                   ' DefaultIfEmpty when the alert is not listed. Values are compared as strings.
                   Dim Ligne As Func(Of Frm_Alertes, Integer) = Function(w) Enumerable.Range(0, w.IGridAlertes.Rows.Count).Where(Function(i) w.IGridAlertes.Rows(i).Cells("alNoSeq").Value.ToString = al.ToString).DefaultIfEmpty(-1).First()
                   ' Each Repondre answers only one window. The second Frm_RappelEffectue handler
                   ' is registered only after the first dialog has closed, so Cancel and OK answer
                   ' the two clicks in that order.
                   Repondre(Of Frm_Alertes)(Sub(w)
                                                w.RefreshIGridAlertes(False, False, False, True, Ligne(w))
                                                Repondre(Of Frm_RappelEffectue)(Sub(d) d.btnAnnuler.PerformClick())
                                                w.btnShowProvAlerte.PerformClick()
                                                ' After Cancel, the reminder must still have no
                                                ' performed date and its old due date.
                                                iInchange = CInt(Valeur("SELECT COUNT(*) FROM ContactRappel WHERE crLastPerformed IS NULL AND crNextDueDate = '2024-01-01' AND crNoSeq = " & cr))
                                                Repondre(Of Frm_RappelEffectue)(Sub(d) d.btnOK.PerformClick())
                                                w.btnShowProvAlerte.PerformClick()
                                                ' bListee starts True, so if this handler never runs
                                                ' the final assert fails.
                                                bListee = Ligne(w) >= 0
                                                w.Close()
                                            End Sub)
                   ' This click opens Frm_Alertes modally. The handler above does its steps and
                   ' closes it, which lets the click return.
                   Defaut(Of Frm_Main).ToolStripButton2.PerformClick()
                   Assert.Equal(1, iInchange)
                   Assert.Equal(Today, CDate(Valeur("SELECT crLastPerformed FROM ContactRappel WHERE crNoSeq = " & cr)))
                   ' OK with today's date moves the next due date to today plus one week, that is
                   ' 7 days.
                   Assert.Equal(Today.AddDays(7), CDate(Valeur("SELECT crNextDueDate FROM ContactRappel WHERE crNoSeq = " & cr)))
                   Assert.Equal(0, CInt(Valeur("SELECT COUNT(*) FROM Alertes WHERE alProvNoSeq = " & cr)))
                   Assert.False(bListee)
               Finally
                   EffacerContact(ct)
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub GroupeRappels_AddedThroughTheDialogIsListedAndEnterSavesAnEdit()
        TestProgram.Demarrer()
        Ui(Sub()
               Dim sAjout As String = "", sCharge As String = "", sModif As String = ""
               ' Ligne reads the selected grid row as "code|description".
               Dim Ligne As Func(Of Frm_GroupeRappels, String) = Function(g) g.DataGridView1.SelectedRows(0).Cells("grCode").Value & "|" & g.DataGridView1.SelectedRows(0).Cells("grDescr").Value
               Repondre(Of Frm_GroupeRappels)(Sub(g)
                                                  ' This handler is registered inside the list's
                                                  ' handler, so it answers the dialog that btnAjouter
                                                  ' opens next.
                                                  Repondre(Of Frm_GroupeRappelsAjoutModif)(Sub(d)
                                                                                               d.Txt_Feuille0.Text = "VIP7"
                                                                                               d.Txt_Feuille1.Text = "Clients importants"
                                                                                               d.Txt_Feuille2.Text = "Appel mensuel"
                                                                                               d.btnEnregistrer.PerformClick()
                                                                                           End Sub)
                                                  g.btnAjouter.PerformClick()
                                                  sAjout = Ligne(g)
                                                  Repondre(Of Frm_GroupeRappelsAjoutModif)(Sub(d)
                                                                                               ' sCharge shows that the edit dialog loads the
                                                                                               ' existing code and third field.
                                                                                               sCharge = d.Txt_Feuille0.Text & "|" & d.Txt_Feuille2.Text
                                                                                               d.Txt_Feuille1.Text = "Clients d'or"
                                                                                               ' OnKeyPress is invoked through reflection with
                                                                                               ' Enter (character 13), as if Enter were pressed on
                                                                                               ' the form. Saving is expected without clicking
                                                                                               ' btnEnregistrer.
                                                                                               GetType(Form).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(d, {New KeyPressEventArgs(ChrW(13))})
                                                                                           End Sub)
                                                  g.btnModifier.PerformClick()
                                                  sModif = Ligne(g)
                                                  g.btnQuitter.PerformClick()
                                              End Sub)
               Try
                   ' ShowDialog runs the modal loop in which the timers fire. btnQuitter in the
                   ' handler closes the window so this call returns.
                   Defaut(Of Frm_GroupeRappels).ShowDialog()
                   Assert.Equal("VIP7|Clients importants", sAjout)
                   Assert.Equal("VIP7|Appel mensuel", sCharge)
                   Assert.Equal("VIP7|Clients d'or", sModif)
                   ' A single VIP7 row shows that the edit updated the group rather than adding
                   ' another.
                   Assert.Equal(1, CInt(Valeur("SELECT COUNT(*) FROM GroupeRappel WHERE grCode = 'VIP7'")))
               Finally
                   ExecuteQuery("DELETE FROM GroupeRappel WHERE grCode = 'VIP7'")
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub Commandes_OrderAddedFromTheWindowShowsInItsListWithTheTotal()
        TestProgram.Demarrer()
        Ui(Sub()
               Dim ct As Integer = AjouterContact("COMMANDES")
               ' The seeded order is worth 10; with the 25 added below, the expected total is 35.
               ExecuteQuery("INSERT INTO Commandes (comNoContact, comDate, comNumero, comValeurTotale) VALUES (" & ct & ", " & FormatDateDBase(Today, "d") & ", 'W7-1', 10)")
               Dim sVu As String = "", NoSeq As Integer, bProv As Boolean
               Repondre(Of Frm_Commandes)(Sub(w)
                                              ' The "W7-" search limits the grid to these two
                                              ' orders.
                                              w.Txt_Rech1.Text = "W7-"
                                              w.RefreshIGridCOM(False, False, False, True)
                                              Repondre(Of Frm_COMAjoutModif)(Sub(d)
                                                                                 ' The flag is read while the add dialog is open: it
                                                                                 ' is expected True here and False after the window
                                                                                 ' closes.
                                                                                 bProv = bProvFrm_Commandes
                                                                                 ' The contact is chosen by matching each pair's
                                                                                 ' Value with the key of the contact just added.
                                                                                 d.ComboBox0.SelectedItem = d.ComboBox0.Items.Cast(Of ValueDescriptionPair).First(Function(v) CInt(v.Value) = ct)
                                                                                 d.DateTimePicker1.Value = Today
                                                                                 d.Txt_Feuille2.Text = "W7-2"
                                                                                 d.Txt_Feuille3.Text = "25"
                                                                                 d.btnEnregistrer.PerformClick()
                                                                             End Sub)
                                              w.btnAjouterCOM.PerformClick()
                                              ' The grid's private Tot field is read through
                                              ' reflection; key 3 is expected to hold the total as
                                              ' text.
                                              Dim Tot = CType(GetType(TenTec.Windows.iGridLib.iGrid).GetField("Tot", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(w.IGridCOM), Dictionary(Of Integer, String))
                                              ' The row count, the selected order number and the
                                              ' total are joined. The expected value is "2|W7-2|"
                                              ' followed by 35 formatted as currency in the
                                              ' current culture.
                                              sVu = w.IGridCOM.Rows.Count & "|" & w.IGridCOM.SelectedRows(0).Cells("comNumero").Value & "|" & Tot(3)
                                              NoSeq = w.NoSeqEnCoursCOM
                                              w.Close()
                                          End Sub)
               Try
                   ' ToolStripButton5 opens Frm_Commandes, answered by the handler above.
                   Defaut(Of Frm_Main).ToolStripButton5.PerformClick()
                   Assert.True(bProv)
                   Assert.False(bProvFrm_Commandes)
                   Assert.Equal("2|W7-2|" & String.Format("{0:c}", 35D), sVu)
                   ' The window's current order must be the new order's key.
                   Assert.Equal(CInt(Valeur("SELECT comNoSeq FROM Commandes WHERE comNumero = 'W7-2'")), NoSeq)
               Finally
                   EffacerContact(ct)
               End Try
           End Sub)
    End Sub

End Class
