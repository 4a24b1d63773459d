Imports System.IO
Imports System.Reflection

''' <summary>Main window handlers (issue 10): menus, toolbar, sponsor tree, settings window, backup and restore.</summary>
Public Class MainWindowTests

    ''' <summary>
    ''' Searches every level of the tree for nodes whose key is the sequence number as text and
    ''' returns the first match, or Nothing when none exists. The tests read a Nothing result as the
    ''' contact being absent from the tree.
    ''' </summary>
    Private Shared Function Noeud(ByVal NoSeq As Integer) As TreeNode
        Dim t() As TreeNode = Defaut(Of Frm_Main).TreeView1.Nodes.Find(NoSeq.ToString, True)
        Return If(t.Length = 0, Nothing, t(0))
    End Function

    <Fact>
    Public Sub TreeView_HoldsEachContactUnderItsSponsor()
        TestProgram.Demarrer()
        Ui(Sub()
               Dim f As Frm_Main = Defaut(Of Frm_Main)()
               ' The second argument is the sponsor's sequence number. With 0, ALPHA hangs under
               ' the root node; B and C chain under A and B. With -1, which matches no contact,
               ' DELTA goes to the top level. INACTIF gets 1 as a third argument, and the
               ' assertions expect it hidden until inactive contacts are shown.
               Dim a As Integer = AjouterContact("ALPHA", 0)
               Dim b As Integer = AjouterContact("BETA", a)
               Dim c As Integer = AjouterContact("GAMMA", b)
               Dim d As Integer = AjouterContact("DELTA", -1)
               Dim x As Integer = AjouterContact("INACTIF", a, 1)
               Try
                   f.RefreshTreeView()
                   ' The first root node is tagged 0 and captioned with sSTR_Jesuisleparrain, so
                   ' contacts whose sponsor is 0 are placed beneath it.
                   Assert.Equal(0, CInt(f.TreeView1.Nodes(0).Tag))
                   Assert.Equal(sSTR_Jesuisleparrain, f.TreeView1.Nodes(0).Text)
                   Assert.Same(f.TreeView1.Nodes(0), Noeud(a).Parent)
                   Assert.Same(Noeud(a), Noeud(b).Parent)
                   Assert.Same(Noeud(b), Noeud(c).Parent)
                   ' A sponsor number that matches no contact yields a top-level node rather than
                   ' an error, and its Tag still holds its own number.
                   Assert.Null(Noeud(d).Parent)
                   Assert.Equal(d, CInt(Noeud(d).Tag))
                   Assert.Contains("ALPHA", Noeud(a).Text)
                   ' While the checkbox is off, the contact added with 1 as its third argument has
                   ' no node at all; it is not merely collapsed.
                   Assert.Null(Noeud(x))
                   ' Checking the box is not relied on to rebuild the tree, so RefreshTreeView
                   ' runs again before the lookup.
                   f.ChkMontrerInactifs.Checked = True
                   f.RefreshTreeView()
                   Assert.Same(Noeud(a), Noeud(x).Parent)
               Finally
                   ' The checkbox is reset and all five rows are deleted even if an assertion
                   ' fails. Later tests reuse the same database and main window.
                   f.ChkMontrerInactifs.Checked = False
                   ExecuteQuery("DELETE FROM Contact WHERE ctNoSeq IN (" & String.Join(",", New Integer() {a, b, c, d, x}) & ")")
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub TreeView_ClickOnNodeShowsThatContact()
        TestProgram.Demarrer()
        Ui(Sub()
               Dim f As Frm_Main = Defaut(Of Frm_Main)()
               Dim a As Integer = AjouterContact("ALPHA", 0)
               Dim b As Integer = AjouterContact("BETA", a)
               Try
                   ' Switching to tree mode swaps the visibility of the tree and the grid.
                   ' DoEvents lets pending window messages run before Visible is read.
                   f.rbAffichageTree.Checked = True
                   Application.DoEvents()
                   Assert.True(f.TreeView1.Visible)
                   Assert.False(f.iGridCON.Visible)

                   ' The private MouseUp handler is invoked by reflection with a left click two
                   ' pixels inside node b's bounds, at mid height. The test expects that click to
                   ' select the node, set NoSeqEnCoursCON and fill the label.
                   Dim r As Drawing.Rectangle = Noeud(b).Bounds
                   GetType(Frm_Main).GetMethod("TreeView1_MouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f.TreeView1, New MouseEventArgs(MouseButtons.Left, 1, r.X + 2, r.Y + r.Height \ 2, 0)})
                   Assert.Same(Noeud(b), f.TreeView1.SelectedNode)
                   Assert.Equal(b, f.NoSeqEnCoursCON)
                   Assert.Equal("BETA", f.Lbl_Feuille2.Text)

                   ' Switching back to grid mode keeps b as the current contact, so changing the
                   ' view does not reset it.
                   f.rbAffichageGrid.Checked = True
                   Assert.True(f.iGridCON.Visible)
                   Assert.False(f.TreeView1.Visible)
                   Assert.Equal(b, f.NoSeqEnCoursCON)
               Finally
                   ' Grid mode is forced again even on failure. The refresh after the delete
                   ' removes the two rows from the displayed grid.
                   f.rbAffichageGrid.Checked = True
                   ExecuteQuery("DELETE FROM Contact WHERE ctNoSeq IN (" & a & "," & b & ")")
                   f.RefreshIGridCON(False, False, False, True, 0, 0, False)
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub Settings_SavesBothValuesAndRefusesBadAddress()
        TestProgram.Demarrer()
        Ui(Sub()
               Dim bRefusee As Boolean
               ' Messages is emptied so that the Contains check below sees only what this save
               ' attempt produced.
               Messages.Clear()
               Repondre(Of Frm_Parametres)(Sub(p)
                                               ' The first save carries a malformed sender. It
                                               ' counts as refused only if the window is still
                                               ' visible and the stored sender is unchanged. The
                                               ' second save, with a well-formed address, is
                                               ' expected to store both fields.
                                               p.txtSMS_Sender.Text = "pas une adresse"
                                               p.txtSMS_MailServer.Text = "smtp.exemple.com"
                                               p.btnEnregistrer.PerformClick()
                                               bRefusee = p.Visible AndAlso RetUneValeurDBase("rcSMS_Sender", "REGLESCOMPIL", "", "String") = ""
                                               p.txtSMS_Sender.Text = "moi@exemple.com"
                                               p.btnEnregistrer.PerformClick()
                                           End Sub)
               Defaut(Of Frm_Main).ToolStripMenuItem2.PerformClick()
               Assert.True(bRefusee)
               Assert.Contains(Messages, Function(m) m.Contains("invalide"))
               Assert.Equal("moi@exemple.com", RetUneValeurDBase("rcSMS_Sender", "REGLESCOMPIL", "", "String"))
               Assert.Equal("smtp.exemple.com", RetUneValeurDBase("rcSMS_MailServer", "REGLESCOMPIL", "", "String"))

               Dim sLu As String = ""
               ' Reopening the window and reading its textboxes shows that the stored values are
               ' loaded back. Cancel leaves without saving.
               Repondre(Of Frm_Parametres)(Sub(p)
                                               sLu = p.txtSMS_Sender.Text & "|" & p.txtSMS_MailServer.Text
                                               p.btnAnnuler.PerformClick()
                                           End Sub)
               Defaut(Of Frm_Main).ToolStripMenuItem2.PerformClick()
               Assert.Equal("moi@exemple.com|smtp.exemple.com", sLu)
           End Sub)
    End Sub

    ''' <summary>
    ''' Holds the note most recently recorded by Voir, and assertions read it after each click. It
    ''' is shared by all tests, so a test that waits on it clears it first.
    ''' </summary>
    Private Shared sVu As String

    ''' <summary>When a window of type T shows, notes sNom and what fVu reads on it, then closes it.</summary>
    Private Shared Sub Voir(Of T As Form)(ByVal sNom As String, Optional ByVal fVu As Func(Of T, String) = Nothing)
        Repondre(Of T)(Sub(w)
                           sVu = sNom & If(fVu Is Nothing, "", fVu(w))
                           w.Close()
                       End Sub)
    End Sub

    <Fact>
    Public Sub MenusAndToolbar_OpenTheirWindows()
        TestProgram.Demarrer()
        Ui(Sub()
               Dim f As Frm_Main = Defaut(Of Frm_Main)()
               Voir(Of Frm_About)("About")
               f.ÀProposToolStripMenuItem.PerformClick()
               Assert.Equal("About", sVu)

               ' The note records the visibility of two buttons. When opened from this menu, the
               ' window is expected to show the add button and hide OK.
               Voir(Of Frm_Courriels)("Courriels", Function(w) " " & w.btnAjouterCO.Visible & " " & w.btnOK.Visible)
               f.ToolStripMenuItem11.PerformClick()
               Assert.Equal("Courriels True False", sVu)

               ' Button states are captured first, giving " True False". Voir is then armed for
               ' the groups window and Button1 pressed, so the inner call sets sVu to "Groupes".
               ' That text is appended and returned, and the outer Voir finally stores "Rappels
               ' True False Groupes".
               Voir(Of Frm_RappelsMaitre)("Rappels", Function(w)
                                                         Dim sEtat As String = " " & w.Button1.Visible & " " & w.btnOK.Visible
                                                         Voir(Of Frm_GroupeRappels)("Groupes")
                                                         w.Button1.PerformClick()
                                                         Return sEtat & " " & sVu
                                                     End Function)
               f.ToolStripMenuItem3.PerformClick()
               Assert.Equal("Rappels True False Groupes", sVu)

               Voir(Of Frm_Alertes)("Alertes")
               f.ToolStripButton2.PerformClick()
               Assert.Equal("Alertes", sVu)

               Voir(Of Frm_Commandes)("Commandes")
               f.ToolStripButton5.PerformClick()
               Assert.Equal("Commandes", sVu)

               Voir(Of Frm_revenus)("Revenus")
               f.ToolStripButton8.PerformClick()
               Assert.Equal("Revenus", sVu)
               ' After the last window closes, the main window must be enabled again.
               Assert.True(f.Enabled)
           End Sub)
    End Sub

    <Fact>
    Public Sub Backup_EqualsDatabase_RestoreBringsBackItsContacts()
        TestProgram.Demarrer()
        Ui(Sub()
               Dim f As Frm_Main = Defaut(Of Frm_Main)()
               ' GetTempFileName creates an empty file, so the backup writes over a path that
               ' already exists.
               Dim sCopie As String = Path.GetTempFileName()
               Dim a As Integer = AjouterContact("SAUVE")
               Try
                   ' The backup must be a byte-for-byte copy of the database file that sits in the
                   ' application's startup folder.
                   f.SauvegardeDBase(sCopie)
                   Assert.Equal(File.ReadAllBytes(Path.Combine(Application.StartupPath, "MLM_DATA.FDB")), File.ReadAllBytes(sCopie))
                   ' The contact is deleted only after the backup. Finding it again, with the same
                   ' number and with a tree node, after restoring proves the data came from the
                   ' copy and the tree was rebuilt.
                   EffacerContact(a)
                   f.RestaurationDBase(sCopie)
                   Assert.Equal(a, CInt(Valeur("SELECT ctNoSeq FROM Contact WHERE ctNom1 = 'SAUVE'")))
                   Assert.NotNull(Noeud(a))
               Finally
                   EffacerContact(a)
                   f.RefreshIGridCON(False, False, False, True, 0, 0, False)
                   File.Delete(sCopie)
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub Timer_OpensAlertsWhenTheDailyPassFindsUnreadAlerts()
        TestProgram.Demarrer()
        Ui(Sub()
               ' An unread alert plus a last-update date of yesterday sets up the daily pass. sVu
               ' is cleared so the loop can tell when the alerts window has opened.
               sVu = ""
               ExecuteQuery("INSERT INTO Alertes (alNoSeq, alNoContact, alLu) VALUES (999999, 0, 0)")
               ExecuteQuery("UPDATE REGLESCOMPIL SET rcDateDerniereMAJAlertes = " & FormatDateDBase(Today.AddDays(-1), "d"))
               Try
                   Voir(Of Frm_Alertes)("Alertes")
                   Dim t0 As Date = Now
                   ' The alerts window is opened from a timer, and a Windows Forms timer only
                   ' ticks while messages are pumped. The loop therefore calls DoEvents every 20
                   ' ms, for at most ten seconds.
                   While sVu = "" AndAlso Now < t0.AddSeconds(10)
                       Application.DoEvents()
                       Threading.Thread.Sleep(20)
                   End While
                   Assert.Equal("Alertes", sVu)
                   ' Besides opening the window, the pass is expected to stamp today's date as the
                   ' last update.
                   Assert.Equal(Today, CDate(Valeur("SELECT rcDateDerniereMAJAlertes FROM REGLESCOMPIL")))
               Finally
                   ExecuteQuery("DELETE FROM Alertes WHERE alNoSeq = 999999")
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub SoumettreUnProbleme_HandsTheSupportUrlToXdgOpen()
        TestProgram.Demarrer()
        ' A throwaway directory holds a shell script named xdg-open that writes its first argument
        ' to a file. chmod makes the script executable.
        Dim d As String = Path.Combine(Path.GetTempPath(), "xdg" & Guid.NewGuid().ToString("N"))
        Dim sRecu As String = Path.Combine(d, "recu")
        Directory.CreateDirectory(d)
        File.WriteAllText(Path.Combine(d, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" > " & sRecu & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(d, "xdg-open")).WaitForExit()
        Dim sPath As String = Environment.GetEnvironmentVariable("PATH")
        ' Putting the directory first in PATH means a launch of xdg-open by name finds the script.
        ' The requested URL is then captured and no browser starts.
        Environment.SetEnvironmentVariable("PATH", d & ":" & sPath)
        Try
            Ui(Sub() Defaut(Of Frm_Main).SoumettreUnProblèmeToolStripMenuItem.PerformClick())
            Dim t0 As Date = Now
            ' The script runs in another process, so the file is polled for up to ten seconds. The
            ' shell creates the file before echo writes into it, so the extra 200 ms gives the
            ' write time to finish.
            While Not File.Exists(sRecu) AndAlso Now < t0.AddSeconds(10)
                Threading.Thread.Sleep(50)
            End While
            Threading.Thread.Sleep(200)
            ' Trim drops echo's trailing newline so the anchored pattern can match the whole line.
            Assert.Matches("^http://www\.vendor\.example/\w+/support\.html$", File.ReadAllText(sRecu).Trim())
        Finally
            ' PATH is restored and the directory removed even when the wait or the match fails.
            Environment.SetEnvironmentVariable("PATH", sPath)
            Directory.Delete(d, True)
        End Try
    End Sub

End Class
