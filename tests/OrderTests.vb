Imports System.Reflection

''' <summary>Orders and revenues (issue 14): the orders tab of the main window, the revenues window, an orders report total for a period.</summary>
Public Class OrderTests

    ''' <summary>
    ''' Reads a non-public field named Tot from the grid by reflection. The tests index it by column
    ''' and compare the entries with currency-formatted sums of the rows listed.
    ''' </summary>
    Private Shared Function Tot(ByVal g As TenTec.Windows.iGridLib.iGrid) As Dictionary(Of Integer, String)
        Return CType(GetType(TenTec.Windows.iGridLib.iGrid).GetField("Tot", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(g), Dictionary(Of Integer, String))
    End Function

    ''' <summary>
    ''' Raises Click through the protected OnClick, because labels have no PerformClick. Any Click
    ''' handlers on the control then run as they would for a user's click.
    ''' </summary>
    Private Shared Sub Cliquer(ByVal c As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub OrdersTab_AddEditDeleteThroughTheDialogsWithTheSubtotal()
        TestProgram.Demarrer()
        Ui(Sub()
               Dim f As Frm_Main = Defaut(Of Frm_Main)()
               ' The contact's number is read as the table maximum right after inserting, which
               ' relies on the new row having the highest ctNoSeq.
               ExecuteQuery("INSERT INTO Contact (ctNom1, ctPrenom1, ctNoParrain, ctInactif, ctType) VALUES ('ONGLETCOM', 'Test', 0, 0, 2)")
               Dim ct As Integer = CInt(Valeur("SELECT MAX(ctNoSeq) FROM Contact"))
               ExecuteQuery("INSERT INTO Commandes (comNoContact, comDate, comNumero, comValeurTotale) VALUES (" & ct & ", '2012-05-01', 'T14-1', 10)")
               ' The tab selected at the start is kept so that Finally can restore it for later
               ' tests.
               Dim tp As TabPage = f.TabControl1.SelectedTab
               Try
                   ' Selecting the contact by number and then the orders tab loads its single
                   ' order. String.Format with "c" uses the current culture, the same one the grid
                   ' formats with, so 10 compares as equal text.
                   f.RefreshIGridCON(False, False, False, True, 0, ct, False)
                   f.TabControl1.SelectedTab = f.tpCOM
                   Assert.Equal("1|T14-1|" & String.Format("{0:c}", 10D), f.IGridCOM.Rows.Count & "|" & f.IGridCOM.SelectedRows(0).Cells("comNumero").Value & "|" & Tot(f.IGridCOM)(2))
                   Dim sContact As String = "", bFige As Boolean = True
                   ' The add dialog is expected to preselect the current contact and leave its
                   ' combo enabled. The amount "25,5" uses a comma decimal, and saving must read
                   ' it as 25.5 for the total to become 10 + 25.5 = 35.5.
                   Repondre(Of Frm_COMAjoutModif)(Sub(d)
                                                      sContact = CStr(CType(d.ComboBox0.SelectedItem, ValueDescriptionPair).Value)
                                                      bFige = d.ComboBox0.Enabled
                                                      d.DateTimePicker1.Checked = True
                                                      d.DateTimePicker1.Value = #6/2/2012#
                                                      d.Txt_Feuille2.Text = "T14-2"
                                                      d.Txt_Feuille3.Text = "25,5"
                                                      d.btnEnregistrer.PerformClick()
                                                  End Sub)
                   f.btnAjouterCOM.PerformClick()
                   Assert.Equal(ct.ToString, sContact)
                   Assert.False(bFige)
                   Dim NoSeq As Integer = CInt(Valeur("SELECT comNoSeq FROM Commandes WHERE comNumero = 'T14-2' AND comNoContact = " & ct))
                   ' After the save, the new order is the only selected row.
                   Assert.Equal("1|" & NoSeq, f.IGridCOM.SelectedRows.Count & "|" & f.IGridCOM.SelectedRows(0).Cells("comNoSeq").Value)
                   f.RefreshNoSeqCOM()
                   Assert.Equal(#6/2/2012#, CDate(Valeur("SELECT comDate FROM Commandes WHERE comNoSeq = " & NoSeq)))
                   Assert.Equal(String.Format("{0:c}", 35.5D), Tot(f.IGridCOM)(2))

                   Dim sCharge As String = ""
                   ' Edit opens on the selected order, T14-2, and changes its amount to 30, so the
                   ' total becomes 10 + 30 = 40.
                   Repondre(Of Frm_COMAjoutModif)(Sub(d)
                                                      sCharge = d.Txt_Feuille2.Text
                                                      d.Txt_Feuille3.Text = "30"
                                                      d.btnEnregistrer.PerformClick()
                                                  End Sub)
                   f.btnModifierCOM.PerformClick()
                   Assert.Equal("T14-2", sCharge)
                   Assert.Equal(30D, CDec(Valeur("SELECT comValeurTotale FROM Commandes WHERE comNoSeq = " & NoSeq)))
                   Assert.Equal(String.Format("{0:c}", 40D), Tot(f.IGridCOM)(2))

                   ' With bAccepterMessages False, the delete is expected to be declined and the
                   ' row kept. Once the flag is True, the same click deletes the row and leaves
                   ' only T14-1.
                   bAccepterMessages = False
                   f.btnSupprimerCOM.PerformClick()
                   Assert.Equal(1, CInt(Valeur("SELECT COUNT(*) FROM Commandes WHERE comNoSeq = " & NoSeq)))
                   bAccepterMessages = True
                   f.btnSupprimerCOM.PerformClick()
                   Assert.Equal(0, CInt(Valeur("SELECT COUNT(*) FROM Commandes WHERE comNoSeq = " & NoSeq)))
                   Assert.Equal("1|T14-1", f.IGridCOM.Rows.Count & "|" & f.IGridCOM.Rows(0).Cells("comNumero").Value)
               Finally
                   ' The flag is reset first, so a failure between the two delete clicks cannot
                   ' leave it False for other tests.
                   bAccepterMessages = True
                   f.TabControl1.SelectedTab = tp
                   ExecuteQuery("DELETE FROM Commandes WHERE comNoContact = " & ct)
                   ExecuteQuery("DELETE FROM Contact WHERE ctNoSeq = " & ct)
                   f.RefreshIGridCON(False, False, False, True, 0, 0, False)
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub Revenus_PeriodModesListWithTotalAddEditDeleteAndSizeKept()
        TestProgram.Demarrer()
        Ui(Sub()
               ' Three revenues are inserted: two in one year, of 10 in March and 20 in July, and
               ' 1000 early the next year. All share the Q14 reference prefix, which the search
               ' box uses to isolate them.
               For Each v As String In {"'2014-03-10', 'Q14-1', 10", "'2014-07-20', 'Q14-2', 20", "'2015-01-05', 'Q14-3', 1000"}
                   ExecuteQuery("INSERT INTO Revenus (rvDate, rvReference, rvValeurTotale) VALUES (" & v & ")")
               Next
               Dim vus As New List(Of String), NoSeq As Integer
               ' Liste records the row count and the total of column 3 after each step. The final
               ' array therefore traces the window's states in order.
               Dim Liste As Action(Of Frm_revenus) = Sub(w) vus.Add(w.IGridREV.Rows.Count & "|" & Tot(w.IGridREV)(3))
               ' Everything below runs inside the revenues window once toolbar button 8 opens it,
               ' and the recorded states are checked afterwards.
               Repondre(Of Frm_revenus)(Sub(w)
                                            w.Txt_Rech0.Text = "Q14"
                                            w.RadBtnPerAnnee.Checked = True
                                            w.cmbPerAnnee.SelectedItem = "2014"
                                            Liste(w)
                                            w.RadBtnPerMois.Checked = True
                                            w.cmbPerMoisAnnee.SelectedItem = "2014"
                                            w.cmbPerMois.SelectedItem = "07"
                                            Liste(w)
                                            w.RadBtnPerPeriode.Checked = True
                                            ' Period mode is given the July revenue's day and the
                                            ' next year's revenue day as its bounds, so both edge
                                            ' rows must be included.
                                            w.dtpPerDebut.Value = #7/20/2014#
                                            w.dtpPerFin.Value = #1/5/2015#
                                            Liste(w)
                                            w.RadBtnPerTous.Checked = True
                                            Liste(w)
                                            Repondre(Of Frm_REVAjoutModif)(Sub(d)
                                                                               d.Txt_Feuille0.Text = "Prime"
                                                                               d.DateTimePicker1.Checked = True
                                                                               d.DateTimePicker1.Value = #8/1/2014#
                                                                               d.Txt_Feuille2.Text = "Q14-4"
                                                                               d.Txt_Feuille3.Text = "5"
                                                                               d.btnEnregistrer.PerformClick()
                                                                           End Sub)
                                            w.btnAjouterREV.PerformClick()
                                            Liste(w)
                                            ' After the add, NoSeqEnCoursREV points at the new
                                            ' row. That row is edited and deleted next, and its
                                            ' absence is checked afterwards.
                                            NoSeq = CInt(w.NoSeqEnCoursREV)
                                            Repondre(Of Frm_REVAjoutModif)(Sub(d)
                                                                               vus.Add(d.Txt_Feuille0.Text)
                                                                               d.Txt_Feuille3.Text = "7"
                                                                               d.btnEnregistrer.PerformClick()
                                                                           End Sub)
                                            w.btnModifierREV.PerformClick()
                                            Liste(w)
                                            w.btnSupprimerREV.PerformClick()
                                            Liste(w)
                                            ' The window is made Normal before it is resized, so
                                            ' that Size sets its actual bounds. Quitter is then
                                            ' expected to save the width and height into the two
                                            ' config slots asserted below.
                                            w.WindowState = FormWindowState.Normal
                                            w.Size = New Drawing.Size(900, 600)
                                            w.btnQuitter.PerformClick()
                                        End Sub)
               Try
                   Defaut(Of Frm_Main).ToolStripButton8.PerformClick()
                   ' The states run as follows. Year: 10 + 20 = 30 over 2 rows. July: 20 over 1.
                   ' Period: 20 + 1000 = 1020 over 2. All: 1030 over 3. After adding 5: 1035 over
                   ' 4. The edit dialog shows "Prime", and changing 5 to 7 gives 1037. The delete
                   ' returns to 1030 over 3.
                   Assert.Equal({"2|" & String.Format("{0:c}", 30D), "1|" & String.Format("{0:c}", 20D), "2|" & String.Format("{0:c}", 1020D), "3|" & String.Format("{0:c}", 1030D),
                                 "4|" & String.Format("{0:c}", 1035D), "Prime", "4|" & String.Format("{0:c}", 1037D), "3|" & String.Format("{0:c}", 1030D)}, vus.ToArray())
                   Assert.Equal(0, CInt(Valeur("SELECT COUNT(*) FROM Revenus WHERE rvNoSeq = " & NoSeq)))
                   Assert.Equal("900|600", gTablFichierConfig(20) & "|" & gTablFichierConfig(21))
                   Dim sTaille As String = ""
                   ' Reopening the window shows that the saved size is applied when it loads.
                   Repondre(Of Frm_revenus)(Sub(w)
                                                sTaille = w.Width & "|" & w.Height
                                                w.btnQuitter.PerformClick()
                                            End Sub)
                   Defaut(Of Frm_Main).ToolStripButton8.PerformClick()
                   Assert.Equal("900|600", sTaille)
               Finally
                   ' The reference pattern also matches the row the window added, in case its
                   ' delete did not run.
                   ExecuteQuery("DELETE FROM Revenus WHERE rvReference LIKE 'Q14-%'")
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub RapportsTab_Commandes_MonthOfSelectedContactThenAllContactsUngrouped()
        TestProgram.Demarrer()
        Ui(Sub()
               Dim f As Frm_Main = Defaut(Of Frm_Main)()
               ExecuteQuery("INSERT INTO Contact (ctNom1, ctPrenom1, ctNoParrain, ctInactif) VALUES ('Avril', 'Anne', 0, 0)")
               ' b is taken as a + 1, the number the next insert is expected to receive.
               Dim a As Integer = CInt(Valeur("SELECT MAX(ctNoSeq) FROM Contact"))
               ExecuteQuery("INSERT INTO Contact (ctNom1, ctPrenom1, ctNoParrain, ctInactif) VALUES ('Mai', 'Marc', 0, 0)")
               Dim b As Integer = a + 1
               ' Contact a has April orders of 12.5 and 7.5 plus one on May 1. Contact b has one
               ' April order of 3. The May order checks that the month filter stops at the end of
               ' April.
               For Each v As String In {a & ", '2013-04-02', 'A-1', 12.5", a & ", '2013-04-30', 'A-2', 7.5", a & ", '2013-05-01', 'A-3', 100", b & ", '2013-04-15', 'B-1', 3"}
                   ExecuteQuery("INSERT INTO Commandes (comNoContact, comDate, comNumero, comValeurTotale) VALUES (" & v & ")")
               Next
               ' Pages gives the report's controls page by page. Textes joins the end-trimmed text
               ' of every control with a given name across all pages, so a repeated detail label
               ' becomes a list such as "A-2|A-1".
               Dim Pages As Func(Of List(Of List(Of DevExpress.XtraReports.UI.XRControl))) = Function() f.PrintControl1.PrintingSystem.Pages
               Dim Textes As Func(Of String, String) = Function(sNom) String.Join("|", Pages().SelectMany(Function(p) p).Where(Function(c) c.Name = sNom).Select(Function(c) c.Text.TrimEnd()))
               Try
                   ' The setup is the selected contact, month mode for April, and the reports tab.
                   ' Choosing entry 4 in the list is expected to build the report at once: a group
                   ' label for the contact and its two April orders, totalling 12.5 + 7.5 = 20.
                   f.RefreshIGridCON(False, False, False, True, 0, a, False)
                   f.radbtnEmplSel.Checked = True
                   f.RadBtnPerMois.Checked = True
                   f.cmbPerMoisAnnee.SelectedItem = "2013"
                   f.cmbPerMois.SelectedItem = "04"
                   f.TabControl1.SelectedTab = f.tpRapports
                   f.ListBox1.SelectedIndex = 4
                   Assert.Equal("AVRIL, Anne", Textes("lblGroupe"))
                   ' Orders are listed newest first.
                   Assert.Equal("A-2|A-1", Textes("lblNoCommande"))
                   Assert.Equal(String.Format("{0:c}", 20D), Textes("lblValeurTOT"))
                   ' All contacts while only a group row of the contact grid is selected.
                   f.iGridCON.PerformAction(TenTec.Windows.iGridLib.iGActions.DeselectAll)
                   ' Only an automatic group row is selected. Entry 5 in all-contacts mode must
                   ' then report without any contact row being selected.
                   f.iGridCON.Rows(Enumerable.Range(0, f.iGridCON.Rows.Count).First(Function(i) f.iGridCON.Rows(i).Type = TenTec.Windows.iGridLib.iGRowType.AutoGroupRow)).Selected = True
                   f.radbtnEmplTous.Checked = True
                   f.ListBox1.SelectedIndex = 5
                   Assert.Equal("", Textes("lblGroupe"))
                   ' Entry 5 has no group label and lists the April orders of both contacts,
                   ' newest first: A-2, B-1, A-1. The total is 12.5 + 7.5 + 3 = 23.
                   Assert.Equal("A-2|B-1|A-1", Textes("lblNoCommande"))
                   Assert.Equal(String.Format("{0:c}", 23D), Textes("lblValeurTOT"))
               Finally
                   ' The report selection and period mode are reset before the rows are deleted,
                   ' so later tests do not find a report or a filter left active.
                   f.TabControl1.SelectedIndex = 0
                   f.ListBox1.SelectedIndex = -1
                   f.RadBtnPerTous.Checked = True
                   ExecuteQuery("DELETE FROM Commandes WHERE comNoContact IN (" & a & "," & b & ")")
                   ExecuteQuery("DELETE FROM Contact WHERE ctNoSeq IN (" & a & "," & b & ")")
                   f.RefreshIGridCON(False, False, False, True, 0, 0, False)
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub OrderCustomFieldCaption_RenamedFromTheDialogIsStoredAndHeadsTheGrid()
        TestProgram.Demarrer()
        Ui(Sub()
               Dim f As Frm_Main = Defaut(Of Frm_Main)()
               ExecuteQuery("INSERT INTO Contact (ctNom1, ctPrenom1, ctNoParrain, ctInactif, ctType) VALUES ('UDFCOM', 'Test', 0, 0, 2)")
               Dim ct As Integer = CInt(Valeur("SELECT MAX(ctNoSeq) FROM Contact"))
               Dim sLbl As String = ""
               ' Saisir is called before the label click, so the text is ready when the click asks
               ' for a name. The click turns the caption into "Couleur :". Cancel then closes the
               ' dialog without adding an order.
               Repondre(Of Frm_COMAjoutModif)(Sub(d)
                                                  Saisir("Couleur")
                                                  Cliquer(d.lblUDF1)
                                                  sLbl = d.lblUDF1.Text
                                                  d.btnAnnuler.PerformClick()
                                              End Sub)
               Try
                   f.RefreshIGridCON(False, False, False, True, 0, ct, False)
                   f.TabControl1.SelectedTab = f.tpCOM
                   f.btnAjouterCOM.PerformClick()
                   ' sBoite is expected to hold the application's title, which shows the prompt
                   ' was raised.
                   Assert.Equal("MLM Network Marketing Helper|Couleur :", sBoite & "|" & sLbl)
                   ' The stored name has no colon. It is also what the grid refresh puts in header
                   ' column 4.
                   Assert.Equal("Couleur", Valeur("SELECT rcCOM_UDF1 FROM REGLESCOMPIL"))
                   f.RefreshIGridCOM(False, False, False, True)
                   Assert.Equal("Couleur", f.IGridCOM.Header.Cells(0, 4).Value)
               Finally
                   ' Both the table value and the glblCOM_UDF1 global are reset, because the
                   ' rename changed both.
                   ExecuteQuery("UPDATE REGLESCOMPIL SET rcCOM_UDF1 = ''")
                   glblCOM_UDF1 = ""
                   f.TabControl1.SelectedIndex = 0
                   ExecuteQuery("DELETE FROM Contact WHERE ctNoSeq = " & ct)
                   f.RefreshIGridCON(False, False, False, True, 0, 0, False)
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub Commandes_EditMovesTheOrderToAContactPickedInTheSelectorThenDelete()
        TestProgram.Demarrer()
        Ui(Sub()
               ExecuteQuery("INSERT INTO Contact (ctNom1, ctPrenom1, ctNoParrain, ctInactif, ctType) VALUES ('Avant', 'Test', 0, 0, 2)")
               Dim a As Integer = CInt(Valeur("SELECT MAX(ctNoSeq) FROM Contact"))
               ExecuteQuery("INSERT INTO Contact (ctNom1, ctPrenom1, ctNoParrain, ctInactif, ctType) VALUES ('Apres', 'Test', 0, 0, 2)")
               ' b is taken as a + 1. The order belongs to a, and its number is read as the table
               ' maximum.
               Dim b As Integer = a + 1
               ExecuteQuery("INSERT INTO Commandes (comNoContact, comDate, comNumero, comValeurTotale) VALUES (" & a & ", '2016-02-02', 'W14-1', 12)")
               Dim NoSeq As Integer = CInt(Valeur("SELECT MAX(comNoSeq) FROM Commandes"))
               Dim vus As New List(Of String)
               ' Inside the orders window opened by toolbar button 5, the test searches "W14-" and
               ' edits the single order. In the dialog it records the contact and whether the
               ' selector button is enabled. It then picks contact b through the selector, whose
               ' handler selects b in its grid and presses OK, and saves.
               Repondre(Of Frm_Commandes)(Sub(w)
                                              w.Txt_Rech1.Text = "W14-"
                                              w.RefreshIGridCOM(False, False, False, True)
                                              Repondre(Of Frm_COMAjoutModif)(Sub(d)
                                                                                 vus.Add(CStr(CType(d.ComboBox0.SelectedItem, ValueDescriptionPair).Value) & "|" & d.btnSelContact.Enabled)
                                                                                 Repondre(Of Frm_SelContact)(Sub(sel)
                                                                                                                 sel.RefreshIGridCON(False, False, False, True, 0, b, False)
                                                                                                                 sel.btnOK.PerformClick()
                                                                                                             End Sub)
                                                                                 d.btnSelContact.PerformClick()
                                                                                 vus.Add(CStr(CType(d.ComboBox0.SelectedItem, ValueDescriptionPair).Value))
                                                                                 d.btnEnregistrer.PerformClick()
                                                                             End Sub)
                                              w.btnModifierCOM.PerformClick()
                                              ' The stored contact is read back right after the
                                              ' save, before the delete.
                                              vus.Add(Valeur("SELECT comNoContact FROM Commandes WHERE comNoSeq = " & NoSeq).ToString)
                                              w.btnSupprimerCOM.PerformClick()
                                              vus.Add(w.IGridCOM.Rows.Count.ToString)
                                              w.Close()
                                          End Sub)
               Try
                   Defaut(Of Frm_Main).ToolStripButton5.PerformClick()
                   ' The expected trace is: contact a with the selector enabled, b after picking,
                   ' b stored, then no rows left after the delete.
                   Assert.Equal({a & "|True", b.ToString, b.ToString, "0"}, vus.ToArray())
                   Assert.Equal(0, CInt(Valeur("SELECT COUNT(*) FROM Commandes WHERE comNoSeq = " & NoSeq)))
               Finally
                   ExecuteQuery("DELETE FROM Commandes WHERE comNoContact IN (" & a & "," & b & ")")
                   ExecuteQuery("DELETE FROM Contact WHERE ctNoSeq IN (" & a & "," & b & ")")
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub RevenusCustomFieldCaptions_RenamedFromTheListAndTheDialog()
        TestProgram.Demarrer()
        Ui(Sub()
               Dim vus As New List(Of String)
               Repondre(Of Frm_revenus)(Sub(w)
                                            ' From the list window, clicking lblRechUDF1 renames
                                            ' custom field 1 to "Bonus". After a refresh, the
                                            ' search label reads "Bonus :" and header column 5
                                            ' reads the bare name.
                                            Saisir("Bonus")
                                            Cliquer(w.lblRechUDF1)
                                            w.RefreshIGridREV(False, False, False, True)
                                            vus.Add(sBoite & "|" & w.lblRechUDF1.Text & "|" & CStr(w.IGridREV.Header.Cells(0, 5).Value))
                                            ' The add dialog already shows field 1 as "Bonus :"
                                            ' and renames field 2 to "Zone". Cancel adds nothing.
                                            Repondre(Of Frm_REVAjoutModif)(Sub(d)
                                                                               Saisir("Zone")
                                                                               Cliquer(d.lblUDF2)
                                                                               vus.Add(d.lblUDF1.Text & "|" & d.lblUDF2.Text)
                                                                               d.btnAnnuler.PerformClick()
                                                                           End Sub)
                                            w.btnAjouterREV.PerformClick()
                                            w.btnQuitter.PerformClick()
                                        End Sub)
               Try
                   Defaut(Of Frm_Main).ToolStripButton8.PerformClick()
                   Assert.Equal({"MLM Network Marketing Helper|Bonus :|Bonus", "Bonus :|Zone :"}, vus.ToArray())
                   ' Both names are read in one value, joined with the SQL || concatenation.
                   Assert.Equal("Bonus|Zone", Valeur("SELECT rcREV_UDF1 || '|' || rcREV_UDF2 FROM REGLESCOMPIL"))
               Finally
                   ' The table values and both globals are cleared, because the renames changed
                   ' each of them.
                   ExecuteQuery("UPDATE REGLESCOMPIL SET rcREV_UDF1 = '', rcREV_UDF2 = ''")
                   glblREV_UDF1 = "" : glblREV_UDF2 = ""
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub Commandes_PeriodModesListWithTotalAndSizeKept()
        TestProgram.Demarrer()
        Ui(Sub()
               Dim ct As Integer = AjouterContact("PERIODECOM")
               ' Three orders are inserted for one contact: 10 and 20 in one year, and 1000 early
               ' the next year. All are numbered with the P14- prefix used in the search.
               For Each v As String In {"'2017-03-10', 'P14-1', 10", "'2017-08-20', 'P14-2', 20", "'2018-01-05', 'P14-3', 1000"}
                   ExecuteQuery("INSERT INTO Commandes (comNoContact, comDate, comNumero, comValeurTotale) VALUES (" & ct & ", " & v & ")")
               Next
               Dim vus As New List(Of String)
               Dim Liste As Action(Of Frm_Commandes) = Sub(w) vus.Add(w.IGridCOM.Rows.Count & "|" & Tot(w.IGridCOM)(3))
               Repondre(Of Frm_Commandes)(Sub(w)
                                              w.Txt_Rech1.Text = "P14-"
                                              w.RadBtnPerAnnee.Checked = True
                                              w.cmbPerAnnee.SelectedItem = "2017"
                                              Liste(w)
                                              w.RadBtnPerMois.Checked = True
                                              w.cmbPerMoisAnnee.SelectedItem = "2017"
                                              w.cmbPerMois.SelectedItem = "08"
                                              Liste(w)
                                              w.RadBtnPerPeriode.Checked = True
                                              w.dtpPerDebut.Value = #8/20/2017#
                                              w.dtpPerFin.Value = #1/5/2018#
                                              Liste(w)
                                              w.RadBtnPerTous.Checked = True
                                              Liste(w)
                                              w.WindowState = FormWindowState.Normal
                                              w.Size = New Drawing.Size(900, 600)
                                              w.btnQuitter.PerformClick()
                                          End Sub)
               Try
                   Defaut(Of Frm_Main).ToolStripButton5.PerformClick()
                   ' Year: 10 + 20 = 30 over 2. August: 20 over 1. Period, including both edge
                   ' days: 20 + 1000 = 1020 over 2. All: 1030 over 3.
                   Assert.Equal({"2|" & String.Format("{0:c}", 30D), "1|" & String.Format("{0:c}", 20D), "2|" & String.Format("{0:c}", 1020D), "3|" & String.Format("{0:c}", 1030D)}, vus.ToArray())
                   ' This window saves its size in config slots separate from the revenues
                   ' window's.
                   Assert.Equal("900|600", gTablFichierConfig(15) & "|" & gTablFichierConfig(16))
                   Dim sTaille As String = ""
                   Repondre(Of Frm_Commandes)(Sub(w)
                                                  sTaille = w.Width & "|" & w.Height
                                                  w.btnQuitter.PerformClick()
                                              End Sub)
                   Defaut(Of Frm_Main).ToolStripButton5.PerformClick()
                   Assert.Equal("900|600", sTaille)
               Finally
                   EffacerContact(ct)
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub OrdersTab_AfterTwoAddsModifierOpensTheLastOneAdded()
        TestProgram.Demarrer()
        Ui(Sub()
               Dim f As Frm_Main = Defaut(Of Frm_Main)()
               Dim ct As Integer = AjouterContact("DEUXCOM")
               Dim tp As TabPage = f.TabControl1.SelectedTab, sOuvert As String = ""
               Try
                   f.RefreshIGridCON(False, False, False, True, 0, ct, False)
                   f.TabControl1.SelectedTab = f.tpCOM
                   ' Two orders are added in turn, with each dialog handler armed just before its
                   ' click. A handler runs during that click, so it reads the current iteration's
                   ' sNo.
                   For Each sNo As String In {"CMD-001", "CMD-002"}
                       Repondre(Of Frm_COMAjoutModif)(Sub(d)
                                                          d.Txt_Feuille2.Text = sNo
                                                          d.btnEnregistrer.PerformClick()
                                                      End Sub)
                       f.btnAjouterCOM.PerformClick()
                   Next
                   Repondre(Of Frm_COMAjoutModif)(Sub(d)
                                                      sOuvert = d.Txt_Feuille2.Text
                                                      d.btnAnnuler.PerformClick()
                                                  End Sub)
                   ' Modifier must open the order added last, and the counter must read 2 of 2.
                   ' That shows the selection moved to the newest row.
                   f.btnModifierCOM.PerformClick()
                   Assert.Equal("CMD-002|Enreg. 2 de 2", sOuvert & "|" & f.lblRecCntCOM.Text)
               Finally
                   f.TabControl1.SelectedTab = tp
                   EffacerContact(ct)
                   f.RefreshIGridCON(False, False, False, True, 0, 0, False)
               End Try
           End Sub)
    End Sub

End Class
