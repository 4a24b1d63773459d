Imports System.ComponentModel
Imports System.Globalization
Imports System.Threading
Imports DevExpress.XtraReports.UI

''' <summary>Screens (issue 6): every form and report is built from its .resx, laid out and captioned.</summary>
Public Class ScreenTests

    ''' <summary>Designed (named) controls with an empty size or sharing a location with a sibling. Docked
    ''' controls, tab pages, controls the .resx hides and btnQuitter (Frm_RappelsMaitre shows it or
    ''' OK/Annuler in its place) are stacked on purpose.</summary>
    Private Shared Function Defauts(ByVal parent As Control, ByVal rm As ComponentResourceManager) As IEnumerable(Of String)
        ' Only children with a non-empty Name are kept, so unnamed controls are skipped for the
        ' size and overlap checks and are not descended into either.
        Dim enfants = parent.Controls.Cast(Of Control)().Where(Function(c) c.Name <> "").ToList()
        ' Only these placed controls are checked for overlap. rm.GetObject answers Nothing when
        ' the .resx has no "Name.Visible" entry, and False.Equals(Nothing) is False, so only
        ' controls whose .resx stores Visible = False are dropped. The same form-level rm is
        ' passed down the recursion, so nested controls are also looked up in the top form's
        ' .resx.
        Dim places = enfants.Where(Function(c) c.Dock = DockStyle.None AndAlso TypeOf c IsNot TabPage AndAlso Not (c.Name = "btnQuitter" AndAlso TypeOf parent Is Frm_RappelsMaitre) AndAlso
                                       Not False.Equals(rm.GetObject(c.Name & ".Visible")))
        ' Three lists are joined. The first holds every named child with a zero or negative width
        ' or height, including docked and hidden ones. The second holds each Location shared by
        ' two or more placed controls, reported as, for instance, "a+b en {X=8,Y=8}". The third
        ' repeats both checks inside every named child.
        Return enfants.Where(Function(c) c.Width <= 0 OrElse c.Height <= 0).Select(Function(c) c.Name & " sans taille") _
            .Concat(places.GroupBy(Function(c) c.Location).Where(Function(g) g.Count() > 1).Select(Function(g) String.Join("+", g.Select(Function(c) c.Name)) & " en " & g.Key.ToString)) _
            .Concat(enfants.SelectMany(Function(c) Defauts(c, rm)))
    End Function

    ''' <summary>
    ''' Every non-abstract form and report in the program's assembly is created from its resources
    ''' and checked without being shown. Defects are collected so one failure lists them all.
    ''' </summary>
    <Fact>
    Public Sub EveryFormAndReport_IsBuiltLaidOutAndCaptioned()
        Ui(Sub()
               Dim oUI As CultureInfo = Thread.CurrentThread.CurrentUICulture
               ' The French UI culture makes the resource managers load the French texts that the
               ' assertions below expect; the old culture is put back in Finally.
               Thread.CurrentThread.CurrentUICulture = New CultureInfo("fr-FR")
               Try
                   ' Activator.CreateInstance below needs a public parameterless constructor on
                   ' each of these types; one without it throws and fails the whole test.
                   Dim types = GetType(Frm_Main).Assembly.GetTypes().Where(Function(t) Not t.IsAbstract AndAlso (GetType(Form).IsAssignableFrom(t) OrElse GetType(XtraReport).IsAssignableFrom(t))).ToList()
                   Dim erreurs As New List(Of String)
                   For Each t As Type In types
                       Dim rm As New ComponentResourceManager(t)
                       Dim o As Object = Activator.CreateInstance(t)
                       ' The type filter admits only forms and reports, so the Else branch always
                       ' holds an XtraReport.
                       If TypeOf o Is Form Then
                           Using f As Form = CType(o, Form)
                               If f.Text = "" Then erreurs.Add(t.Name & " sans titre")
                               erreurs.AddRange(Defauts(f, rm).Select(Function(s) t.Name & " " & s))
                               ' These asserts stop the test at once, unlike the defects gathered
                               ' in erreurs.
                               Select Case t.Name
                                   Case "Frm_Main"
                                       Dim fm As Frm_Main = CType(f, Frm_Main)
                                       Assert.Equal("MLM Network Marketing Helper", fm.Text)
                                       ' Only the first four top-level menu items are compared, in
                                       ' order; "&" marks each access key.
                                       Assert.Equal({"&Fichier", "&Outils", "&Configuration", "&Aide"}, fm.MenuStrip1.Items.Cast(Of ToolStripItem)().Take(4).Select(Function(i) i.Text).ToArray())
                                       Assert.Equal("Restauration de la base de données...", fm.RestaurationBaseDeDonnéesToolStripMenuItem.Text)
                                       Assert.Equal({"Alertes par contact", "Alertes par type de contact", "Alertes par type d'alerte", "Alertes (non groupées)",
                                                     "Commandes par contact", "Commandes (non groupées)", "Revenus par référence", "Revenus (non groupés)",
                                                     "Liste des contacts", "Détail des contacts"}, fm.ListBox1.Items.Cast(Of String)().ToArray())
                                   Case "Frm_CRAjoutModif"
                                       Assert.Equal("Rappel", f.Text)
                                       Assert.Equal({"Jours", "Semaines", "Mois", "Années"}, CType(f, Frm_CRAjoutModif).ComboBox7.Items.Cast(Of String)().ToArray())
                               End Select
                           End Using
                       Else
                           Dim r As XtraReport = CType(o, XtraReport)
                           For Each b As Band In r.Bands
                               ' Overlaps are grouped within one band, so controls at the same
                               ' Location in different bands do not count. Only visible controls
                               ' are checked.
                               Dim vus = b.Controls.Where(Function(c) c.Visible).ToList()
                               erreurs.AddRange(vus.Where(Function(c) c.Size.Width <= 0 OrElse c.Size.Height <= 0).Select(Function(c) t.Name & "." & c.Name & " sans taille"))
                               erreurs.AddRange(vus.GroupBy(Function(c) c.Location).Where(Function(g) g.Count() > 1).Select(Function(g) t.Name & ": " & String.Join("+", g.Select(Function(c) c.Name))))
                           Next
                           ' First throws when no band holds a control named lblTitre.
                           If t.Name = "xrAlertes" Then Assert.Equal("Rapport des alertes", r.Bands.SelectMany(Function(b) b.Controls).First(Function(c) c.Name = "lblTitre").Text)
                       End If
                   Next
                   ' The shared three types must be among those the scan found, so the loop is
                   ' known to have covered them.
                   Assert.Subset(New HashSet(Of Type)(types), New HashSet(Of Type)({GetType(Frm_Main), GetType(Frm_CRAjoutModif), GetType(xrAlertes)}))
                   Assert.True(erreurs.Count = 0, String.Join("; ", erreurs))
               Finally
                   Thread.CurrentThread.CurrentUICulture = oUI
               End Try
           End Sub)
    End Sub

End Class
