Imports System.Net
Imports System.Net.Sockets
Imports System.IO

''' <summary>Issue 13: reminder and e-mail jobs run through the program's own windows.</summary>
Public Class ReminderTests

    ''' <summary>A mail server on 127.0.0.1:25 speaking just enough SMTP; each message's lines land in Recus.</summary>
    Private Class ServeurSmtp
        ''' <summary>
        ''' Each entry is one whole message: the lines received between DATA and the lone dot, each
        ''' followed by LF. The listener thread adds entries under SyncLock on this list. The tests
        ''' read it only after Arreter.
        ''' </summary>
        Public ReadOnly Recus As New List(Of String)
        ''' <summary>
        ''' Loopback port 25 is fixed, so only one ServeurSmtp can listen at a time. Each test stops
        ''' its server in a Finally so that the next test can bind the port again.
        ''' </summary>
        Private ReadOnly l As New TcpListener(IPAddress.Loopback, 25)

        ''' <summary>
        ''' Start runs before the constructor returns, so the port is already accepting when the
        ''' program under test tries to send.
        ''' </summary>
        Public Sub New()
            l.Start()
            ' Clients are served one after another on this single thread. When Arreter stops the
            ' listener, the blocked AcceptTcpClient throws a SocketException, which ends the loop
            ' silently. IsBackground keeps the thread from holding the test process open.
            Dim t As New Threading.Thread(Sub()
                                              Try
                                                  While True
                                                      Servir(l.AcceptTcpClient())
                                                  End While
                                              Catch ex As SocketException
                                              End Try
                                          End Sub) With {.IsBackground = True}
            t.Start()
        End Sub

        ''' <summary>
        ''' Plays the server side of one SMTP conversation. It sends the 220 greeting, answers 354
        ''' to DATA and 221 to QUIT, and ends the exchange on QUIT. Every other command, such as
        ''' EHLO, MAIL FROM or RCPT TO, gets 250 without any check. After DATA, lines are collected
        ''' until a line holding only ".", and then the message is stored.
        ''' </summary>
        Private Sub Servir(ByVal c As TcpClient)
            ' AutoFlush sends each reply as soon as it is written, which the client needs before
            ' its next command. NewLine makes every reply end in CRLF, the line ending SMTP uses.
            Using r As New StreamReader(c.GetStream()), w As New StreamWriter(c.GetStream()) With {.AutoFlush = True, .NewLine = vbCrLf}
                w.WriteLine("220 localhost")
                ' sMsg doubles as the mode flag. Nothing means command mode; any string, even an
                ' empty one, means a DATA block is being collected.
                Dim sMsg As String = Nothing, s As String = r.ReadLine()
                While s IsNot Nothing
                    If sMsg IsNot Nothing Then
                        ' Only a line that is exactly "." ends the block. Lines are stored as
                        ' received, with no dot handling beyond this.
                        If s = "." Then
                            SyncLock Recus
                                Recus.Add(sMsg)
                            End SyncLock
                            sMsg = Nothing
                            w.WriteLine("250 OK")
                        Else
                            ' ReadLine has already stripped the CRLF, so lines are rejoined with
                            ' LF. This is why the assertions look for vbLf between headers. For
                            ' example, "Subject: Bonjour" followed by an empty line stores
                            ' "Subject: Bonjour" & vbLf & vbLf.
                            sMsg &= s & vbLf
                        End If
                    ElseIf s.ToUpper.StartsWith("DATA") Then
                        sMsg = ""
                        w.WriteLine("354 go")
                    ElseIf s.ToUpper.StartsWith("QUIT") Then
                        w.WriteLine("221 bye")
                        Exit While
                    Else
                        w.WriteLine("250 OK")
                    End If
                    ' ReadLine returns Nothing when the client closes the connection, which also
                    ' ends the loop when no QUIT was sent.
                    s = r.ReadLine()
                End While
            End Using
            c.Close()
        End Sub

        ''' <summary>
        ''' Stopping the listener frees port 25 and ends the accept thread through its
        ''' SocketException.
        ''' </summary>
        Public Sub Arreter()
            l.Stop()
        End Sub
    End Class

    ''' <summary>Types s in the search box t of window w: the window's KeyUp (KeyPreview) runs its search.</summary>
    Private Shared Sub Taper(ByVal w As Form, ByVal t As TextBox, ByVal s As String)
        ' The box gets focus first so that it is the active control when the window's key handler
        ' runs the search.
        t.Focus()
        t.Text = s
        ' OnKeyUp is protected, so it is reached by reflection on Control and invoked on the
        ' window, not on the box. The call dispatches to the form's override and raises its KeyUp
        ' handlers. Keys.A is only a key to carry; the search reads the text already placed in the
        ' box.
        GetType(Control).GetMethod("OnKeyUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(w, {New KeyEventArgs(Keys.A)})
    End Sub

    <Fact>
    Public Sub AjouterCR_PhoneCallReminderSavedForTheContactAndAsTemplate()
        TestProgram.Demarrer()
        Ui(Sub()
               Dim f As Frm_Main = Defaut(Of Frm_Main)()
               ' ct is the new contact's number. It ties every row this test writes or checks to
               ' that contact, and the Finally removes the contact.
               Dim ct As Integer = AjouterContact("AJOUTCR")
               ' The selected tab is kept so that the Finally can put the main window back as it
               ' was for the next test.
               Dim tp As TabPage = f.TabControl1.SelectedTab
               Try
                   f.TabControl1.SelectedTab = f.tpCR
                   ' Passing ct positions the contact grid on the new contact, and the reminder
                   ' saved below is checked under crNoContact = ct. The Finally repeats this call
                   ' with 0.
                   f.RefreshIGridCON(False, False, False, True, 0, ct, False)
                   ' The handler is registered before btnAjouterCR is clicked, and it fills the
                   ' dialog when that click opens it. RadioButton1_3 gives crTypeRappel 3.
                   ' ComboBox7 index 1 is saved as crFreqType 2, and in the next test index 2 is
                   ' saved as 3, so the stored type is the index plus one.
                   Repondre(Of Frm_CRAjoutModif)(Sub(d)
                                                     d.RadioButton1_3.Checked = True
                                                     d.Txt_Feuille5.Text = "Appeler AJOUTCR"
                                                     d.Txt_Feuille8.Text = "3"
                                                     d.ComboBox7.SelectedIndex = 1
                                                     d.DateTimePicker10.Value = #6/1/2025#
                                                     d.btnEnregistrer.PerformClick()
                                                 End Sub)
                   ' Emptied just before the click so that the assertion sees only the prompts
                   ' raised by this add.
                   Messages.Clear()
                   f.btnAjouterCR.PerformClick()
                   ' One prompt only, the template question. The ListeRappel check two steps on
                   ' shows that its answer was taken as yes.
                   Assert.Equal({"Voulez-vous enregistrer ce nouveau rappel dans les template?"}, Messages)
                   ' SQL || joins the fields into one string so that a single Valeur call checks
                   ' them all. The due date comes back in its yyyy-mm-dd text form.
                   Assert.Equal("3|Appeler AJOUTCR|3|2|2025-06-01", CStr(Valeur("SELECT crTypeRappel || '|' || crDescrAppel || '|' || crFreqNB || '|' || crFreqType || '|' || crNextDueDate FROM ContactRappel WHERE crNoContact = " & ct)))
                   ' The template keeps type, count and frequency type, but it has no due date and
                   ' is matched by its description.
                   Assert.Equal("3|3|2", CStr(Valeur("SELECT lrTypeRappel || '|' || lrFreqNB || '|' || lrFreqType FROM ListeRappel WHERE lrDescrAppel = 'Appeler AJOUTCR'")))
                   Assert.Equal(1, f.IGridCR.Rows.Count)
               Finally
                   f.TabControl1.SelectedTab = tp
                   EffacerContact(ct)
                   ' The template row does not carry the contact's number, so it is deleted by its
                   ' description rather than with the contact.
                   ExecuteQuery("DELETE FROM ListeRappel WHERE lrDescrAppel = 'Appeler AJOUTCR'")
                   f.RefreshIGridCON(False, False, False, True, 0, 0, False)
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub AnnulerEntretien_SkipMovesTheDueDateByItsFrequencyAndIsRefusedForAnInactiveContact()
        TestProgram.Demarrer()
        Ui(Sub()
               Dim f As Frm_Main = Defaut(Of Frm_Main)()
               Dim ct As Integer = AjouterContact("SAUTCR")
               ' A monthly reminder (crFreqType 3, count 1) due on the last day of January. This
               ' date makes the month step below hit a shorter month.
               ExecuteQuery("INSERT INTO ContactRappel (crNoContact, crTypeRappel, crFreqNB, crFreqType, crNextDueDate) VALUES (" & ct & ", 3, 1, 3, '2024-01-31')")
               ' COALESCE turns a null crLastPerformed into '', so an unperformed reminder reads
               ' as "date|" with nothing after the bar.
               Dim Due As Func(Of Object) = Function() Valeur("SELECT crNextDueDate || '|' || COALESCE(crLastPerformed, '') FROM ContactRappel WHERE crNoContact = " & ct)
               Dim tp As TabPage = f.TabControl1.SelectedTab
               Try
                   f.TabControl1.SelectedTab = f.tpCR
                   f.RefreshIGridCON(False, False, False, True, 0, ct, False)
                   Messages.Clear()
                   f.btnAnnulerEntretien.PerformClick()
                   ' Skipping moves 2024-01-31 by one month. February 2024 has 29 days, so the
                   ' date lands on 2024-02-29. crLastPerformed stays empty because skipping does
                   ' not count as performing.
                   Assert.Equal("2024-02-29|", Due())
                   ExecuteQuery("UPDATE Contact SET ctInactif = 1 WHERE ctNoSeq = " & ct)
                   ' Inactive contacts are shown so that the now inactive contact is still in the
                   ' grid and selected when the button is clicked again.
                   f.ChkMontrerInactifs.Checked = True
                   f.RefreshIGridCON(False, False, False, True, 0, ct, False)
                   f.btnAnnulerEntretien.PerformClick()
                   ' The refused skip leaves the due date at 2024-02-29.
                   Assert.Equal("2024-02-29|", Due())
                   ' The confirmation appears once, from the first click. The second click on the
                   ' inactive contact only gives the refusal, without asking first.
                   Assert.Equal({"Êtes-vous certain de vouloir annuler l'(les) rappel(s) en cours?", "Ce contact est inactif! Cette action est annulée."}, Messages)
               Finally
                   ' Restored first so that later tests list only active contacts.
                   f.ChkMontrerInactifs.Checked = False
                   f.TabControl1.SelectedTab = tp
                   EffacerContact(ct)
                   f.RefreshIGridCON(False, False, False, True, 0, 0, False)
               End Try
           End Sub)
    End Sub

    ''' <summary>Sends a contact's custom e-mail reminder (every 2 weeks, due 2024-01-01) with btnEnvoiCourriel; gives its new crLastPerformed|crNextDueDate.</summary>
    Private Shared Function Envoyer(ByVal sCourriel As String, ByVal sEnvoyeur As String) As String
        ' Filled inside the lambda and returned after it. It stays "" if the lambda throws before
        ' the dates are read.
        Dim sDates As String = ""
        Ui(Sub()
               Dim f As Frm_Main = Defaut(Of Frm_Main)()
               Dim ct As Integer = AjouterContact("COURRIEL", sCourriel:=sCourriel)
               ' crTypeRappel 2 is the e-mail kind, with a subject and body of its own. Count 2
               ' with crFreqType 2 (weeks) means a successful send moves the next due date 14 days
               ' past the sending day.
               ExecuteQuery("INSERT INTO ContactRappel (crNoContact, crTypeRappel, crFreqNB, crFreqType, crNextDueDate, crSujetCourriel, crCorpsCourriel) VALUES (" & ct & ", 2, 2, 2, '2024-01-01', 'Bonjour', 'Votre commande est prête.')")
               ' MAX(crNoSeq) picks the row just inserted, because the numbers grow with each
               ' insert.
               Dim cr As Integer = CInt(Valeur("SELECT MAX(crNoSeq) FROM ContactRappel"))
               Dim tp As TabPage = f.TabControl1.SelectedTab
               ' Builds the text of a SET clause holding the current sender and mail server. Inner
               ' quotes are doubled so that the Finally can run it as is and restore both
               ' settings.
               Dim sReglages As String = CStr(Valeur("SELECT 'rcSMS_Sender = ''' || rcSMS_Sender || ''', rcSMS_MailServer = ''' || rcSMS_MailServer || '''' FROM REGLESCOMPIL"))
               Try
                   ' Points the program's mail at the local ServeurSmtp and at the sender under
                   ' test.
                   ExecuteQuery("UPDATE REGLESCOMPIL SET rcSMS_Sender = '" & sEnvoyeur & "', rcSMS_MailServer = '127.0.0.1'")
                   f.TabControl1.SelectedTab = f.tpCR
                   f.RefreshIGridCON(False, False, False, True, 0, ct, False)
                   ' Selects reminder cr in the reminder grid, so the send button acts on that
                   ' reminder.
                   f.RefreshIGridCR(False, False, False, True, 0, cr, False)
                   Messages.Clear()
                   f.btnEnvoiCourriel.PerformClick()
                   ' crLastPerformed is read as it is, and it becomes "" when still null after a
                   ' failed send. crNextDueDate goes through CDate so the result compares with a
                   ' Date's string form, as in Today.AddDays(14).
                   sDates = Valeur("SELECT crLastPerformed FROM ContactRappel WHERE crNoSeq = " & cr) & "|" & CDate(Valeur("SELECT crNextDueDate FROM ContactRappel WHERE crNoSeq = " & cr))
               Finally
                   ' Runs the SET clause saved above, putting back the settings other tests depend
                   ' on.
                   ExecuteQuery("UPDATE REGLESCOMPIL SET " & sReglages)
                   f.TabControl1.SelectedTab = tp
                   EffacerContact(ct)
                   f.RefreshIGridCON(False, False, False, True, 0, 0, False)
               End Try
           End Sub)
        Return sDates
    End Function

    <Fact>
    Public Sub EnvoiCourriel_SendsTheCustomEmailToTheLocalServerAndMovesTheDates()
        TestProgram.Demarrer()
        ' Started before any send and stopped in the Finally, so port 25 is released even when
        ' Envoyer throws.
        Dim srv As New ServeurSmtp()
        Dim sDates As String
        Try
            sDates = Envoyer("client@exemple.org", "moi@exemple.org")
        Finally
            srv.Arreter()
        End Try
        ' Messages holds what the single send raised: the confirmation, then the end notice.
        Assert.Equal({"Êtes-vous certain de vouloir envoyer le(s) courriel(s) en cours?", "Envoi terminé!"}, Messages)
        ' Worked: with crFreqType 2 and count 2 the next date is Today plus 14 days. It is counted
        ' from the sending day, not from the old due date 2024-01-01.
        Assert.Equal(Today & "|" & Today.AddDays(14), sDates)
        ' Single also checks that exactly one message reached the server.
        Dim sMsg As String = srv.Recus.Single()
        Assert.Contains("From: moi@exemple.org" & vbLf & "To: client@exemple.org" & vbLf & "Subject: Bonjour" & vbLf, sMsg)
        ' The body begins after the first empty line, which is the LF LF pair. Trim drops those
        ' LFs and the final one, leaving base64 text. Decoding it as UTF-8 must give back the
        ' accented body exactly.
        Assert.Equal("Votre commande est prête.", Text.Encoding.UTF8.GetString(Convert.FromBase64String(sMsg.Substring(sMsg.IndexOf(vbLf & vbLf)).Trim())))
    End Sub

    <Fact>
    Public Sub EnvoiCourriel_InvalidSenderOrRecipientSendsNothingAndKeepsTheDates()
        TestProgram.Demarrer()
        Dim srv As New ServeurSmtp()
        Dim sDates1, sDates2 As String, sMsg1 As String
        Try
            ' A sender with no @ has to be rejected before anything is sent.
            sDates1 = Envoyer("client@exemple.org", "moi-sans-arobase")
            ' Saved now because the second Envoyer clears Messages. Index 1 is the message that
            ' came after the first one of that call.
            sMsg1 = Messages(1)
            sDates2 = Envoyer("pas une adresse", "moi@exemple.org")
        Finally
            srv.Arreter()
        End Try
        ' StartsWith lets the message carry more text after the stated reason.
        Assert.StartsWith("Le message n'a pas pu être envoyé car l'adresse de l'envoyeur est invalide.", sMsg1)
        ' Messages now holds the second call's messages, and its index 1 is the recipient refusal.
        Assert.Equal("Le message n'a pu être envoyé car l'adresse du destinataire est invalide.", Messages(1))
        ' On each refusal crLastPerformed stays null (read as "") and the due date stays
        ' 2024-01-01.
        Assert.Equal("|" & #1/1/2024#, sDates1)
        Assert.Equal("|" & #1/1/2024#, sDates2)
        ' Neither refusal got as far as the server.
        Assert.Empty(srv.Recus)
    End Sub
    <Fact>
    Public Sub ModifierSupprimerCR_EditSavesTheDialogsChangesThenDeleteRemovesTheReminder()
        TestProgram.Demarrer()
        Ui(Sub()
               Dim f As Frm_Main = Defaut(Of Frm_Main)()
               Dim ct As Integer = AjouterContact("MODIFCR")
               ' A weekly phone reminder (type 3, count 1, crFreqType 2) with a future due date,
               ' for the edit dialog to load.
               ExecuteQuery("INSERT INTO ContactRappel (crNoContact, crTypeRappel, crDescrAppel, crFreqRappelActif, crFreqNB, crFreqType, crNextDueDate) VALUES (" & ct & ", 3, 'Appeler MODIFCR', 1, 1, 2, '2030-01-01')")
               Dim tp As TabPage = f.TabControl1.SelectedTab
               Dim sCharge As String = ""
               Try
                   f.TabControl1.SelectedTab = f.tpCR
                   f.RefreshIGridCON(False, False, False, True, 0, ct, False)
                   Repondre(Of Frm_CRAjoutModif)(Sub(d)
                                                     ' Records what the dialog loaded before any change,
                                                     ' so the test can check both the load and the save.
                                                     sCharge = d.RadioButton1_3.Checked & "|" & d.Txt_Feuille5.Text & "|" & d.ComboBox7.Text & "|" & d.DateTimePicker10.Value.Date
                                                     d.Txt_Feuille5.Text = "Rappeler MODIFCR"
                                                     ' Index 2 is saved as crFreqType 3, turning weeks
                                                     ' into months while the count stays 1.
                                                     d.ComboBox7.SelectedIndex = 2
                                                     d.btnEnregistrer.PerformClick()
                                                 End Sub)
                   f.btnModifierCR.PerformClick()
                   ' crFreqType 2 is shown as "Semaines". The picker's date and #1/1/2030# are
                   ' both turned into text the same way by &, so they match.
                   Assert.Equal("True|Appeler MODIFCR|Semaines|" & #1/1/2030#, sCharge)
                   ' Only the description and the frequency type changed; the type, count and due
                   ' date are kept.
                   Assert.Equal("3|Rappeler MODIFCR|1|3|2030-01-01", CStr(Valeur("SELECT crTypeRappel || '|' || crDescrAppel || '|' || crFreqNB || '|' || crFreqType || '|' || crNextDueDate FROM ContactRappel WHERE crNoContact = " & ct)))
                   ' The grid shows the type label with the description in parentheses. TrimEnd
                   ' removes the cell's trailing padding.
                   Assert.Equal("Appel téléphonique (Rappeler MODIFCR)", CStr(f.IGridCR.Rows(0).Cells(0).Value).TrimEnd())
                   Messages.Clear()
                   f.btnSupprimerCR.PerformClick()
                   ' Deleting asks once; the row and grid checks that follow show the answer went
                   ' through as yes.
                   Assert.Equal({"Êtes-vous certain de vouloir supprimer l'(les) enregistrement(s) en cours?"}, Messages)
                   Assert.Equal(0, CInt(Valeur("SELECT COUNT(*) FROM ContactRappel WHERE crNoContact = " & ct)))
                   Assert.Equal(0, f.IGridCR.Rows.Count)
               Finally
                   f.TabControl1.SelectedTab = tp
                   EffacerContact(ct)
                   f.RefreshIGridCON(False, False, False, True, 0, 0, False)
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub SelRappel_TemplateFillsTheReminderThenItsEmailIsChosenCreatedAndSaved()
        TestProgram.Demarrer()
        Ui(Sub()
               Dim f As Frm_Main = Defaut(Of Frm_Main)()
               Dim ct As Integer = AjouterContact("MODELECR")
               ExecuteQuery("INSERT INTO Courriels (coSujet, coCorps) VALUES ('Promo MODELE', 'Corps 1')")
               ExecuteQuery("INSERT INTO Courriels (coSujet, coCorps) VALUES ('Suivi MODELE', 'Corps 2')")
               Dim co1 As Integer = CInt(Valeur("SELECT coNoSeq FROM Courriels WHERE coSujet = 'Promo MODELE'"))
               Dim co2 As Integer = CInt(Valeur("SELECT coNoSeq FROM Courriels WHERE coSujet = 'Suivi MODELE'"))
               ' A type 1 template pointing at the first e-mail (co1), every 2 weeks. Its text
               ' fields are empty, so only the link and the frequency can carry over.
               ExecuteQuery("INSERT INTO ListeRappel (lrTypeRappel, lrNoCourriels, lrFreqRappelActif, lrFreqNB, lrFreqType, lrSujetCourriel, lrCorpsCourriel, lrDescrAppel, lrDescrAutres) VALUES (1, " & co1 & ", 1, 2, 2, '', '', '', '')")
               Dim lr As Integer = CInt(Valeur("SELECT MAX(lrNoSeq) FROM ListeRappel"))
               Dim tp As TabPage = f.TabControl1.SelectedTab
               Dim vus As New List(Of String)
               Try
                   f.TabControl1.SelectedTab = f.tpCR
                   f.RefreshIGridCON(False, False, False, True, 0, ct, False)
                   Repondre(Of Frm_CRAjoutModif)(Sub(d)
                                                     ' Vu records the type radio, the chosen e-mail's
                                                     ' number (the Value of ComboBox2's selected pair),
                                                     ' the count and the frequency text. Comparing
                                                     ' successive records shows what each button changed.
                                                     Dim Vu As Action = Sub() vus.Add(d.RadioButton1_1.Checked & "|" & CType(d.ComboBox2.SelectedItem, ValueDescriptionPair).Value & "|" & d.Txt_Feuille8.Text & "|" & d.ComboBox7.Text)
                                                     ' Nested in the dialog's handler because the
                                                     ' template window opens from the reminder dialog. It
                                                     ' is registered before btnSelRappel opens it,
                                                     ' selects template lr and confirms.
                                                     Repondre(Of Frm_RappelsMaitre)(Sub(r)
                                                                                        r.RefreshIGridRAP(False, False, False, True, 0, lr)
                                                                                        r.btnOK.PerformClick()
                                                                                    End Sub)
                                                     d.btnSelRappel.PerformClick()
                                                     ' After the template: type 1, e-mail co1, every 2
                                                     ' weeks.
                                                     Vu()
                                                     ' Picks the second e-mail in the e-mail list opened
                                                     ' by Button2.
                                                     Repondre(Of Frm_Courriels)(Sub(c)
                                                                                    c.RefreshIGridCO(False, False, False, True, 0, co2)
                                                                                    c.btnOK.PerformClick()
                                                                                End Sub)
                                                     d.Button2.PerformClick()
                                                     ' Only the chosen e-mail changed to co2; the
                                                     ' frequency kept what the template set.
                                                     Vu()
                                                     ' Button1 opens the new e-mail dialog. The e-mail
                                                     ' created there becomes the reminder's choice, and
                                                     ' ComboBox2 then shows its subject.
                                                     Repondre(Of Frm_CourrielsAjoutModif)(Sub(c)
                                                                                              c.Txt_Feuille0.Text = "Nouveau MODELE"
                                                                                              c.Txt_Feuille1.Text = "Corps 3"
                                                                                              c.btnEnregistrer.PerformClick()
                                                                                          End Sub)
                                                     d.Button1.PerformClick()
                                                     vus.Add(d.ComboBox2.Text)
                                                     d.Txt_Feuille3.Text = "Perso MODELE"
                                                     d.Txt_Feuille4.Text = "Corps 4"
                                                     ' Emptied so that the assertion sees only the prompt
                                                     ' raised by btnEnregCourriel.
                                                     Messages.Clear()
                                                     d.btnEnregCourriel.PerformClick()
                                                     d.btnEnregistrer.PerformClick()
                                                 End Sub)
                   f.btnAjouterCR.PerformClick()
                   Dim co3 As Integer = CInt(Valeur("SELECT coNoSeq FROM Courriels WHERE coSujet = 'Nouveau MODELE'"))
                   Assert.Equal({"True|" & co1 & "|2|Semaines", "True|" & co2 & "|2|Semaines", "Nouveau MODELE"}, vus)
                   Assert.Equal({"Êtes-vous certain de vouloir enregistrer ce courriel dans les template?"}, Messages)
                   ' The reminder is saved pointing at co3, the e-mail made through Button1.
                   ' Saving the custom subject and body as a template adds a separate Courriels
                   ' row, checked next, and does not change that link.
                   Assert.Equal("1|" & co3 & "|2|2", CStr(Valeur("SELECT crTypeRappel || '|' || crNoCourriels || '|' || crFreqNB || '|' || crFreqType FROM ContactRappel WHERE crNoContact = " & ct)))
                   Assert.Equal("Corps 4", CStr(Valeur("SELECT coCorps FROM Courriels WHERE coSujet = 'Perso MODELE'")))
               Finally
                   f.TabControl1.SelectedTab = tp
                   EffacerContact(ct)
                   ' The LIKE pattern removes all four e-mails this test made, the custom "Perso
                   ' MODELE" included.
                   ExecuteQuery("DELETE FROM Courriels WHERE coSujet LIKE '% MODELE'")
                   ExecuteQuery("DELETE FROM ListeRappel WHERE lrNoSeq = " & lr)
                   f.RefreshIGridCON(False, False, False, True, 0, 0, False)
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub Alertes_DailyPassAlertsTheOverdueReminderThenFilterMarkPreviewAndSend()
        TestProgram.Demarrer()
        Dim srv As New ServeurSmtp()
        Dim vus As New List(Of String)
        Try
            Ui(Sub()
                   ' The e-mail address lets the alerts window's send button reach ServeurSmtp.
                   Dim ct As Integer = AjouterContact("ALERTE13", sCourriel:="alerte@exemple.org")
                   ' A weekly e-mail reminder already overdue. It is the one the daily pass should
                   ' raise an alert for.
                   ExecuteQuery("INSERT INTO ContactRappel (crNoContact, crTypeRappel, crFreqNB, crFreqType, crNextDueDate, crSujetCourriel, crCorpsCourriel) VALUES (" & ct & ", 2, 1, 2, '2024-01-01', 'Relance', 'Bonjour')")
                   Dim cr As Integer = CInt(Valeur("SELECT MAX(crNoSeq) FROM ContactRappel"))
                   ' A second reminder due far in the future. The alert list below holds only cr,
                   ' so a reminder that is not yet due gets no alert.
                   ExecuteQuery("INSERT INTO ContactRappel (crNoContact, crTypeRappel, crFreqNB, crFreqType, crNextDueDate) VALUES (" & ct & ", 3, 1, 2, '2099-01-01')")
                   Dim sReglages As String = CStr(Valeur("SELECT 'rcSMS_Sender = ''' || rcSMS_Sender || ''', rcSMS_MailServer = ''' || rcSMS_MailServer || '''' FROM REGLESCOMPIL"))
                   ' LIST joins every alert of the contact as "number:alLu" into one text. & ""
                   ' turns a null result into "". Replacing cr's number with "cr:" keeps the
                   ' expected strings fixed.
                   Dim Alerte As Func(Of String) = Function() (Valeur("SELECT LIST(alProvNoSeq || ':' || alLu) FROM Alertes WHERE alNoContact = " & ct) & "").Replace(cr & ":", "cr:")
                   Try
                       ' The last pass date is set to yesterday so that the daily pass counts as
                       ' due today.
                       ExecuteQuery("UPDATE REGLESCOMPIL SET rcSMS_Sender = 'moi@exemple.org', rcSMS_MailServer = '127.0.0.1', rcDateDerniereMAJAlertes = " & FormatDateDBase(Today.AddDays(-1), "d"))
                       ' MAJQuotidienneAlertes(True) returned 1 here, and the contact's single
                       ' alert is for cr, still unread (0).
                       vus.Add(MAJQuotidienneAlertes(True) & "|" & Alerte())
                       ' Registered before ToolStripButton2 opens the alerts window, which happens
                       ' after this handler is set up.
                       Repondre(Of Frm_Alertes)(Sub(w)
                                                    ' The filter state is saved so that it can be put
                                                    ' back before closing, for later tests.
                                                    Dim bReconnues As Boolean = w.ChkBox_Reconnues.Checked
                                                    ' Liste records each row as name:state. An empty
                                                    ' string means no row passed the filters.
                                                    Dim Liste As Action = Sub() vus.Add(String.Join(",", Enumerable.Range(0, w.IGridAlertes.Rows.Count).Select(Function(i) CStr(w.IGridAlertes.Rows(i).Cells("ctNom1").Value) & ":" & CStr(w.IGridAlertes.Rows(i).Cells("Etat").Value).TrimEnd())))
                                                    w.ChkBox_Reconnues.CheckState = CheckState.Checked
                                                    ' With acknowledged alerts shown and a search for
                                                    ' ALERTE13, the one alert appears as "Non reconnue".
                                                    Taper(w, w.Txt_Rech1, "ALERTE13")
                                                    Liste()
                                                    w.btnMarquerVerifie.PerformClick()
                                                    ' Marking it verified sets alLu to 1.
                                                    vus.Add(Alerte())
                                                    w.ChkBox_Reconnues.CheckState = CheckState.Unchecked
                                                    ' Hiding acknowledged alerts now hides the verified
                                                    ' one, so the list is empty.
                                                    Liste()
                                                    w.ChkBox_Reconnues.CheckState = CheckState.Checked
                                                    ' Marking it unverified brings the row back as "Non
                                                    ' reconnue".
                                                    w.btnMarquerNonVerifie.PerformClick()
                                                    Liste()
                                                    w.btnShow.PerformClick()
                                                    ' The preview is found by its title. Last takes the
                                                    ' most recent window with that title.
                                                    Dim ap As Form = Application.OpenForms.Cast(Of Form).Last(Function(a) a.Text = "Aperçu")
                                                    ' Collects the text of every element named
                                                    ' lblNomContact on all the preview's pages. The
                                                    ' result "ALERTE13, Test" is one such text.
                                                    vus.Add(String.Join(",", CType(ap.Controls(0), DevExpress.XtraPrinting.Control.PrintControl).PrintingSystem.Pages.SelectMany(Function(pg) pg).Where(Function(c) c.Name = "lblNomContact").Select(Function(c) c.Text)))
                                                    ap.Close()
                                                    Messages.Clear()
                                                    ' Sending asks for confirmation, then reports the
                                                    ' end. Those two are the only messages the final
                                                    ' assertion allows.
                                                    w.btnEnvoiCourriel.PerformClick()
                                                    ' Once sent, the alert leaves the list, which is now
                                                    ' empty.
                                                    Liste()
                                                    w.ChkBox_Reconnues.Checked = bReconnues
                                                    ' Clearing the search box re-runs the search with no
                                                    ' filter, so the window is left as it was found.
                                                    Taper(w, w.Txt_Rech1, "")
                                                    w.Close()
                                                End Sub)
                       Defaut(Of Frm_Main).ToolStripButton2.PerformClick()
                       ' The alert is gone (""), crLastPerformed is today and the next date is
                       ' Today plus 7 days, for the weekly frequency.
                       vus.Add(Alerte() & "|" & Valeur("SELECT crLastPerformed FROM ContactRappel WHERE crNoSeq = " & cr) & "|" & CDate(Valeur("SELECT crNextDueDate FROM ContactRappel WHERE crNoSeq = " & cr)))
                   Finally
                       ExecuteQuery("UPDATE REGLESCOMPIL SET " & sReglages)
                       EffacerContact(ct)
                   End Try
               End Sub)
        Finally
            ' Stopped in the outer Finally so the port is freed even when the window steps throw.
            srv.Arreter()
        End Try
        Assert.Equal({"Êtes-vous certain de vouloir envoyer le(s) courriel(s) en cours?", "Envoi terminé!"}, Messages)
        ' Single checks that exactly one e-mail reached the server, addressed to the contact with
        ' the reminder's subject.
        Assert.Contains("To: alerte@exemple.org" & vbLf & "Subject: Relance" & vbLf, srv.Recus.Single())
        Assert.Equal({"1|cr:0", "ALERTE13:Non reconnue", "cr:1", "", "ALERTE13:Non reconnue", "ALERTE13, Test", "", "|" & Today & "|" & Today.AddDays(7)}, vus)
    End Sub

    <Fact>
    Public Sub Courriels_AddEditDeleteInTheManagingWindow()
        TestProgram.Demarrer()
        Dim vus As New List(Of String)
        Ui(Sub()
               Try
                   Repondre(Of Frm_Courriels)(Sub(w)
                                                  ' Vu records the labels for the current e-mail's
                                                  ' subject and body, then the subjects of the grid
                                                  ' rows ending in GERER.
                                                  Dim Vu As Action = Sub() vus.Add(w.lbl_Objet.Text & "|" & w.lbl_Corps.Text & "|" & String.Join(",", Enumerable.Range(0, w.IGridCO.Rows.Count).Select(Function(i) CStr(w.IGridCO.Rows(i).Cells("coSujet").Value)).Where(Function(x) x.EndsWith("GERER"))))
                                                  Repondre(Of Frm_CourrielsAjoutModif)(Sub(d)
                                                                                           d.Txt_Feuille0.Text = "Bienvenue GERER"
                                                                                           d.Txt_Feuille1.Text = "Merci"
                                                                                           d.btnEnregistrer.PerformClick()
                                                                                       End Sub)
                                                  ' After the add, the labels show the new e-mail and
                                                  ' it is the only GERER row.
                                                  w.btnAjouterCO.PerformClick()
                                                  Vu()
                                                  Repondre(Of Frm_CourrielsAjoutModif)(Sub(d)
                                                                                           ' Records what the edit dialog loaded, before the
                                                                                           ' subject is changed.
                                                                                           vus.Add(d.Txt_Feuille0.Text & "|" & d.Txt_Feuille1.Text)
                                                                                           d.Txt_Feuille0.Text = "Au revoir GERER"
                                                                                           d.btnEnregistrer.PerformClick()
                                                                                       End Sub)
                                                  w.btnModifierCO.PerformClick()
                                                  Vu()
                                                  Messages.Clear()
                                                  ' After deleting, both labels are empty and no GERER
                                                  ' row is left, which gives "||".
                                                  w.btnSupprimerCO.PerformClick()
                                                  Vu()
                                                  w.btnQuitter.PerformClick()
                                              End Sub)
                   ' The menu item opens the e-mail window that the handler above drives and then
                   ' closes.
                   Defaut(Of Frm_Main).ToolStripMenuItem11.PerformClick()
                   vus.Add(CStr(Valeur("SELECT COUNT(*) FROM Courriels WHERE coSujet LIKE '% GERER'")))
               Finally
                   ExecuteQuery("DELETE FROM Courriels WHERE coSujet LIKE '% GERER'")
               End Try
           End Sub)
        Assert.Equal({"Bienvenue GERER|Merci|Bienvenue GERER", "Bienvenue GERER|Merci", "Au revoir GERER|Merci|Au revoir GERER", "||", "0"}, vus)
        Assert.Equal({"Êtes-vous certain de vouloir supprimer l'(les) enregistrement(s) en cours?"}, Messages)
    End Sub

    <Fact>
    Public Sub RappelsMaitre_ListedByTypeSearchedAddedEditedDeleted()
        TestProgram.Demarrer()
        Dim vus As New List(Of String)
        Ui(Sub()
               ' An e-mail template and a phone template, both monthly. The search below must keep
               ' the first and hide the second.
               ExecuteQuery("INSERT INTO ListeRappel (lrTypeRappel, lrFreqRappelActif, lrFreqNB, lrFreqType, lrSujetCourriel, lrCorpsCourriel, lrDescrAppel, lrDescrAutres) VALUES (2, 1, 1, 3, 'Relance MAITRE', 'Bonjour', '', '')")
               ExecuteQuery("INSERT INTO ListeRappel (lrTypeRappel, lrFreqRappelActif, lrFreqNB, lrFreqType, lrSujetCourriel, lrCorpsCourriel, lrDescrAppel, lrDescrAutres) VALUES (3, 1, 1, 3, '', '', 'Appeler AUTRE13', '')")
               Dim ct As Integer = AjouterContact("MAITRE")
               Try
                   Repondre(Of Frm_RappelsMaitre)(Sub(w)
                                                      ' Normal rows give their first two cells joined by a
                                                      ' space; type heading rows give "#". The record
                                                      ' shows both the order and the grouping.
                                                      Dim Vu As Action = Sub() vus.Add(String.Join(",", Enumerable.Range(0, w.IGridRAP.Rows.Count).Select(Function(i) If(w.IGridRAP.Rows(i).Type = TenTec.Windows.iGridLib.iGRowType.Normal, CStr(w.IGridRAP.Rows(i).Cells(0).Value).TrimEnd() & " " & CStr(w.IGridRAP.Rows(i).Cells(1).Value).TrimEnd(), "#"))))
                                                      ' With "MAITRE" searched, "Appeler AUTRE13" drops
                                                      ' out of the list.
                                                      Taper(w, w.Txt_Rech0, "MAITRE")
                                                      Repondre(Of Frm_CRAjoutModif)(Sub(d)
                                                                                        d.RadioButton1_3.Checked = True
                                                                                        d.Txt_Feuille5.Text = "Appeler MAITRE"
                                                                                        d.Txt_Feuille8.Text = "2"
                                                                                        d.ComboBox7.SelectedIndex = 1
                                                                                        d.btnEnregistrer.PerformClick()
                                                                                    End Sub)
                                                      w.btnAjouterRAP.PerformClick()
                                                      ' The new phone template heads the list under its
                                                      ' own heading row, before the e-mail one. Count 2
                                                      ' with ComboBox7 index 1 shows as "2 semaines".
                                                      Vu()
                                                      ' The grid now has four rows, two headings and two
                                                      ' templates, and the counter puts the new template
                                                      ' at row 2.
                                                      vus.Add(w.LblRecCntRAP.Text)
                                                      Repondre(Of Frm_CRAjoutModif)(Sub(d)
                                                                                        ' The edit dialog loads the template with its
                                                                                        ' frequency shown as "Semaines".
                                                                                        vus.Add(d.Txt_Feuille5.Text & "|" & d.ComboBox7.Text)
                                                                                        d.Txt_Feuille8.Text = "4"
                                                                                        d.btnEnregistrer.PerformClick()
                                                                                    End Sub)
                                                      w.btnModifierRAP.PerformClick()
                                                      Vu()
                                                      Messages.Clear()
                                                      ' Deleting the selected phone template also removes
                                                      ' its heading row, leaving only the e-mail group.
                                                      w.btnSupprimerRAP.PerformClick()
                                                      Vu()
                                                      w.btnQuitter.PerformClick()
                                                  End Sub)
                   Defaut(Of Frm_Main).ToolStripMenuItem3.PerformClick()
               Finally
                   ExecuteQuery("DELETE FROM ListeRappel WHERE lrSujetCourriel = 'Relance MAITRE' OR lrDescrAppel IN ('Appeler MAITRE', 'Appeler AUTRE13')")
                   EffacerContact(ct)
               End Try
           End Sub)
        Assert.Equal({"#,Appeler MAITRE 2 semaines,#,Relance MAITRE 1 mois", "Enreg. 2 de 4", "Appeler MAITRE|Semaines", "#,Appeler MAITRE 4 semaines,#,Relance MAITRE 1 mois", "#,Relance MAITRE 1 mois"}, vus)
        Assert.Equal({"Êtes-vous certain de vouloir supprimer l'(les) enregistrement(s) en cours?"}, Messages)
    End Sub

    <Fact>
    Public Sub GroupeRappels_TemplatesAddedAndRemovedThenTheGroupDeleted()
        TestProgram.Demarrer()
        Dim vus As New List(Of String)
        Ui(Sub()
               ExecuteQuery("INSERT INTO GroupeRappel (grCode, grDescr, grNote) VALUES ('GRP13', 'Groupe 13', '')")
               Dim gr As Integer = CInt(Valeur("SELECT grNoSeq FROM GroupeRappel WHERE grCode = 'GRP13'"))
               ' Two phone templates, for adding both and then removing one.
               For Each sNom As String In {"Appeler GRP13A", "Appeler GRP13B"}
                   ExecuteQuery("INSERT INTO ListeRappel (lrTypeRappel, lrFreqRappelActif, lrFreqNB, lrFreqType, lrSujetCourriel, lrCorpsCourriel, lrDescrAppel, lrDescrAutres) VALUES (3, 1, 1, 3, '', '', '" & sNom & "', '')")
               Next
               ' Liens counts the templates linked to the group through DetailGroupeRappel.
               Dim Liens As Func(Of String) = Function() CStr(Valeur("SELECT COUNT(*) FROM DetailGroupeRappel WHERE dgrNoGroupeRappel = " & gr))
               Try
                   Repondre(Of Frm_GroupeRappels)(Sub(g)
                                                      Dim Vu As Action = Sub() vus.Add(Liens() & "|" & String.Join(",", g.dgvEntretien.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value).TrimEnd())))
                                                      g.DataGridView1.ClearSelection()
                                                      ' Single makes sure exactly one GRP13 row exists
                                                      ' before it is selected. RefreshFeuille then loads
                                                      ' that group's templates.
                                                      g.DataGridView1.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("grCode").Value) = "GRP13").Selected = True
                                                      g.RefreshFeuille()
                                                      Repondre(Of Frm_RappelsMaitre)(Sub(r)
                                                                                         r.IGridRAP.PerformAction(TenTec.Windows.iGridLib.iGActions.DeselectAll)
                                                                                         For i As Integer = 0 To r.IGridRAP.Rows.Count - 1
                                                                                             ' Both GRP13 templates are selected by their first
                                                                                             ' cell's text before the selection is confirmed.
                                                                                             If r.IGridRAP.Rows(i).Cells(0).Value.ToString Like "Appeler GRP13*" Then r.IGridRAP.Rows(i).Selected = True
                                                                                         Next
                                                                                         r.RefreshFeuille()
                                                                                         r.btnOK.PerformClick()
                                                                                     End Sub)
                                                      ' Button2 opens the template window above and links
                                                      ' both choices, so Liens gives 2.
                                                      g.Button2.PerformClick()
                                                      Vu()
                                                      g.dgvEntretien.ClearSelection()
                                                      g.dgvEntretien.Rows(0).Selected = True
                                                      Messages.Clear()
                                                      ' Button1 removes the first template after one
                                                      ' confirmation, which leaves only GRP13B linked.
                                                      g.Button1.PerformClick()
                                                      Vu()
                                                      ' Deleting the group removes its links and the group
                                                      ' row with a second confirmation. The two templates
                                                      ' stay, so the result reads "0|0|2".
                                                      g.btnSupprimer.PerformClick()
                                                      vus.Add(Liens() & "|" & CStr(Valeur("SELECT COUNT(*) FROM GroupeRappel WHERE grCode = 'GRP13'")) & "|" & CStr(Valeur("SELECT COUNT(*) FROM ListeRappel WHERE lrDescrAppel LIKE 'Appeler GRP13%'")))
                                                      g.btnQuitter.PerformClick()
                                                  End Sub)
                   Defaut(Of Frm_GroupeRappels).ShowDialog()
               Finally
                   ' Links are removed before the group and templates they refer to.
                   ExecuteQuery("DELETE FROM DetailGroupeRappel WHERE dgrNoGroupeRappel = " & gr)
                   ExecuteQuery("DELETE FROM GroupeRappel WHERE grNoSeq = " & gr)
                   ExecuteQuery("DELETE FROM ListeRappel WHERE lrDescrAppel LIKE 'Appeler GRP13%'")
               End Try
           End Sub)
        Assert.Equal({"2|Appel téléphonique (Appeler GRP13A),Appel téléphonique (Appeler GRP13B)", "1|Appel téléphonique (Appeler GRP13B)", "0|0|2"}, vus)
        Assert.Equal({"Êtes-vous certain de vouloir supprimer l'(les) enregistrement(s) en cours?", "Êtes-vous certain de vouloir supprimer l'(les) enregistrement(s) en cours?"}, Messages)
    End Sub
    <Fact>
    Public Sub GroupeRappels_TypeRowPickedWithATemplateIsSkippedAndTheGridsKeepTheirColumns()
        TestProgram.Demarrer()
        Dim vus As New List(Of String)
        Ui(Sub()
               For Each sCode As String In {"GRP4A", "GRP4B"}
                   ExecuteQuery("INSERT INTO GroupeRappel (grCode, grDescr, grNote) VALUES ('" & sCode & "', 'Groupe 4', '')")
               Next
               ExecuteQuery("INSERT INTO ListeRappel (lrTypeRappel, lrFreqRappelActif, lrFreqNB, lrFreqType, lrSujetCourriel, lrCorpsCourriel, lrDescrAppel, lrDescrAutres) VALUES (3, 1, 1, 3, '', '', 'Appeler GRP4', '')")
               ExecuteQuery("INSERT INTO ListeRappel (lrTypeRappel, lrFreqRappelActif, lrFreqNB, lrFreqType, lrSujetCourriel, lrCorpsCourriel, lrDescrAppel, lrDescrAutres) VALUES (2, 1, 1, 3, 'Relance GRP4', 'Bonjour', '', '')")
               Try
                   Repondre(Of Frm_GroupeRappels)(Sub(g)
                                                      ' Entetes lists the visible column headers, so the
                                                      ' grids' layout can be compared before and after
                                                      ' each change.
                                                      Dim Entetes As Func(Of DataGridView, String) = Function(d) String.Join(",", d.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).Select(Function(c) c.HeaderText))
                                                      Dim Choisir As Action(Of String) = Sub(sCode)
                                                                                             g.DataGridView1.ClearSelection()
                                                                                             g.DataGridView1.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("grCode").Value) = sCode).Selected = True
                                                                                             g.RefreshFeuille()
                                                                                         End Sub
                                                      Choisir("GRP4A")
                                                      vus.Add(Entetes(g.dgvEntretien))
                                                      ' The first GRP4 template (phone calls come first), then the type row heading the other one.
                                                      Repondre(Of Frm_RappelsMaitre)(Sub(r)
                                                                                         ' t holds the row numbers of the two GRP4 templates.
                                                                                         ' The phone template's row comes first.
                                                                                         Dim t As List(Of Integer) = Enumerable.Range(0, r.IGridRAP.Rows.Count).Where(Function(i) r.IGridRAP.Rows(i).Cells(0).Value.ToString Like "* GRP4*").ToList()
                                                                                         r.IGridRAP.PerformAction(TenTec.Windows.iGridLib.iGActions.DeselectAll)
                                                                                         r.IGridRAP.Rows(t(0)).Selected = True
                                                                                         ' Selects the last heading row above the e-mail
                                                                                         ' template, the heading of its type, together with
                                                                                         ' the phone template.
                                                                                         r.IGridRAP.Rows(Enumerable.Range(0, t(1)).Last(Function(i) r.IGridRAP.Rows(i).Type = TenTec.Windows.iGridLib.iGRowType.AutoGroupRow)).Selected = True
                                                                                         r.RefreshFeuille()
                                                                                         ' An exception from OK is recorded by its type name.
                                                                                         ' The final list has no place for such a name, so
                                                                                         ' any throw fails the test.
                                                                                         Try
                                                                                             r.btnOK.PerformClick()
                                                                                         Catch ex As Exception
                                                                                             vus.Add(ex.GetType().Name)
                                                                                             r.Close()
                                                                                         End Try
                                                                                     End Sub)
                                                      g.Button2.PerformClick()
                                                      ' Only the phone template was linked; the heading
                                                      ' row was passed over.
                                                      vus.Add(String.Join(",", g.dgvEntretien.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value).TrimEnd())))
                                                      vus.Add(Entetes(g.dgvEntretien))
                                                      Choisir("GRP4B")
                                                      ' These headers become vus(3), and the group grid's
                                                      ' headers must be the same after the delete.
                                                      vus.Add(Entetes(g.DataGridView1))
                                                      Messages.Clear()
                                                      ' One confirmation for deleting GRP4B, the only
                                                      ' message allowed in Messages at the end.
                                                      g.btnSupprimer.PerformClick()
                                                      vus.Add(Entetes(g.DataGridView1))
                                                      g.btnQuitter.PerformClick()
                                                  End Sub)
                   Defaut(Of Frm_GroupeRappels).ShowDialog()
               Finally
                   ' Links are removed first, for any group coded GRP4-something.
                   ExecuteQuery("DELETE FROM DetailGroupeRappel WHERE dgrNoGroupeRappel IN (SELECT grNoSeq FROM GroupeRappel WHERE grCode LIKE 'GRP4%')")
                   ExecuteQuery("DELETE FROM GroupeRappel WHERE grCode LIKE 'GRP4%'")
                   ExecuteQuery("DELETE FROM ListeRappel WHERE lrDescrAppel = 'Appeler GRP4' OR lrSujetCourriel = 'Relance GRP4'")
               End Try
           End Sub)
        ' Only the template is linked; the reminders' headers, and the groups' headers with
        ' grNoSeq hidden, stay as they were after the add and after the delete.
        Assert.Equal({vus(0), "Appel téléphonique (Appeler GRP4)", vus(0), vus(3), vus(3)}, vus)
        Assert.Equal({"Êtes-vous certain de vouloir supprimer l'(les) enregistrement(s) en cours?"}, Messages)
    End Sub
    <Fact>
    Public Sub Start_AlertPassFindingAnOverdueReminderOpensTheAlertsWindowAfterTheStart()
        TestProgram.Demarrer()
        ' bAttendu starts True, so the later False proves the check after the start's pass ran and
        ' found no list yet.
        Dim ct As Integer, sListe As String = Nothing, bAttendu As Boolean = True
        Ui(Sub()
               ct = AjouterContact("ALERTEDEPART")
               ' A phone reminder ten days overdue, which the alert pass should find.
               ExecuteQuery("INSERT INTO ContactRappel (crNoContact, crTypeRappel, crFreqNB, crFreqType, crNextDueDate) VALUES (" & ct & ", 3, 1, 2, " & FormatDateDBase(Today.AddDays(-10), "d") & ")")
               ' Setting yesterday as the last pass makes today's pass due.
               ExecuteQuery("UPDATE REGLESCOMPIL SET rcDateDerniereMAJAlertes = " & FormatDateDBase(Today.AddDays(-1), "d"))
               Repondre(Of Frm_Alertes)(Sub(w)
                                            sListe = String.Join(",", Enumerable.Range(0, w.IGridAlertes.Rows.Count).Select(Function(i) CStr(w.IGridAlertes.Rows(i).Cells("ctNom1").Value)))
                                            w.Close()
                                        End Sub)
               ' The start's pass, as Frm_Main's start runs it: it returns before the window opens.
               Defaut(Of Frm_Main).AlertesDemarrage()
               ' Read right after AlertesDemarrage returns. sListe must still be Nothing here,
               ' meaning the alerts window had not opened yet.
               bAttendu = sListe IsNot Nothing
           End Sub)
        ' By the time this second call runs, the window has opened and recorded its names. This
        ' call then removes the contact.
        Ui(Sub() EffacerContact(ct))
        Assert.False(bAttendu)
        ' The overdue contact is among the names the alerts window listed once it opened.
        Assert.Contains("ALERTEDEPART", sListe.Split(","c))
    End Sub
End Class
