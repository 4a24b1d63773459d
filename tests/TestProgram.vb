Imports System.Collections.Concurrent
Imports System.IO
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

' The tests share one database and one UI thread: one test class at a time, so a test's own rows
' (added and removed over several steps) are never seen by another's counts.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program as a user starts it: a fresh MLM_DATA.FDB made from src/MLM_DATA.sql beside
''' the exe, Frm_Main shown (its start runs the upgrades and opens the trial window, answered with
''' "continue"). Every step runs on one UI thread, since the forms' default instances belong to
''' the thread that made them.
''' </summary>
Public Module TestProgram
    Private ReadOnly Travaux As New BlockingCollection(Of Action)
    Private ThreadUI As Thread
    Private bDemarre As Boolean

    ''' <summary>The program's default instance of a form (My.Forms), the one its own code uses.</summary>
    Public Function Defaut(Of T As Form)() As T
        Const Flags As BindingFlags = BindingFlags.Static Or BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
        Dim oForms As Object = GetType(Frm_Main).Assembly.GetType("MLMNetworkMarketingHelper.My.MyProject").GetProperty("Forms", Flags).GetValue(Nothing)
        Return CType(oForms.GetType().GetProperty(GetType(T).Name, Flags).GetValue(oForms), T)
    End Function

    ''' <summary>Runs f on the UI thread and rethrows what it throws.</summary>
    Public Sub Ui(ByVal f As Action)
        SyncLock Travaux
            If ThreadUI Is Nothing Then
                ThreadUI = New Thread(Sub()
                                          For Each a As Action In Travaux.GetConsumingEnumerable()
                                              a()
                                          Next
                                      End Sub) With {.IsBackground = True}
                ThreadUI.SetApartmentState(ApartmentState.STA)
                ThreadUI.Start()
            End If
        End SyncLock
        Dim erreur As ExceptionDispatchInfo = Nothing
        Using fini As New ManualResetEventSlim()
            Travaux.Add(Sub()
                            Try
                                f()
                                Application.DoEvents()
                            Catch ex As Exception
                                erreur = ExceptionDispatchInfo.Capture(ex)
                            End Try
                            fini.Set()
                        End Sub)
            fini.Wait()
        End Using
        If erreur IsNot Nothing Then erreur.Throw()
    End Sub

    ''' <summary>When a window of type T shows (a modal dialog), runs f on it, once.</summary>
    Public Sub Repondre(Of T As Form)(ByVal f As Action(Of T))
        Dim tm As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                For Each frm As Form In Application.OpenForms
                                    If TypeOf frm Is T AndAlso frm.Visible Then
                                        tm.Stop()
                                        tm.Dispose()
                                        f(CType(frm, T))
                                        Exit For
                                    End If
                                Next
                            End Sub
        tm.Start()
    End Sub

    ''' <summary>The texts of the message boxes the program showed, answered as bAccepterMessages says.</summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>True answers OK / Oui, False answers Annuler / Non.</summary>
    Public bAccepterMessages As Boolean = True

    Private Sub RepondreMessages()
        Dim tm As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                For Each frm As Form In Application.OpenForms
                                    If frm.GetType().Name = "MessageBoxForm" AndAlso frm.Visible Then
                                        Dim t As Type = frm.GetType()
                                        Messages.Add(CStr(t.GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm)))
                                        Dim boutons As MessageBoxButtons = CType(t.GetField("msgbox_buttons", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm), MessageBoxButtons)
                                        If boutons = MessageBoxButtons.YesNo OrElse boutons = MessageBoxButtons.YesNoCancel Then
                                            frm.DialogResult = If(bAccepterMessages, DialogResult.Yes, DialogResult.No)
                                        Else
                                            frm.DialogResult = If(bAccepterMessages OrElse boutons = MessageBoxButtons.OK, DialogResult.OK, DialogResult.Cancel)
                                        End If
                                        Exit For
                                    End If
                                Next
                            End Sub
        tm.Start()
    End Sub

    ''' <summary>Answers the next InputBox with sTexte, noting its title in sBoite.</summary>
    Public Sub Saisir(ByVal sTexte As String)
        sBoite = ""
        Dim tm As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                For Each w As Form In Application.OpenForms
                                    If w.Visible AndAlso w.Modal AndAlso w.GetType() Is GetType(Form) Then
                                        tm.Stop()
                                        tm.Dispose()
                                        sBoite = w.Text
                                        w.Controls.OfType(Of TextBox).Single().Text = sTexte
                                        w.AcceptButton.PerformClick()
                                        Exit For
                                    End If
                                Next
                            End Sub
        tm.Start()
    End Sub

    Public sBoite As String

    ''' <summary>Makes a fresh database at sFichier from the schema script, as the build does.</summary>
    Public Sub NouvelleBase(ByVal sFichier As String)
        FirebirdSql.Data.FirebirdClient.FbConnection.ClearAllPools()
        File.Delete(sFichier)
        Dim sScript As String = Path.Combine(Path.GetTempPath(), "mlm_create.sql")
        File.WriteAllText(sScript, "CREATE DATABASE '" & sFichier & "' USER 'SYSDBA' DEFAULT CHARACTER SET UTF8;" & vbLf &
                          "INPUT '" & Path.Combine(DossierSource(), "MLM_DATA.sql") & "';" & vbLf)
        Using p As Process = Process.Start(New ProcessStartInfo("isql-fb", "-q -b -i """ & sScript & """") With {.UseShellExecute = False})
            p.WaitForExit()
            If p.ExitCode <> 0 Then Throw New InvalidOperationException("isql-fb exit " & p.ExitCode)
        End Using
    End Sub

    Private Function DossierSource() As String
        Dim d As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While Not File.Exists(Path.Combine(d.FullName, "src", "MLM_DATA.sql"))
            d = d.Parent
        End While
        Return Path.Combine(d.FullName, "src")
    End Function

    ''' <summary>The program's start on a fresh database, once for all tests.</summary>
    Public Sub Demarrer()
        ' Checked on the UI thread: test classes run in parallel and must not start it twice.
        Ui(Sub()
               If bDemarre Then Return
               NouvelleBase(Path.Combine(Application.StartupPath, "MLM_DATA.FDB"))
               RepondreMessages()
               Repondre(Of Frm_Demo)(Sub(f) f.btnContinuer.PerformClick())
               Dim fMain As Frm_Main = Defaut(Of Frm_Main)()
               fMain.Show()
               ' The embedded engine hangs the test host's exit while connections stay attached.
               AddHandler AppDomain.CurrentDomain.DomainUnload, Sub() fMain.FermerConnexions()
               bDemarre = True
           End Sub)
    End Sub

    ''' <summary>A contact inserted directly, for the tests' own data; answers its key.</summary>
    Public Function AjouterContact(ByVal sNom As String, Optional ByVal NoParrain As Integer = 0, Optional ByVal Inactif As Integer = 0, Optional ByVal iType As Integer = 2, Optional ByVal sCourriel As String = "") As Integer
        ExecuteQuery("INSERT INTO Contact (ctNom1, ctPrenom1, ctNoParrain, ctInactif, ctType, ctCourriel) VALUES ('" & sNom & "', 'Test', " & NoParrain & ", " & Inactif & ", " & iType & ", '" & sCourriel & "')")
        Return CInt(Valeur("SELECT MAX(ctNoSeq) FROM Contact"))
    End Function

    ''' <summary>Deletes a test contact with its reminders, alerts and orders.</summary>
    Public Sub EffacerContact(ByVal NoContact As Integer)
        For Each s As String In {"DELETE FROM Contact WHERE ctNoSeq = ", "DELETE FROM ContactRappel WHERE crNoContact = ", "DELETE FROM Alertes WHERE alNoContact = ", "DELETE FROM Commandes WHERE comNoContact = "}
            ExecuteQuery(s & NoContact)
        Next
    End Sub

    ''' <summary>The first column of the first row a query answers, through the program's reader.</summary>
    Public Function Valeur(ByVal sRequete As String) As Object
        Dim r As Object = Nothing
        LectureFBReader(r, sRequete)
        Valeur = If(r.Read(), r.GetValue(0), Nothing)
        r.Close()
    End Function
End Module
