Imports System.Net
Imports System.Net.Sockets
Imports System.IO

''' <summary>Issue 13: reminder and e-mail jobs run through the program's own windows.</summary>
Public Class ReminderTests

    ''' <summary>A mail server on 127.0.0.1:25 speaking just enough SMTP; each message's lines land in Recus.</summary>
    Private Class ServeurSmtp
        Public ReadOnly Recus As New List(Of String)
        Private ReadOnly l As New TcpListener(IPAddress.Loopback, 25)

        Public Sub New()
            l.Start()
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

        Private Sub Servir(ByVal c As TcpClient)
            Using r As New StreamReader(c.GetStream()), w As New StreamWriter(c.GetStream()) With {.AutoFlush = True, .NewLine = vbCrLf}
                w.WriteLine("220 localhost")
                Dim sMsg As String = Nothing, s As String = r.ReadLine()
                While s IsNot Nothing
                    If sMsg IsNot Nothing Then
                        If s = "." Then
                            SyncLock Recus
                                Recus.Add(sMsg)
                            End SyncLock
                            sMsg = Nothing
                            w.WriteLine("250 OK")
                        Else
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
                    s = r.ReadLine()
                End While
            End Using
            c.Close()
        End Sub

        Public Sub Arreter()
            l.Stop()
        End Sub
    End Class

    <Fact>
    Public Sub AjouterCR_PhoneCallReminderSavedForTheContactAndAsTemplate()
        TestProgram.Demarrer()
        Ui(Sub()
               Dim f As Frm_Main = Defaut(Of Frm_Main)()
               Dim ct As Integer = AjouterContact("AJOUTCR")
               Dim tp As TabPage = f.TabControl1.SelectedTab
               Try
                   f.TabControl1.SelectedTab = f.tpCR
                   f.RefreshIGridCON(False, False, False, True, 0, ct, False)
                   Repondre(Of Frm_CRAjoutModif)(Sub(d)
                                                     d.RadioButton1_3.Checked = True
                                                     d.Txt_Feuille5.Text = "Appeler AJOUTCR"
                                                     d.Txt_Feuille8.Text = "3"
                                                     d.ComboBox7.SelectedIndex = 1
                                                     d.DateTimePicker10.Value = #6/1/2025#
                                                     d.btnEnregistrer.PerformClick()
                                                 End Sub)
                   Messages.Clear()
                   f.btnAjouterCR.PerformClick()
                   Assert.Equal({"Voulez-vous enregistrer ce nouveau rappel dans les template?"}, Messages)
                   Assert.Equal("3|Appeler AJOUTCR|3|2|2025-06-01", CStr(Valeur("SELECT crTypeRappel || '|' || crDescrAppel || '|' || crFreqNB || '|' || crFreqType || '|' || crNextDueDate FROM ContactRappel WHERE crNoContact = " & ct)))
                   Assert.Equal("3|3|1", CStr(Valeur("SELECT lrTypeRappel || '|' || lrFreqNB || '|' || lrFreqType FROM ListeRappel WHERE lrDescrAppel = 'Appeler AJOUTCR'")))
                   Assert.Equal(1, f.IGridCR.Rows.Count)
               Finally
                   f.TabControl1.SelectedTab = tp
                   EffacerContact(ct)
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
               ExecuteQuery("INSERT INTO ContactRappel (crNoContact, crTypeRappel, crFreqNB, crFreqType, crNextDueDate) VALUES (" & ct & ", 3, 1, 3, '2024-01-31')")
               Dim Due As Func(Of Object) = Function() Valeur("SELECT crNextDueDate || '|' || COALESCE(crLastPerformed, '') FROM ContactRappel WHERE crNoContact = " & ct)
               Dim tp As TabPage = f.TabControl1.SelectedTab
               Try
                   f.TabControl1.SelectedTab = f.tpCR
                   f.RefreshIGridCON(False, False, False, True, 0, ct, False)
                   Messages.Clear()
                   f.btnAnnulerEntretien.PerformClick()
                   Assert.Equal("2024-02-29|", Due())
                   ExecuteQuery("UPDATE Contact SET ctInactif = 1 WHERE ctNoSeq = " & ct)
                   f.ChkMontrerInactifs.Checked = True
                   f.RefreshIGridCON(False, False, False, True, 0, ct, False)
                   f.btnAnnulerEntretien.PerformClick()
                   Assert.Equal("2024-02-29|", Due())
                   Assert.Equal({"Êtes-vous certain de vouloir annuler l'(les) rappel(s) en cours?", "Ce contact est inactif! Cette action est annulée."}, Messages)
               Finally
                   f.ChkMontrerInactifs.Checked = False
                   f.TabControl1.SelectedTab = tp
                   EffacerContact(ct)
                   f.RefreshIGridCON(False, False, False, True, 0, 0, False)
               End Try
           End Sub)
    End Sub

    ''' <summary>Sends a contact's custom e-mail reminder (every 2 weeks, due 2024-01-01) with btnEnvoiCourriel; gives its new crLastPerformed|crNextDueDate.</summary>
    Private Shared Function Envoyer(ByVal sCourriel As String, ByVal sEnvoyeur As String) As String
        Dim sDates As String = ""
        Ui(Sub()
               Dim f As Frm_Main = Defaut(Of Frm_Main)()
               Dim ct As Integer = AjouterContact("COURRIEL", sCourriel:=sCourriel)
               ExecuteQuery("INSERT INTO ContactRappel (crNoContact, crTypeRappel, crFreqNB, crFreqType, crNextDueDate, crSujetCourriel, crCorpsCourriel) VALUES (" & ct & ", 2, 2, 2, '2024-01-01', 'Bonjour', 'Votre commande est prête.')")
               Dim cr As Integer = CInt(Valeur("SELECT MAX(crNoSeq) FROM ContactRappel"))
               Dim tp As TabPage = f.TabControl1.SelectedTab
               Dim sReglages As String = CStr(Valeur("SELECT 'rcSMS_Sender = ''' || rcSMS_Sender || ''', rcSMS_MailServer = ''' || rcSMS_MailServer || '''' FROM REGLESCOMPIL"))
               Try
                   ExecuteQuery("UPDATE REGLESCOMPIL SET rcSMS_Sender = '" & sEnvoyeur & "', rcSMS_MailServer = '127.0.0.1'")
                   f.TabControl1.SelectedTab = f.tpCR
                   f.RefreshIGridCON(False, False, False, True, 0, ct, False)
                   f.RefreshIGridCR(False, False, False, True, 0, cr, False)
                   Messages.Clear()
                   f.btnEnvoiCourriel.PerformClick()
                   sDates = Valeur("SELECT crLastPerformed FROM ContactRappel WHERE crNoSeq = " & cr) & "|" & CDate(Valeur("SELECT crNextDueDate FROM ContactRappel WHERE crNoSeq = " & cr))
               Finally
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
        Dim srv As New ServeurSmtp()
        Dim sDates As String
        Try
            sDates = Envoyer("client@exemple.org", "moi@exemple.org")
        Finally
            srv.Arreter()
        End Try
        Assert.Equal({"Êtes-vous certain de vouloir envoyer le(s) courriel(s) en cours?", "Envoi terminé!"}, Messages)
        Assert.Equal(Today & "|" & Today.AddDays(14), sDates)
        Dim sMsg As String = srv.Recus.Single()
        Assert.Contains("From: moi@exemple.org" & vbLf & "To: client@exemple.org" & vbLf & "Subject: Bonjour" & vbLf, sMsg)
        Assert.Equal("Votre commande est prête.", Text.Encoding.UTF8.GetString(Convert.FromBase64String(sMsg.Substring(sMsg.IndexOf(vbLf & vbLf)).Trim())))
    End Sub

    <Fact>
    Public Sub EnvoiCourriel_InvalidSenderOrRecipientSendsNothingAndKeepsTheDates()
        TestProgram.Demarrer()
        Dim srv As New ServeurSmtp()
        Dim sDates1, sDates2 As String, sMsg1 As String
        Try
            sDates1 = Envoyer("client@exemple.org", "moi-sans-arobase")
            sMsg1 = Messages(1)
            sDates2 = Envoyer("pas une adresse", "moi@exemple.org")
        Finally
            srv.Arreter()
        End Try
        Assert.StartsWith("Le message n'a pas pu être envoyé car l'adresse de l'envoyeur est invalide.", sMsg1)
        Assert.Equal("Le message n'a pu être envoyé car l'adresse du destinataire est invalide.", Messages(1))
        Assert.Equal("|" & #1/1/2024#, sDates1)
        Assert.Equal("|" & #1/1/2024#, sDates2)
        Assert.Empty(srv.Recus)
    End Sub
End Class
