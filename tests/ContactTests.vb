Imports System.Reflection
Imports TenTec.Windows.iGridLib

''' <summary>Contact jobs (issue 12) through Frm_Main's handlers and the contact dialogs.</summary>
Public Class ContactTests

    ''' <summary>
    ''' Calls a private handler by name through reflection, with the object itself as sender. A
    ''' misspelled name makes GetMethod return Nothing, so the call fails with a
    ''' NullReferenceException instead of being skipped.
    ''' </summary>
    Private Shared Sub Appeler(ByVal o As Object, ByVal sNom As String, ByVal e As EventArgs)
        o.GetType().GetMethod(sNom, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(o, {o, e})
    End Sub

    ''' <summary>
    ''' Reads ctNom1 from the Normal rows only, in grid order, so group header rows never show up
    ''' among the names.
    ''' </summary>
    Private Shared Function Noms(ByVal g As iGrid) As List(Of String)
        Return Enumerable.Range(0, g.Rows.Count).Where(Function(i) g.Rows(i).Type = iGRowType.Normal).Select(Function(i) CStr(g.Rows(i).Cells("ctNom1").Value)).ToList()
    End Function

    ''' <summary>
    ''' Picks the item whose ValueDescriptionPair.Value equals Valeur, as a user choice would. First
    ''' throws InvalidOperationException when no item has that value.
    ''' </summary>
    Private Shared Sub Choisir(ByVal c As ComboBox, ByVal Valeur As Integer)
        c.SelectedIndex = Enumerable.Range(0, c.Items.Count).First(Function(i) CInt(CType(c.Items(i), ValueDescriptionPair).Value) = Valeur)
    End Sub

    ''' <summary>Adds a contact through btnAjouterCON and the dialog, saved with Enter; returns its key.</summary>
    Private Shared Function Ajouter(ByVal sNom As String, Optional ByVal NoParrain As Integer = -1) As Integer
        ' The callback is registered before the click at the end, so it is in place when the add
        ' dialog opens. NoParrain = -1 leaves ComboBox25 and the sponsor button alone, 0 selects
        ' value 0 in ComboBox25, and a positive key goes through the contact picker.
        Repondre(Of Frm_CONAjoutModif)(Sub(d)
                                           d.Txt_Feuille0.Text = "Test"
                                           d.Txt_Feuille2.Text = sNom
                                           Choisir(d.ComboBox22, 2)
                                           If NoParrain = 0 Then Choisir(d.ComboBox25, 0)
                                           If NoParrain > 0 Then
                                               ' The picker's answer is registered before
                                               ' btnSelParrain is clicked, just as the outer answer
                                               ' is registered before btnAjouterCON.
                                               Repondre(Of Frm_SelContact)(Sub(s)
                                                                               s.NoSeqEnCoursCON = NoParrain
                                                                               s.btnOK.PerformClick()
                                                                           End Sub)
                                               d.btnSelParrain.PerformClick()
                                           End If
                                           ' The form's KeyPress handler is called directly with a
                                           ' carriage return, ChrW(13), instead of a button click.
                                           Appeler(d, "Frm_CONAjoutModif_KeyPress", New KeyPressEventArgs(ChrW(13)))
                                       End Sub)
        ' Opens the add dialog, where the callback above fills it and saves it.
        Defaut(Of Frm_Main).btnAjouterCON.PerformClick()
        ' The new key is found again by name as the largest ctNoSeq. A leftover row with the same
        ' name and a higher key would be returned instead. The name passes through CheckApos
        ' before it goes inside the quoted literal.
        Return CInt(Valeur("SELECT MAX(ctNoSeq) FROM Contact WHERE ctNom1 = '" & CheckApos(sNom) & "'"))
    End Function

    ''' <summary>
    ''' Deletes directly in SQL, not through the form's delete path. The grid is then refreshed so
    ''' it stops showing the removed rows.
    ''' </summary>
    Private Shared Sub Effacer(ByVal ParamArray NoSeq() As Integer)
        ExecuteQuery("DELETE FROM Contact WHERE ctNoSeq IN (" & String.Join(",", NoSeq) & ")")
        Defaut(Of Frm_Main).RefreshIGridCON(False, False, False, True, 0, 0, False)
    End Sub

    <Fact>
    Public Sub AddedContact_WithSponsorChosen_GetsTheNextLevel_AndEditIsSaved()
        TestProgram.Demarrer()
        Ui(Sub()
               Dim f As Frm_Main = Defaut(Of Frm_Main)()
               ' Passing 0 makes the parent go through the ComboBox25 branch of Ajouter, not the
               ' sponsor picker.
               Dim p As Integer = Ajouter("AJOUTP", 0)
               ' c starts at 0 so the Finally block still has a value for it if the child's add
               ' throws before assignment.
               Dim c As Integer = 0
               Try
                   ' The parent's level is forced to 3 so the child's expected 4 (3 + 1) can only
                   ' come from the sponsor's level.
                   ExecuteQuery("UPDATE Contact SET ctLevel = 3 WHERE ctNoSeq = " & p)
                   c = Ajouter("AJOUTC", p)
                   Assert.Equal(p, CInt(Valeur("SELECT ctNoParrain FROM Contact WHERE ctNoSeq = " & c)))
                   Assert.Equal(4, CInt(Valeur("SELECT ctLevel FROM Contact WHERE ctNoSeq = " & c)))
                   ' After the add, the main form's current contact and its sheet label have moved
                   ' to the new child.
                   Assert.Equal(c, f.NoSeqEnCoursCON)
                   Assert.Equal("AJOUTC", f.Lbl_Feuille2.Text)

                   ' The edit dialog must open already filled with the child's name. Only the city
                   ' field is changed, and it is saved with the button rather than Enter.
                   Repondre(Of Frm_CONAjoutModif)(Sub(d)
                                                      Assert.Equal("AJOUTC", d.Txt_Feuille2.Text)
                                                      d.Txt_Feuille18.Text = "Saint-Jean"
                                                      d.btnEnregistrer.PerformClick()
                                                  End Sub)
                   f.btnModifierCON.PerformClick()
                   Assert.Equal("Saint-Jean", CStr(Valeur("SELECT ctVille FROM Contact WHERE ctNoSeq = " & c)))
                   ' The edit must leave the level derived at creation, 4, unchanged.
                   Assert.Equal(4, CInt(Valeur("SELECT ctLevel FROM Contact WHERE ctNoSeq = " & c)))
               Finally
                   Effacer(p, c)
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub Search_ByName_WithApostrophe_AndNoMatch()
        TestProgram.Demarrer()
        Ui(Sub()
               Dim f As Frm_Main = Defaut(Of Frm_Main)()
               ' Both contacts share the first name Zoé but have types 2 and 1. The doubled quote
               ' stores the name O'RECH with a single apostrophe.
               ExecuteQuery("INSERT INTO Contact (ctNom1, ctPrenom1, ctType) VALUES ('O''RECH', 'Zoé', 2)")
               ExecuteQuery("INSERT INTO Contact (ctNom1, ctPrenom1, ctType) VALUES ('AUTRERECH', 'Zoé', 1)")
               Try
                   ' Focus, KeyDown, the new text, then KeyUp, in that order, as typing would
                   ' produce them. The text is set between the two key events so the KeyUp handler
                   ' searches on it.
                   Dim Chercher = Sub(s As String)
                                      f.Txt_Rech1.Focus()
                                      Appeler(f, "Frm_Main_KeyDown", New KeyEventArgs(Keys.A))
                                      f.Txt_Rech1.Text = s
                                      Appeler(f, "Frm_Main_KeyUp", New KeyEventArgs(Keys.A))
                                  End Sub
                   ' First name plus a name prefix that contains an apostrophe must narrow the
                   ' result to the one contact.
                   Chercher("Zoé O'R")
                   Assert.Equal({"O'RECH"}, Noms(f.iGridCON))
                   ' The first name alone matches both contacts.
                   Chercher("Zoé")
                   Assert.Equal(2, Noms(f.iGridCON).Count)
                   ' With "Zoé" still in the box, unchecking ChkEtat1 and refreshing drops
                   ' AUTRERECH, the type-1 contact, and keeps O'RECH, the type-2 contact.
                   f.ChkEtat1.Checked = False
                   f.RefreshIGridCON(False, False, False, True, 0, 0, False)
                   Assert.Equal({"O'RECH"}, Noms(f.iGridCON))
                   ' The box is checked again first, so the no-match case is not narrowed by it.
                   f.ChkEtat1.Checked = True
                   Chercher("Personne XYZ")
                   Assert.Empty(Noms(f.iGridCON))
               Finally
                   ' Restores the checkbox and the search text for later tests. The rows are
                   ' deleted by name because their keys were never read.
                   f.ChkEtat1.Checked = True
                   f.Txt_Rech1.Text = ""
                   ExecuteQuery("DELETE FROM Contact WHERE ctNom1 IN ('O''RECH', 'AUTRERECH')")
                   f.RefreshIGridCON(False, False, False, True, 0, 0, False)
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub Search_BySponsorCombo_ShowsInactiveOnlyWhenAsked()
        TestProgram.Demarrer()
        Ui(Sub()
               Dim f As Frm_Main = Defaut(Of Frm_Main)()
               ' p sponsors both children, and only FILLEULINACTIF is added with Inactif:=1.
               Dim p As Integer = AjouterContact("PARRAINRECH")
               Dim a As Integer = AjouterContact("FILLEULACTIF", p)
               Dim b As Integer = AjouterContact("FILLEULINACTIF", p, Inactif:=1)
               Try
                   ' The combo text is read through the gsParrain expression on the child's row,
                   ' so the test uses the same text the form shows for that sponsor. Setting Text
                   ' alone refilters the grid, since no refresh follows.
                   f.ComboBoxRech5.Text = CStr(Valeur("SELECT " & gsParrain & " FROM Contact WHERE ctNoSeq = " & a))
                   Assert.Equal({"FILLEULACTIF"}, Noms(f.iGridCON))
                   ' Checking the box alone refilters the grid. The names are sorted because the
                   ' test does not assert their order.
                   f.ChkMontrerInactifs.Checked = True
                   Assert.Equal({"FILLEULACTIF", "FILLEULINACTIF"}, Noms(f.iGridCON).OrderBy(Function(s) s))
               Finally
                   ' The filters are put back before the rows are deleted.
                   f.ChkMontrerInactifs.Checked = False
                   f.ComboBoxRech5.Text = "*"
                   Effacer(p, a, b)
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub Delete_MovesChildrenToTheSponsor_AndTakesOrdersAlertsRemindersAlong()
        TestProgram.Demarrer()
        Ui(Sub()
               Dim f As Frm_Main = Defaut(Of Frm_Main)()
               ExecuteQuery("INSERT INTO Contact (ctNom1, ctType, ctNoParrain) VALUES ('SUPPA', 2, 0)")
               ' Reading MAX(ctNoSeq) right after each insert takes the new row's key, assuming
               ' keys grow and no other insert runs in between. The inserts build the chain a → b
               ' → c through ctNoParrain.
               Dim a As Integer = CInt(Valeur("SELECT MAX(ctNoSeq) FROM Contact"))
               ExecuteQuery("INSERT INTO Contact (ctNom1, ctType, ctNoParrain) VALUES ('SUPPB', 2, " & a & ")")
               Dim b As Integer = CInt(Valeur("SELECT MAX(ctNoSeq) FROM Contact"))
               ExecuteQuery("INSERT INTO Contact (ctNom1, ctType, ctNoParrain) VALUES ('SUPPC', 2, " & b & ")")
               Dim c As Integer = CInt(Valeur("SELECT MAX(ctNoSeq) FROM Contact"))
               ' One order, one alert, one reminder and one reminder log row are tied to b. They
               ' are the dependents the delete is expected to take along.
               ExecuteQuery("INSERT INTO Commandes (comNumero, comNoContact) VALUES ('S1', " & b & ")")
               ' alNoSeq is given explicitly, offset from b.
               ExecuteQuery("INSERT INTO Alertes (alNoSeq, alNoContact) VALUES (" & (900000 + b) & ", " & b & ")")
               ExecuteQuery("INSERT INTO ContactRappel (crNoContact) VALUES (" & b & ")")
               ExecuteQuery("INSERT INTO Rappel_Log (rlNoContact) VALUES (" & b & ")")
               ' Adds the four counts in one query. RDB$DATABASE is the Firebird one-row system
               ' table, so the query returns exactly one total.
               Dim sLies As String = "SELECT (SELECT COUNT(*) FROM Commandes WHERE comNoContact = " & b & ") + (SELECT COUNT(*) FROM Alertes WHERE alNoContact = " & b & ") + " &
                   "(SELECT COUNT(*) FROM ContactRappel WHERE crNoContact = " & b & ") + (SELECT COUNT(*) FROM Rappel_Log WHERE rlNoContact = " & b & ") FROM RDB$DATABASE"
               Try
                   Assert.Equal(4, CInt(Valeur(sLies)))
                   ' b is passed as the contact to position on, so the delete button acts on it.
                   f.RefreshIGridCON(False, False, False, True, 0, b, False)
                   ' With bAccepterMessages False, the first delete leaves b in place, as the
                   ' count of 1 shows. With True, the second delete removes it.
                   bAccepterMessages = False
                   f.btnSupprimerCON.PerformClick()
                   Assert.Equal(1, CInt(Valeur("SELECT COUNT(*) FROM Contact WHERE ctNoSeq = " & b)))
                   bAccepterMessages = True
                   f.btnSupprimerCON.PerformClick()
                   Assert.Equal(0, CInt(Valeur("SELECT COUNT(*) FROM Contact WHERE ctNoSeq = " & b)))
                   ' b's child c is handed to b's own sponsor a, which moves it up one level
                   ' instead of leaving it orphaned.
                   Assert.Equal(a, CInt(Valeur("SELECT ctNoParrain FROM Contact WHERE ctNoSeq = " & c)))
                   ' The total of b's dependents drops from 4 to 0.
                   Assert.Equal(0, CInt(Valeur(sLies)))
               Finally
                   Effacer(a, b, c)
               End Try
           End Sub)
    End Sub

    ''' <summary>
    ''' Reads a config file from the MLMHelper folder under application data as an array of lines.
    ''' ReadFile fills t by reference. The tests treat each line index as a column slot.
    ''' </summary>
    Private Shared Function Fichier(ByVal sNom As String) As String()
        Dim t As Array = Nothing
        ReadFile(sCheminApplicationDataFolder & "\MLMHelper\" & sNom, t)
        Return CType(t, String())
    End Function

    ''' <summary>
    ''' Drives the show/hide columns dialog from the grid's context menu. By default it uses
    ''' iGridCON and checkbox 2, and bAfficher is written into the chosen checkbox.
    ''' </summary>
    Private Shared Sub Colonne(ByVal f As Frm_Main, ByVal bAfficher As Boolean, Optional ByVal grille As Control = Nothing, Optional ByVal k As Integer = 2)
        ' The menu is reached as the owner of its item, so the test needs no other handle on it.
        Dim cms As ContextMenuStrip = CType(f.CacherafficherDesColonnesToolStripMenuItem.Owner, ContextMenuStrip)
        grille = If(grille, f.iGridCON)
        ' What Mono's right-click on the grid does before it shows the menu.
        GetType(ContextMenuStrip).GetMethod("SetSourceControl", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(cms, {grille})
        cms.Show(grille, New Drawing.Point(5, 5))
        ' The dialog's answer is registered before the menu item is clicked: it sets checkbox k
        ' and saves.
        Repondre(Of Frm_GestionAffColonnes)(Sub(d)
                                                d.chkColonnes(k).Checked = bAfficher
                                                d.btnEnregistrer.PerformClick()
                                            End Sub)
        f.CacherafficherDesColonnesToolStripMenuItem.PerformClick()
        ' Closes the menu so the next call starts with it shut.
        cms.Close()
    End Sub

    <Fact>
    Public Sub HiddenColumn_IsSavedInTheConfigFile()
        TestProgram.Demarrer()
        Ui(Sub()
               Dim f As Frm_Main = Defaut(Of Frm_Main)()
               f.RefreshIGridCON(False, False, False, True, 0, 0, False)
               Try
                   Colonne(f, False)
                   Assert.False(f.iGridCON.Cols(2).Visible)
                   Assert.Equal("0", Fichier("cfgaffcol.cfg")(2))
               Finally
                   ' The column is shown again even when an assertion fails.
                   Colonne(f, True)
               End Try
               ' These checks sit outside the Try, so the restore is itself checked to write "1"
               ' back.
               Assert.True(f.iGridCON.Cols(2).Visible)
               Assert.Equal("1", Fichier("cfgaffcol.cfg")(2))
           End Sub)
    End Sub

    <Fact>
    Public Sub WidthAndSplitter_AreSavedByTheirHandlers()
        TestProgram.Demarrer()
        Ui(Sub()
               Dim f As Frm_Main = Defaut(Of Frm_Main)()
               f.RefreshIGridCON(False, False, False, True, 0, 0, False)
               ' iGridCON holds exactly one DataGridView. Single throws if there is none or more
               ' than one. Widths are changed on that inner view.
               Dim v As DataGridView = f.iGridCON.Controls.OfType(Of DataGridView)().Single()
               Dim l3 As Integer = v.Columns(3).Width, l4 As Integer = v.Columns(4).Width, d As Integer = f.SplitContainer1.SplitterDistance
               Try
                   ' Column 3 gets l4 + 37, a width unlike column 4's. A save into the wrong slot
                   ' then shows up.
                   v.Columns(3).Width = l4 + 37
                   f.SplitContainer1.SplitterDistance = d + 10
                   ' No save is called: the width handler must already have written slots 3 and 4.
                   ' For example, with l4 = 80 they read "117" and "80".
                   Assert.Equal({CStr(l4 + 37), CStr(l4)}, Fichier("cfglargcol.cfg").Skip(3).Take(2).ToArray())
                   ' The expected value is read back from the splitter rather than taken as d +
                   ' 10, in case the control adjusted the distance. The first line of config.cfg
                   ' holds it.
                   Assert.Equal(CStr(f.SplitContainer1.SplitterDistance), Fichier("config.cfg")(0))
               Finally
                   v.Columns(3).Width = l3
                   f.SplitContainer1.SplitterDistance = d
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub OrderAndReminderWidths_KeepTheirOwnSlots()
        TestProgram.Demarrer()
        Ui(Sub()
               Dim f As Frm_Main = Defaut(Of Frm_Main)()
               ' The omitted arguments keep their defaults. Only the fourth is passed, as True.
               f.RefreshIGridCOM(, , , True)
               f.RefreshIGridCR(, , , True)
               Dim vCOM As DataGridView = f.IGridCOM.Controls.OfType(Of DataGridView)().Single()
               Dim vCR As DataGridView = f.IGridCR.Controls.OfType(Of DataGridView)().Single()
               Dim l5 As Integer = vCOM.Columns(5).Width, l0 As Integer = vCR.Columns(0).Width
               Try
                   ' The last orders columns and the first reminder columns once shared slots 35 and 36.
                   vCOM.Columns(5).Width = l5 + 23
                   vCR.Columns(0).Width = l0 + 41
                   ' Orders column 5 is stored in slot 35, and reminder column 0 in slot 39.
                   Assert.Equal(CStr(l5 + 23), Fichier("cfglargcol.cfg")(35))
                   Assert.Equal(CStr(l0 + 41), Fichier("cfglargcol.cfg")(39))
                   ' The display flags likewise: hiding reminder column 0 leaves orders column 5 shown.
                   Colonne(f, False, f.IGridCR, 0)
                   ' After reminder column 0 is hidden, slot 35 still reads "1" and slot 39 reads
                   ' "0".
                   Assert.Equal({"1", "0"}, {Fichier("cfgaffcol.cfg")(35), Fichier("cfgaffcol.cfg")(39)})
               Finally
                   vCOM.Columns(5).Width = l5
                   vCR.Columns(0).Width = l0
                   ' Widths and the reminder column are restored even when an assertion fails.
                   Colonne(f, True, f.IGridCR, 0)
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub CustomFieldCaption_Renamed_ShowsOnSearchAndSheet()
        TestProgram.Demarrer()
        Ui(Sub()
               Dim f As Frm_Main = Defaut(Of Frm_Main)()
               ' The caption is kept so it can be restored. It may be Nothing, which the restore
               ' writes back as NULL.
               Dim sAvant As String = CStr(Valeur("SELECT rcCON_UDF2 FROM REGLESCOMPIL"))
               Try
                   ' Saisir is called before the click handler, with the caption the handler is
                   ' expected to store.
                   Saisir("Couleur d'yeux")
                   Appeler(f, "lblRechUDF2_Click", EventArgs.Empty)
                   Assert.Equal("Couleur d'yeux", CStr(Valeur("SELECT rcCON_UDF2 FROM REGLESCOMPIL")))
                   ' Both the search label and the sheet label show the caption followed by " :".
                   Assert.Equal("Couleur d'yeux :", f.lblRechUDF2.Text)
                   Assert.Equal("Couleur d'yeux :", f.lblUDF2.Text)
               Finally
                   ExecuteQuery("UPDATE REGLESCOMPIL SET rcCON_UDF2 = " & If(sAvant Is Nothing, "NULL", "'" & CheckApos(sAvant) & "'"))
                   ' The global glblUDF2 is reset as well as the database row.
                   glblUDF2 = sAvant
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub Sheet_ShowsThePhoto_OfTheClickedContactOnly()
        TestProgram.Demarrer()
        Ui(Sub()
               Dim f As Frm_Main = Defaut(Of Frm_Main)()
               Dim sImage As String = IO.Path.Combine(IO.Path.GetTempPath(), "mlm_feuille.png")
               ' The 5×3 size is checked later to identify this exact image.
               Using b As New Drawing.Bitmap(5, 3)
                   b.Save(sImage, Drawing.Imaging.ImageFormat.Png)
               End Using
               Dim c As Integer = AjouterContact("FEUILLEPHOTO"), s As Integer = AjouterContact("FEUILLESANS")
               ' Only the first contact gets a photo, so the second checks that no image carries
               ' over.
               ExecuteQuery("UPDATE Contact SET ctPhoto1 = '" & sImage & "' WHERE ctNoSeq = " & c)
               Try
                   f.RefreshIGridCON(False, False, False, True, 0, 0, False)
                   For Each n As Integer In {c, s}
                       ' The row is found by the hidden ctNoSeq, skipping group rows.
                       Dim i As Integer = Enumerable.Range(0, f.iGridCON.Rows.Count).First(Function(r) f.iGridCON.Rows(r).Type = iGRowType.Normal AndAlso n = CInt(f.iGridCON.Rows(r).Cells("ctNoSeq").Value))
                       ' Only this row is selected before CellMouseUp is raised on column 4, the
                       ' same sequence as a real click.
                       f.iGridCON.PerformAction(iGActions.DeselectAll)
                       f.iGridCON.Rows(i).Selected = True
                       f.GetType().GetMethod("iGridCON_CellMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f.iGridCON, New iGCellMouseUpEventArgs(i, 4, MouseButtons.Left)})
                       Assert.Equal(n, f.NoSeqEnCoursCON)
                       ' The photo contact comes first, so the contact without one proves the
                       ' previous image is cleared to Nothing.
                       If n = c Then Assert.Equal(New Drawing.Size(5, 3), f.PictureBox31.Image.Size) Else Assert.Null(f.PictureBox31.Image)
                   Next
               Finally
                   Effacer(c, s)
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub Photo_PickedInTheDialog_IsStoredWithTheContact()
        TestProgram.Demarrer()
        Ui(Sub()
               Dim sImage As String = IO.Path.Combine(IO.Path.GetTempPath(), "mlm_photo.png")
               Using b As New Drawing.Bitmap(4, 4)
                   b.Save(sImage, Drawing.Imaging.ImageFormat.Png)
               End Using
               Repondre(Of Frm_CONAjoutModif)(Sub(d)
                                                  d.Txt_Feuille2.Text = "PHOTO"
                                                  ' The file dialog opened by btnSelImage31 keeps
                                                  ' PerformClick from returning. A timer polls every
                                                  ' 50 ms for a visible open form whose type is named
                                                  ' DialogForm.
                                                  Dim tm As New Timer With {.Interval = 50}
                                                  AddHandler tm.Tick, Sub()
                                                                          Dim fd As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Visible AndAlso x.GetType().Name = "DialogForm")
                                                                          If fd Is Nothing Then Return
                                                                          ' The timer is disposed at once so it answers only
                                                                          ' one dialog. The path is set before the dialog is
                                                                          ' closed with OK.
                                                                          tm.Dispose()
                                                                          d.OpenFileDialog1.FileName = sImage
                                                                          fd.DialogResult = DialogResult.OK
                                                                      End Sub
                                                  tm.Start()
                                                  d.btnSelImage31.PerformClick()
                                                  ' The picked file must already be loaded into the
                                                  ' dialog's picture box before saving.
                                                  Assert.NotNull(d.PictureBox31.Image)
                                                  d.btnEnregistrer.PerformClick()
                                              End Sub)
               Defaut(Of Frm_Main).btnAjouterCON.PerformClick()
               Dim c As Integer = CInt(Valeur("SELECT MAX(ctNoSeq) FROM Contact WHERE ctNom1 = 'PHOTO'"))
               Try
                   ' The stored value is the full path of the picked file.
                   Assert.Equal(sImage, CStr(Valeur("SELECT ctPhoto1 FROM Contact WHERE ctNoSeq = " & c)))
               Finally
                   Effacer(c)
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub Arbre_SupprimerDeletesTheClickedNodesContact_AndAnAddShowsUnderItsSponsor()
        TestProgram.Demarrer()
        Ui(Sub()
               Dim f As Frm_Main = Defaut(Of Frm_Main)()
               Dim jean As Integer = AjouterContact("JEANARBRE"), anne As Integer = AjouterContact("ANNEARBRE"), paul As Integer = 0
               ' Finds a node by its key, the contact number as text, searching all levels. It
               ' returns Nothing once the node is gone.
               Dim Noeud As Func(Of Integer, TreeNode) = Function(n) f.TreeView1.Nodes.Find(n.ToString, True).FirstOrDefault()
               Try
                   f.RefreshIGridCON(False, False, False, True, 0, jean, False)
                   f.rbAffichageTree.Checked = True
                   ' Lets pending messages run so the tree is laid out and the nodes have real
                   ' bounds before one is clicked.
                   Application.DoEvents()
                   Dim r As Drawing.Rectangle = Noeud(anne).Bounds
                   ' A left mouse-up just inside anne's node, 2 pixels in and halfway down, makes
                   ' her the contact the delete button acts on.
                   Appeler(f, "TreeView1_MouseUp", New MouseEventArgs(MouseButtons.Left, 1, r.X + 2, r.Y + r.Height \ 2, 0))
                   f.btnSupprimerCON.PerformClick()
                   ' LIST joins the names still present. Only JEANARBRE must remain.
                   Assert.Equal("JEANARBRE", CStr(Valeur("SELECT LIST(ctNom1) FROM Contact WHERE ctNoSeq IN (" & jean & "," & anne & ")")))
                   Assert.Null(Noeud(anne))
                   ' jean is passed as sponsor, so the new node must appear under his and become
                   ' selected.
                   paul = Ajouter("PAULARBRE", jean)
                   Assert.Same(Noeud(jean), Noeud(paul).Parent)
                   Assert.Same(Noeud(paul), f.TreeView1.SelectedNode)
               Finally
                   ' Grid view is restored. paul may still be 0 here if the add failed.
                   f.rbAffichageGrid.Checked = True
                   Effacer(jean, anne, paul)
               End Try
           End Sub)
    End Sub

End Class
