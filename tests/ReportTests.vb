Imports System.Reflection
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraPrinting.Control

''' <summary>Reports (issues 4 and 9): the Print* subs of Module1 on inserted rows, read from the pages the report lays out.</summary>
Public Class ReportTests

    ''' <summary>
    ''' Inserts one Contact row from a column list and a value list that are pasted into the SQL as
    ''' they are, so string values must carry their own quotes. The key is then read back as
    ''' MAX(ctNoSeq), which is the new row's key only while nothing else inserts into Contact
    ''' between the two statements.
    ''' </summary>
    Private Shared Function Contact(ByVal sColonnes As String, ByVal sValeurs As String) As Integer
        ExecuteQuery("INSERT INTO Contact (" & sColonnes & ") VALUES (" & sValeurs & ")")
        Return CInt(Valeur("SELECT MAX(ctNoSeq) FROM Contact"))
    End Function

    ''' <summary>The pages shown in the Rapports tab.</summary>
    Private Shared Function Onglet() As List(Of List(Of XRControl))
        ' Each page is a flat list of laid-out controls, which is why Textes and Y can filter by
        ' Name. The pages are read again on every call, so tests call Onglet after each change of
        ' list item or option instead of reusing an earlier result.
        Return Defaut(Of Frm_Main).PrintControl1.PrintingSystem.Pages
    End Function

    ''' <summary>The texts of the controls named sNom, page after page, top to bottom (the CHAR padding of the CASE columns trimmed).</summary>
    Private Shared Function Textes(ByVal pages As List(Of List(Of XRControl)), ByVal sNom As String) As String()
        ' Walks the pages in order and keeps controls whose Name equals sNom exactly, trimming
        ' only trailing spaces. A name that does not occur gives an empty array, which
        ' Assert.Empty checks. Example: the two group headers of the revenue report give {"R-A",
        ' "R-B"}.
        Return pages.SelectMany(Function(p) p).Where(Function(c) c.Name = sNom).Select(Function(c) c.Text.TrimEnd()).ToArray()
    End Function

    ''' <summary>
    ''' Returns the Y position of the first control on page one that matches both the name and the
    ''' untrimmed text. First throws when there is no such control, so a missing label fails the
    ''' test here. Only page one is searched, so the ordering checks assume a one-page report.
    ''' </summary>
    Private Shared Function Y(ByVal pages As List(Of List(Of XRControl)), ByVal sNom As String, ByVal sTexte As String) As Integer
        Return pages(0).First(Function(c) c.Name = sNom AndAlso c.Text = sTexte).Location.Y
    End Function

    ''' <summary>
    ''' Formats with the current culture's currency pattern, so expected totals carry no fixed
    ''' symbol or decimal separator. Example: 30.25 gives the same text the report shows for that
    ''' amount under the same culture.
    ''' </summary>
    Private Shared Function C(ByVal d As Decimal) As String
        Return String.Format("{0:c}", d)
    End Function

    ''' <summary>
    ''' Holds "full type name|title" of the modal window the timer answered, or stays empty until
    ''' one is found. It is shared, so only one AnnulerDialogue may be pending at a time.
    ''' </summary>
    Private Shared sDialogue As String

    ''' <summary>Cancels (or answers r to) the next modal window (the print dialog is Mono's CommonDialog form), noting its type and title.</summary>
    Private Shared Sub AnnulerDialogue(Optional ByVal r As DialogResult = DialogResult.Cancel)
        ' Reset before arming, so a check made after the click sees an empty string if no modal
        ' window appeared.
        sDialogue = ""
        ' A Windows.Forms timer ticks through the UI thread's message loop, so it still fires
        ' while the modal dialog's own loop runs inside the click that opened it. It must
        ' therefore be started before that click, because the click blocks until the dialog
        ' closes. The 50 ms interval sets how often it polls.
        Dim tm As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                For Each frm As Form In Application.OpenForms
                                    If frm.Visible AndAlso frm.Modal Then
                                        ' Stopping and disposing on the first modal form found
                                        ' ensures that a later modal window is not answered as
                                        ' well.
                                        tm.Stop()
                                        tm.Dispose()
                                        sDialogue = frm.GetType().FullName & "|" & frm.Text
                                        ' Setting DialogResult on a modal form closes it and makes
                                        ' its ShowDialog return r. The default, Cancel, stops
                                        ' before printing; OK lets the caller go on to the
                                        ' printing step.
                                        frm.DialogResult = r
                                        Exit For
                                    End If
                                Next
                            End Sub
        ' Once started, the handler only runs when the caller yields to a message loop, such as
        ' the modal loop of the dialog.
        tm.Start()
    End Sub

    ''' <summary>
    ''' Four revenue rows are inserted: three in 1991 split between references R-A and R-B, and one
    ''' in 1992 that the period filter must drop. List item 6 is then checked as the grouped revenue
    ''' report and item 7 as the ungrouped one, and the print button must reach the print dialog.
    ''' </summary>
    <Fact>
    Public Sub RapportsTab_Revenus_GroupedByReferenceThenOneGrandTotal()
        TestProgram.Demarrer()
        Ui(Sub()
               Dim f As Frm_Main = Defaut(Of Frm_Main)()
               Dim ct As Integer = Contact("ctNom1, ctPrenom1", "'Rapport', 'Revenus'")
               ExecuteQuery("INSERT INTO Revenus (rvDate, rvReference, rvDescription, rvNote, rvValeurTotale) VALUES ('1991-01-05', 'R-B', 'Bonus', 'n3', 5)")
               ExecuteQuery("INSERT INTO Revenus (rvDate, rvReference, rvDescription, rvNote, rvValeurTotale) VALUES ('1991-02-05', 'R-A', 'Commission janvier', 'n1', 10.25)")
               ExecuteQuery("INSERT INTO Revenus (rvDate, rvReference, rvDescription, rvNote, rvValeurTotale) VALUES ('1991-03-05', 'R-A', 'Commission mars', 'n2', 20)")
               ' This 1992 row lies outside the 1991 period set below. If it were kept, R-A would
               ' total 1030.25 instead of 30.25.
               ExecuteQuery("INSERT INTO Revenus (rvDate, rvReference, rvDescription, rvValeurTotale) VALUES ('1992-01-01', 'R-A', 'Hors période', 1000)")
               Try
                   f.RefreshIGridCON(False, False, False, True, 0, 0, False)
                   ' The period settings come first, so when the list item below builds the
                   ' report, the range is already 1991-01-01 to 1991-12-31.
                   f.RadBtnPerPeriode.Checked = True
                   f.dtpPerDebut.Value = #1/1/1991#
                   f.dtpPerFin.Value = #12/31/1991#
                   f.TabControl1.SelectedTab = f.tpRapports
                   f.ListBox1.SelectedIndex = 6
                   Dim p As List(Of List(Of XRControl)) = Onglet()
                   Assert.Single(p)
                   Assert.Equal({"Rapport des revenus"}, Textes(p, "lblTitre"))
                   Assert.Equal({"Page 1 de 1"}, Textes(p, "XrPageInfo2"))
                   Assert.Equal({"# Référence :", "# Référence :"}, Textes(p, "lblAffNomGroupe"))
                   Assert.Equal({"R-A", "R-B"}, Textes(p, "lblGroupe"))
                   ' Groups are expected in reference order, R-A before R-B. Within a group, rows
                   ' run newest first: March (20) before January (10.25).
                   Assert.Equal({"Commission mars", "Commission janvier", "Bonus"}, Textes(p, "lblDescription"))
                   Assert.Equal({"R-A", "R-A", "R-B"}, Textes(p, "lblReference"))
                   Assert.Equal({"n2", "n1", "n3"}, Textes(p, "lblNote"))
                   ' Only the first date is checked. It is formatted with the culture's short date
                   ' pattern and is 1991-03-05, the newest R-A row.
                   Assert.Equal(String.Format("{0:d}", #3/5/1991#), Textes(p, "lblDate")(0))
                   Assert.Equal({C(20D), C(10.25D), C(5D)}, Textes(p, "lblValeur"))
                   ' Group totals: R-A is 20 + 10.25 = 30.25 and R-B is 5. The 1992 amount of 1000
                   ' is absent.
                   Assert.Equal({C(30.25D), C(5D)}, Textes(p, "lblValeurTOT"))
                   ' Vertical order on page one: R-A header above its first detail, last R-A
                   ' detail above the R-A total, and that total above the R-B header. This shows
                   ' the total is laid out per group, not once at the end.
                   Assert.True(Y(p, "lblGroupe", "R-A") < Y(p, "lblDescription", "Commission mars"))
                   Assert.True(Y(p, "lblDescription", "Commission janvier") < Y(p, "lblValeurTOT", C(30.25D)))
                   Assert.True(Y(p, "lblValeurTOT", C(30.25D)) < Y(p, "lblGroupe", "R-B"))

                   ' Item 7 lists the same three rows with no group header and one grand total of
                   ' 30.25 + 5 = 35.25.
                   f.ListBox1.SelectedIndex = 7
                   p = Onglet()
                   Assert.Empty(Textes(p, "lblGroupe"))
                   Assert.Equal({"Commission mars", "Commission janvier", "Bonus"}, Textes(p, "lblDescription"))
                   Assert.Equal({C(35.25D)}, Textes(p, "lblValeurTOT"))

                   ' Armed before the click, because PerformClick blocks in ShowDialog until the
                   ' timer cancels it. The expected string shows the standard print dialog
                   ' appeared with the title Print.
                   AnnulerDialogue()
                   f.btnPrint.PerformClick()
                   Assert.Equal("System.Windows.Forms.CommonDialog+DialogForm|Print", sDialogue)
               Finally
                   ' Puts the main form back on tab 0, with no list selection and the all-periods
                   ' option, so later tests start from that state. The dates in the DELETE cover
                   ' the four revenue rows inserted here.
                   f.TabControl1.SelectedIndex = 0
                   f.ListBox1.SelectedIndex = -1
                   f.RadBtnPerTous.Checked = True
                   ExecuteQuery("DELETE FROM Revenus WHERE rvDate < '1993-01-01'")
                   ExecuteQuery("DELETE FROM Contact WHERE ctNoSeq = " & ct)
                   f.RefreshIGridCON(False, False, False, True, 0, 0, False)
               End Try
           End Sub)
    End Sub

    ''' <summary>
    ''' Contact a gets two orders and contact b gets one. The preview opened for a must list only
    ''' a's orders, in a window that stays open.
    ''' </summary>
    <Fact>
    Public Sub OrdersTabPreview_ShowsTheSelectedContactsOrdersInAWindow()
        TestProgram.Demarrer()
        Ui(Sub()
               Dim f As Frm_Main = Defaut(Of Frm_Main)()
               ' The current contact is saved so that Finally can restore it after the test sets
               ' it to a.
               Dim ancien As Integer = f.NoSeqEnCoursCON
               Dim a As Integer = Contact("ctNom1, ctPrenom1, ctNomUsager", "'Tremblay', 'Marie', 'mt'")
               Dim b As Integer = Contact("ctNom1, ctPrenom1", "'Autre', 'Paul'")
               ExecuteQuery("INSERT INTO Commandes (comDate, comNumero, comValeurTotale, comNote, comNoContact) VALUES ('2010-01-10', 'C-001', 100.5, 'premiere', " & a & ")")
               ExecuteQuery("INSERT INTO Commandes (comDate, comNumero, comValeurTotale, comNoContact) VALUES ('2010-02-10', 'C-002', 49.5, " & a & ")")
               ExecuteQuery("INSERT INTO Commandes (comDate, comNumero, comValeurTotale, comNoContact) VALUES ('2010-03-10', 'C-003', 20, " & b & ")")
               Dim fApercu As Form = Nothing
               Try
                   f.NoSeqEnCoursCON = a
                   ' The click handler is not public, so it is reached by name through reflection,
                   ' with the button as sender. If the handler is renamed, GetMethod returns
                   ' Nothing and the Invoke call throws.
                   GetType(Frm_Main).GetMethod("btnShowBLP_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f.btnShowBLP, EventArgs.Empty})
                   ' The preview is found as the single open form that contains a PrintControl.
                   ' Single throws if there are none or several, so a preview left open elsewhere
                   ' would fail this line.
                   fApercu = Application.OpenForms.Cast(Of Form)().Single(Function(w) w.Controls.OfType(Of PrintControl)().Any())
                   Assert.True(fApercu.Visible)
                   ' The window is not modal: Invoke returned while it stayed visible, which is
                   ' why Finally closes it.
                   Assert.False(fApercu.Modal)
                   Dim p As List(Of List(Of XRControl)) = fApercu.Controls.OfType(Of PrintControl)().Single().PrintingSystem.Pages
                   Assert.Equal({"Rapport des commandes"}, Textes(p, "lblTitre"))
                   Assert.Equal({"Contact :"}, Textes(p, "lblAffNomGroupe"))
                   ' Group caption format: upper-cased last name, a comma, the first name, then
                   ' the user name in parentheses with no space before it.
                   Assert.Equal({"TREMBLAY, Marie(mt)"}, Textes(p, "lblGroupe"))
                   ' Orders run newest first, so C-002 (2010-02-10) comes before C-001. C-003
                   ' belongs to b and does not appear. C-002 has no comNote, so its note is empty.
                   ' The total is 49.5 + 100.5 = 150.
                   Assert.Equal({"C-002", "C-001"}, Textes(p, "lblNoCommande"))
                   Assert.Equal({"", "premiere"}, Textes(p, "lblNote"))
                   Assert.Equal({C(49.5D), C(100.5D)}, Textes(p, "lblValeur"))
                   Assert.Equal({C(150D)}, Textes(p, "lblValeurTOT"))
               Finally
                   If fApercu IsNot Nothing Then fApercu.Close()
                   f.NoSeqEnCoursCON = ancien
                   ExecuteQuery("DELETE FROM Commandes WHERE comNoContact IN (" & a & "," & b & ")")
                   ExecuteQuery("DELETE FROM Contact WHERE ctNoSeq IN (" & a & "," & b & ")")
               End Try
           End Sub)
    End Sub

    ''' <summary>
    ''' Each alert points through alProvNoSeq to one ContactRappel row. The report, grouped by alert
    ''' type, must show the reminder's type and description for each alert.
    ''' </summary>
    <Fact>
    Public Sub PrintAlertes_GroupedByAlertType_ShowsEachAlertUnderItsSimpleType()
        TestProgram.Demarrer()
        Ui(Sub()
               Dim a As Integer = Contact("ctNom1, ctPrenom1, ctType", "'Alerte', 'Anne', 2")
               Dim b As Integer = Contact("ctNom1, ctPrenom1, ctType", "'Bilan', 'Bob', 1")
               ' r1 is read as MAX(crNoSeq), and the next two reminders are assumed to get r1 + 1
               ' and r1 + 2. This holds only while keys are handed out in sequence and nothing
               ' else inserts into ContactRappel in between.
               ExecuteQuery("INSERT INTO ContactRappel (crNoContact, crTypeRappel, crDescrAppel, crNextDueDate) VALUES (" & a & ", 3, 'suivi', '2011-04-01')")
               Dim r1 As Integer = CInt(Valeur("SELECT MAX(crNoSeq) FROM ContactRappel"))
               ExecuteQuery("INSERT INTO ContactRappel (crNoContact, crTypeRappel, crDescrAutres) VALUES (" & a & ", 4, 'cadeau')")
               Dim r2 As Integer = r1 + 1
               ExecuteQuery("INSERT INTO ContactRappel (crNoContact, crTypeRappel, crDescrAppel) VALUES (" & b & ", 3, 'relance')")
               Dim r3 As Integer = r1 + 2
               ' Three alerts: a's type 3 reminder, unread and with a creation date; a's type 4
               ' reminder, read; and b's type 3 reminder, unread and with no dates.
               ExecuteQuery("INSERT INTO Alertes (alNoContact, alProvNoSeq, alLu, alDateCree) VALUES (" & a & ", " & r1 & ", 0, '2011-03-01')")
               ExecuteQuery("INSERT INTO Alertes (alNoContact, alProvNoSeq, alLu) VALUES (" & a & ", " & r2 & ", 1)")
               ExecuteQuery("INSERT INTO Alertes (alNoContact, alProvNoSeq, alLu) VALUES (" & b & ", " & r3 & ", 0)")
               Try
                   ' The first argument is an extra condition beginning with AND that limits the
                   ' report to the two contacts. "TypeAlerte" is passed last and the report comes
                   ' out grouped by alert type.
                   PrintAlertes(" AND (ctNoSeq = " & a & " OR ctNoSeq = " & b & ")", False, True, False, "TypeAlerte")
                   Dim p As List(Of List(Of XRControl)) = Onglet()
                   Assert.Equal({"Rapport des alertes"}, Textes(p, "lblTitre"))
                   Assert.Equal({"Type d'alerte :", "Type d'alerte :"}, Textes(p, "lblAffNomGroupe"))
                   ' One header per distinct type: the type 3 label sSTR_AppelTel first, then the
                   ' type 4 label sSTR_Autres.
                   Assert.Equal({sSTR_AppelTel, sSTR_Autres}, Textes(p, "lblGroupe"))
                   ' Each line joins the type label with the reminder's description in
                   ' parentheses. In the type 3 group, a's "suivi" comes before b's "relance".
                   Assert.Equal({sSTR_AppelTel & " (suivi)", sSTR_AppelTel & " (relance)", sSTR_Autres & " (cadeau)"}, Textes(p, "lblTypeAlerte"))
                   Assert.Equal({"ALERTE, Anne", "BILAN, Bob", "ALERTE, Anne"}, Textes(p, "lblNomContact"))
                   ' Contact a (ctType 2) is expected as sSTR_Downline and b (ctType 1) as
                   ' sSTR_Prospect.
                   Assert.Equal({sSTR_Downline, sSTR_Prospect, sSTR_Downline}, Textes(p, "lblType"))
                   ' alLu 0 is expected as sSTR_NonReconnue and alLu 1 as sSTR_Reconnue.
                   Assert.Equal({sSTR_NonReconnue, sSTR_NonReconnue, sSTR_Reconnue}, Textes(p, "lblEtat"))
                   ' Only the first alert has dates. A missing crNextDueDate or alDateCree prints
                   ' as empty text, not as a default date.
                   Assert.Equal({String.Format("{0:d}", #4/1/2011#), "", ""}, Textes(p, "lblDateDu"))
                   Assert.Equal({String.Format("{0:d}", #3/1/2011#), "", ""}, Textes(p, "lblCreeLe"))
               Finally
                   ExecuteQuery("DELETE FROM Alertes WHERE alNoContact IN (" & a & "," & b & ")")
                   ExecuteQuery("DELETE FROM ContactRappel WHERE crNoContact IN (" & a & "," & b & ")")
                   ExecuteQuery("DELETE FROM Contact WHERE ctNoSeq IN (" & a & "," & b & ")")
               End Try
           End Sub)
    End Sub

    ''' <summary>
    ''' b names a as its sponsor through ctNoParrain. Each contact must take exactly one line in the
    ''' list.
    ''' </summary>
    <Fact>
    Public Sub PrintContactsListe_OneLinePerContact()
        TestProgram.Demarrer()
        Ui(Sub()
               Dim a As Integer = Contact("ctPrenom1, ctNom1, ctPrenom2, ctNom2, ctNomCIE, ctNomUsager, ctTelephone1, ctDateAdhesion, ctLevel, ctNoParrain", "'Marie', 'Tremblay', 'Jean', 'Gagnon', 'Tremblay Inc.', 'mtremblay', '418-555-0101', '2008-02-15', 1, 0")
               Dim b As Integer = Contact("ctPrenom1, ctNom1, ctPrenom2, ctNomUsager, ctTelephone1, ctLevel, ctNoParrain", "'Paul', 'Bouchard', 'Lise', 'pbouchard', '514-555-0202', 2, " & a)
               Try
                   PrintContactsListe(" AND (ctNoSeq = " & a & " OR ctNoSeq = " & b & ") ", False, True)
                   Dim p As List(Of List(Of XRControl)) = Onglet()
                   Assert.Equal({"Liste des contacts"}, Textes(p, "lblTitre"))
                   ' Lines are sorted by last name, so BOUCHARD comes before TREMBLAY.
                   Assert.Equal({"BOUCHARD, Paul", "TREMBLAY, Marie"}, Textes(p, "lblNomComplet"))
                   ' The spouse column shows "LASTNAME2, Firstname2" when both names are set, and
                   ' only the first name when ctNom2 is absent.
                   Assert.Equal({"Lise", "GAGNON, Jean"}, Textes(p, "lblNomConjoint"))
                   Assert.Equal({"pbouchard", "mtremblay"}, Textes(p, "lblIDContact"))
                   Assert.Equal({"2", "1"}, Textes(p, "lblNiveau"))
                   Assert.Equal({"", "Tremblay Inc."}, Textes(p, "lblNomEntreprise"))
                   Assert.Equal({"514-555-0202", "418-555-0101"}, Textes(p, "lblTelephone"))
                   ' b's sponsor a is shown as company, " - ", first and last name, then the user
                   ' name in parentheses. a, with ctNoParrain 0, shows sSTR_Jesuisleparrain.
                   Assert.Equal({"Tremblay Inc. - Marie Tremblay (mtremblay)", sSTR_Jesuisleparrain}, Textes(p, "lblParrain"))
                   ' A contact without ctDateAdhesion gets an empty date cell.
                   Assert.Equal({"", String.Format("{0:d}", #2/15/2008#)}, Textes(p, "lblDateAdhesion"))
                   Assert.Equal({"Niveau"}, Textes(p, "XrLabel1"))
                   ' The "Niveau" column header sits above the level values on page one.
                   Assert.True(Y(p, "XrLabel1", "Niveau") < Y(p, "lblNiveau", "2"))
               Finally
                   ExecuteQuery("DELETE FROM Contact WHERE ctNoSeq IN (" & a & "," & b & ")")
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub PrintContactsDetail_OneSheetPerContactWithItsFields()
        TestProgram.Demarrer()
        Ui(Sub()
               ' glblUDF1 is shared state, so its value is kept here and restored in Finally.
               Dim sUDF As String = glblUDF1
               ' The birth date is January 1 of the current year minus 40, so the age reads 40 in
               ' whatever year the test runs. Example: a run in 2030 inserts 1990-01-01.
               Dim a As Integer = Contact("ctPrenom1, ctNom1, ctPrenom2, ctNom2, ctDateNaiss1, ctCourriel, ctTelephone1, ctTelephone2, ctDescrTel1, ctTelecopieur, ctAdresse1, ctVille, ctProvince, ctPays, ctCodePostal, ctType, ctDateAdhesion, ctNomUsager, ctNoParrain, ctNote, ctUDF1, ctNomCIE, ctSiteWeb, ctLevel, ctBankName, ctBranch, ctAccountNumber, ctPhoto1",
                                          "'Marie', 'Tremblay', 'Jean', 'Gagnon', '" & Today.Year - 40 & "-01-01', 'marie@exemple.ca', '418-555-0101', '418-555-0102', 'Maison', '418-555-0199', '12 rue des Érables', 'Québec', 'QC', 'Canada', 'G1A 1A1', 2, '2008-02-15', 'mtremblay', 0, 'Très motivée', 'Bleu', 'Tremblay Inc.', 'www.tremblay.ca', 3, 'Banque Nationale', 'Succ. 22', '123-456', '/tmp/photo.png'")
               Dim b As Integer = Contact("ctPrenom1, ctNom1", "'Paul', 'Bouchard'")
               Try
                   ' The captions are set before the report is built. "Couleur" labels the first
                   ' custom field, and the empty second caption is expected to show as "(N/A) :".
                   glblUDF1 = "Couleur" : glblUDF2 = ""
                   PrintContactsDetail(" AND (ctNoSeq = " & a & " OR ctNoSeq = " & b & ") ", False, True)
                   Dim p As List(Of List(Of XRControl)) = Onglet()
                   ' Two contacts give two pages. The page for Bouchard comes first, so index 1 of
                   ' each label belongs to the fuller record.
                   Assert.Equal(2, p.Count)
                   Assert.Equal({"Bouchard", "Tremblay"}, Textes(p, "lblNom"))
                   Assert.Equal({"Page 1 de 2", "Page 2 de 2"}, Textes(p, "XrPageInfo2"))
                   ' v returns the second occurrence of a label, which is the field on the second
                   ' page.
                   Dim v As Func(Of String, String) = Function(sNom) Textes(p, sNom)(1)
                   ' lblAge2 is empty because no second birth date was inserted.
                   Assert.Equal("Marie|Jean|Gagnon|40||Tremblay Inc.", String.Join("|", v("lblPrenom"), v("lblPrenom2"), v("lblNom2"), v("lblAge"), v("lblAge2"), v("lblEntreprise")))
                   ' Neither contact sets ctDescrTel2, so the second phone caption is compared
                   ' with the one on page one rather than with fixed text.
                   Assert.Equal("Maison :|418-555-0101|" & Textes(p, "lblDescrTel2")(0) & "|418-555-0102|418-555-0199|marie@exemple.ca|www.tremblay.ca",
                                String.Join("|", v("lblDescrTel1"), v("lblTel1"), v("lblDescrTel2"), v("lblTel2"), v("lblTelecopieur"), v("lblCourriel"), v("lblSiteWeb")))
                   Assert.Equal("12 rue des Érables|Québec|QC|Canada|G1A 1A1", String.Join("|", v("lblAdresse1"), v("lblVille"), v("lblProvEtat"), v("lblPays"), v("lblCodePostal")))
                   Assert.Equal(sSTR_Downline & "|mtremblay|" & String.Format("{0:d}", #2/15/2008#) & "|" & sSTR_Jesuisleparrain & "|3", String.Join("|", v("lblType"), v("lblIDDistributeur"), v("lblDateAdhesion"), v("lblParrain"), v("lblNiveau")))
                   Assert.Equal("Banque Nationale|Succ. 22|123-456|Très motivée", String.Join("|", v("lblBanque"), v("lblSuccursale"), v("lblNumeroCompte"), v("lblNote")))
                   Assert.Equal("Couleur :|Bleu|(N/A) :", String.Join("|", v("lblAffUD1"), v("lblUD1"), v("lblAffUD2")))
                   ' The photo path is expected as the picture box's ImageUrl exactly as stored in
                   ' ctPhoto1.
                   Assert.Equal("/tmp/photo.png", DirectCast(p(1).Single(Function(x) x.Name = "XrPictureBox1"), XRPictureBox).ImageUrl)
               Finally
                   glblUDF1 = sUDF
                   ExecuteQuery("DELETE FROM Contact WHERE ctNoSeq IN (" & a & "," & b & ")")
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub EmptySource_GivesNoPageAndNoPrintDialog()
        TestProgram.Demarrer()
        Ui(Sub()
               ' Key -1 matches no contact, so the list report produces no pages at all.
               PrintContactsListe(" AND ctNoSeq = -1", False, True)
               Assert.Empty(Onglet())
               ' Counting open forms before and after shows that an empty orders report opens no
               ' window.
               Dim n As Integer = Application.OpenForms.Count
               PrintCommandes(" AND comNoContact = -1", False, "", "")
               Assert.Equal(n, Application.OpenForms.Count)
           End Sub)
    End Sub

    ''' <summary>Selects in the contact grid the rows of these contacts only, for "selected contacts".</summary>
    Private Shared Sub Selectionner(ByVal f As Frm_Main, ByVal ParamArray NoContacts As Integer())
        ' The grid is refreshed first so the contacts just inserted appear as rows, and the
        ' selection is cleared before it is rebuilt.
        f.RefreshIGridCON(False, False, False, True, 0, 0, False)
        f.iGridCON.PerformAction(TenTec.Windows.iGridLib.iGActions.DeselectAll)
        For i As Integer = 0 To f.iGridCON.Rows.Count - 1
            ' Only normal rows are considered. The contact key is read from cell 19, and each row
            ' whose key is among NoContacts is selected.
            If f.iGridCON.Rows(i).Type = TenTec.Windows.iGridLib.iGRowType.Normal AndAlso NoContacts.Contains(CInt(f.iGridCON.Rows(i).Cells(19).Value)) Then f.iGridCON.Rows(i).Selected = True
        Next
        ' Report scope switches to selected contacts only after the selection is in place.
        f.radbtnEmplSel.Checked = True
    End Sub

    <Fact>
    Public Sub RapportsTab_Commandes_YearThenAllOfTwoSelectedContacts_ShownAndPreviewed()
        TestProgram.Demarrer()
        Ui(Sub()
               Dim f As Frm_Main = Defaut(Of Frm_Main)()
               Dim a As Integer = Contact("ctNom1, ctPrenom1", "'Aan', 'Anne'")
               Dim b As Integer = Contact("ctNom1, ctPrenom1", "'Bee', 'Bob'")
               Dim g As Integer = Contact("ctNom1, ctPrenom1", "'Cee', 'Carl'")
               ' a has orders in 2012 and 2011, b has one in 2012, and g has one in 2012 but is
               ' never selected.
               For Each v As String In {a & ", '2012-03-01', 'Y-A1', 10", a & ", '2011-06-01', 'Y-A2', 100", b & ", '2012-07-01', 'Y-B1', 5", g & ", '2012-05-01', 'Y-C1', 7"}
                   ExecuteQuery("INSERT INTO Commandes (comNoContact, comDate, comNumero, comValeurTotale) VALUES (" & v & ")")
               Next
               Dim fApercu As Form = Nothing
               Try
                   Selectionner(f, a, b)
                   ' Year 2012 keeps Y-A1 (10) and Y-B1 (5). Y-A2 is from 2011, and Y-C1 belongs
                   ' to unselected g.
                   f.RadBtnPerAnnee.Checked = True
                   f.cmbPerAnnee.SelectedItem = "2012"
                   f.TabControl1.SelectedTab = f.tpRapports
                   f.ListBox1.SelectedIndex = 4
                   Dim p As List(Of List(Of XRControl)) = Onglet()
                   Assert.Equal({"AAN, Anne", "BEE, Bob"}, Textes(p, "lblGroupe"))
                   Assert.Equal({"Y-A1", "Y-B1"}, Textes(p, "lblNoCommande"))
                   Assert.Equal({C(10D), C(5D)}, Textes(p, "lblValeurTOT"))
                   ' Switching to all periods rebuilds the report with Y-A2 included, so a's total
                   ' becomes 10 + 100 = 110.
                   f.RadBtnPerTous.Checked = True
                   Assert.Equal({"Y-A1", "Y-A2", "Y-B1"}, Textes(Onglet(), "lblNoCommande"))
                   Assert.Equal({C(110D), C(5D)}, Textes(Onglet(), "lblValeurTOT"))

                   ' The show button opens a separate preview, which must contain the same orders
                   ' and totals as the tab.
                   f.btnShow.PerformClick()
                   fApercu = Application.OpenForms.Cast(Of Form)().Single(Function(w) w.Controls.OfType(Of PrintControl)().Any())
                   p = fApercu.Controls.OfType(Of PrintControl)().Single().PrintingSystem.Pages
                   Assert.Equal({"Y-A1", "Y-A2", "Y-B1"}, Textes(p, "lblNoCommande"))
                   Assert.Equal({C(110D), C(5D)}, Textes(p, "lblValeurTOT"))
               Finally
                   If fApercu IsNot Nothing Then fApercu.Close()
                   f.TabControl1.SelectedIndex = 0
                   f.ListBox1.SelectedIndex = -1
                   ExecuteQuery("DELETE FROM Commandes WHERE comNoContact IN (" & a & "," & b & "," & g & ")")
                   ExecuteQuery("DELETE FROM Contact WHERE ctNoSeq IN (" & a & "," & b & "," & g & ")")
                   f.RefreshIGridCON(False, False, False, True, 0, 0, False)
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub RapportsTab_AlertAndContactReports_KeepToTheSelectedContactsOrTakeAll()
        TestProgram.Demarrer()
        Ui(Sub()
               Dim f As Frm_Main = Defaut(Of Frm_Main)()
               Dim a As Integer = Contact("ctNom1, ctPrenom1, ctType", "'Alpha', 'Anne', 2")
               Dim b As Integer = Contact("ctNom1, ctPrenom1, ctType", "'Beta', 'Bob', 1")
               Dim g As Integer = Contact("ctNom1, ctPrenom1, ctType", "'Gamma', 'Guy', 2")
               For Each ct As Integer In {a, b, g}
                   ' Each contact gets one type 4 reminder described as "r" plus its key, and an
                   ' unread alert that points to that reminder through the current MAX(crNoSeq).
                   ExecuteQuery("INSERT INTO ContactRappel (crNoContact, crTypeRappel, crDescrAutres) VALUES (" & ct & ", 4, 'r" & ct & "')")
                   ExecuteQuery("INSERT INTO Alertes (alNoContact, alProvNoSeq, alLu) VALUES (" & ct & ", " & CInt(Valeur("SELECT MAX(crNoSeq) FROM ContactRappel")) & ", 0)")
               Next
               Try
                   Selectionner(f, a, b)
                   f.TabControl1.SelectedTab = f.tpRapports
                   ' List items 0, 1, 3, 8 and 9 are each expected to show only the selected a and
                   ' b, in the layouts asserted below, with g absent.
                   f.ListBox1.SelectedIndex = 0
                   Assert.Equal({"Contact :", "Contact :"}, Textes(Onglet(), "lblAffNomGroupe"))
                   Assert.Equal({"ALPHA, Anne", "BETA, Bob"}, Textes(Onglet(), "lblGroupe"))
                   f.ListBox1.SelectedIndex = 1
                   ' In this layout the headers are contact types: a (ctType 2) under
                   ' sSTR_Downline and b (ctType 1) under sSTR_Prospect.
                   Assert.Equal({sSTR_Downline, sSTR_Prospect}, Textes(Onglet(), "lblGroupe"))
                   f.ListBox1.SelectedIndex = 3
                   Assert.Empty(Textes(Onglet(), "lblGroupe"))
                   Assert.Equal({"ALPHA, Anne", "BETA, Bob"}, Textes(Onglet(), "lblNomContact"))
                   f.ListBox1.SelectedIndex = 8
                   Assert.Equal({"ALPHA, Anne", "BETA, Bob"}, Textes(Onglet(), "lblNomComplet"))
                   f.ListBox1.SelectedIndex = 9
                   Assert.Equal({"Alpha", "Beta"}, Textes(Onglet(), "lblNom"))

                   f.ListBox1.SelectedIndex = 3
                   ' Switching scope to all contacts rebuilds the ungrouped alerts report with g
                   ' included.
                   f.radbtnEmplTous.Checked = True
                   Assert.Contains("GAMMA, Guy", Textes(Onglet(), "lblNomContact"))
                   AnnulerDialogue()
                   f.btnPrint.PerformClick()
                   Assert.Equal("System.Windows.Forms.CommonDialog+DialogForm|Print", sDialogue)
               Finally
                   f.TabControl1.SelectedIndex = 0
                   f.ListBox1.SelectedIndex = -1
                   ExecuteQuery("DELETE FROM Alertes WHERE alNoContact IN (" & a & "," & b & "," & g & ")")
                   ExecuteQuery("DELETE FROM ContactRappel WHERE crNoContact IN (" & a & "," & b & "," & g & ")")
                   ExecuteQuery("DELETE FROM Contact WHERE ctNoSeq IN (" & a & "," & b & "," & g & ")")
                   f.RefreshIGridCON(False, False, False, True, 0, 0, False)
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub OrdersTabPrint_AsksForARecord_ThenPrintDialog_AndAFailedPrintShowsItsError()
        TestProgram.Demarrer()
        Ui(Sub()
               Dim f As Frm_Main = Defaut(Of Frm_Main)()
               Dim a As Integer = Contact("ctNom1, ctPrenom1", "'Imprime', 'Ida'")
               ExecuteQuery("INSERT INTO Commandes (comNoContact, comDate, comNumero, comValeurTotale) VALUES (" & a & ", '2013-01-01', 'I-1', 10)")
               ' The message count is noted so that only the messages raised by this test are
               ' compared.
               Dim n As Integer = Messages.Count
               Try
                   f.RefreshIGridCON(False, False, False, True, 0, a, False)
                   f.TabControl1.SelectedTab = f.tpCOM
                   ' With no current contact, the button only shows the selection prompt and opens
                   ' no dialog.
                   f.NoSeqEnCoursCON = 0
                   f.btnPrintBLP.PerformClick()
                   Assert.Equal({"Vous devez sélectionner un enregistrement!"}, Messages.Skip(n).ToArray())
                   f.NoSeqEnCoursCON = a
                   ' This time the dialog is answered OK so printing proceeds. The failure text is
                   ' expected as the next message, and the main form must stay visible afterwards.
                   AnnulerDialogue(DialogResult.OK)
                   f.btnPrintBLP.PerformClick()
                   Assert.Equal("System.Windows.Forms.CommonDialog+DialogForm|Print", sDialogue)
                   Assert.Equal({"Vous devez sélectionner un enregistrement!", "No printers are installed."}, Messages.Skip(n).ToArray())
                   Assert.True(f.Visible)
               Finally
                   f.TabControl1.SelectedIndex = 0
                   EffacerContact(a)
                   f.RefreshIGridCON(False, False, False, True, 0, 0, False)
               End Try
           End Sub)
    End Sub

End Class
