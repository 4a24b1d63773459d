' Runs the main window's startup each time it becomes visible. It loads three per-user settings
' files from the common application data folder, fills blank entries with defaults, writes them
' back, and spreads their values into the global window, column-visibility and column-width
' variables. It then builds one connection string, retrying once with the other stored password,
' opens the database, and applies the schema upgrade when probe queries show columns are missing.
' REGLESCOMPIL supplies the edition and trial markers that decide the demo dialog and the edition
' label. Finally it fills the contact field and search arrays and the search and period controls,
' then refreshes the contact grid, tree view and alerts.
Imports iGrid3                 'nécessaire pour le grid
Imports clsIGridCustumControls 'Pour utilisation des cols clsIGrivCustomControls.vb
Imports iGridLib
Imports System.Data.OleDb
Imports System.Net.Mail
Imports DevExpress.XtraEditors
Imports System.Drawing.Printing
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrinting.Native
Imports System.IO
Imports TenTec.Windows.iGridLib


Partial Public Class Frm_Main
    ''' <summary>
    ''' Fires on every change of Visible; the If limits the work to becoming visible, so every step
    ''' runs again each time the form is shown. Order matters: settings files come before the
    ''' connection, the connection before the schema probes, and the field arrays before the refresh
    ''' calls at the end.
    ''' </summary>
    Private Sub Frm_Main_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged

        If Me.Visible Then

            ' ReDim without Preserve discards earlier contents, so these arrays start empty at
            ' each showing; the fixed assignments further down reach index 36 of the sheet arrays
            ' and index 9 of the search arrays, so the two counts must be at least 37 and 10.
            ReDim sChampsFeuilleCON(NB_ChampsFeuilleCON - 1)
            ReDim sTitreChampsFeuilleCON(NB_ChampsFeuilleCON - 1)
            ReDim sTypeChampsFeuilleCON(NB_ChampsFeuilleCON - 1)
            ReDim sChampsRechercheCON(NB_ChampsRechercheCON - 1)
            ReDim sTitreChampsRechercheCON(NB_ChampsRechercheCON - 1)
            ReDim sTypeChampsRechercheCON(NB_ChampsRechercheCON - 1)
            ReDim sMemChampsRechercheCON(NB_ChampsRechercheCON - 1)
            ReDim sTxt_Rech(NB_ChampsRechercheCON - 1)

            sVersionEnCours = Application.ProductVersion()
            ' Currency symbol and thousands separator come from the current culture, so they
            ' follow the regional settings of the user running the program.
            sSymboleMonetaire = Globalization.CultureInfo.CurrentCulture.NumberFormat.CurrencySymbol
            sSeparateurMillier = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberGroupSeparator
            sCheminApplicationDataFolder = System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
            sOSEnCours = System.Environment.OSVersion.ToString()
            sCheminApp = Application.StartupPath

            'Créer le répertoire s'il existe pas.
            Try
                ' All three settings files live in this MLMHelper subfolder of the all-users
                ' application data folder; a failure to create it is caught and startup goes on.
                If Not System.IO.Directory.Exists(sCheminApplicationDataFolder & "\MLMHelper") Then
                    System.IO.Directory.CreateDirectory(sCheminApplicationDataFolder & "\MLMHelper")
                End If
            Catch
                'prob avec la créa du répertoire.
                Console.WriteLine("Error creating directory")
                Console.WriteLine("Error: {0}")
            End Try

            Me.Text = "MLM Network Marketing Helper"

            Dim FileName As String
            Dim nb_record As Integer
            Dim i As Integer

            FileName = sCheminApplicationDataFolder & "\MLMHelper\config.cfg"
            ' ReadFile fills the array from the file, and the ReDim Preserve that follows forces
            ' exactly NB_ElementConfig entries, cutting extra ones or adding Nothing entries when
            ' the file holds fewer, so the fixed indices below exist as long as the count is at
            ' least 23.
            ReadFile(FileName, gTablFichierConfig, NB_ElementConfig) 'NB de colonnes sur une ligne du fichier.
            nb_record = gTablFichierConfig.Length 'NB de lignes qui seront dans le gTablFichierConfig
            ReDim Preserve gTablFichierConfig(NB_ElementConfig - 1)

            Try
                ' A failed permission change is swallowed; the file is used either way.
                SetPermissions(sCheminApplicationDataFolder & "\MLMHelper\config.cfg", ComputerUserName, "Full Control")
            Catch ex As Exception
            End Try
            ' In Visual Basic a Nothing string compares equal to "", so entries added by the ReDim
            ' Preserve pick up these defaults too; for example a file holding only the splitter
            ' position gets "1" for the window state and "(local)" for the server name.
            If gTablFichierConfig(0) = "" Then gTablFichierConfig(0) = "384"
            If gTablFichierConfig(1) = "" Then gTablFichierConfig(1) = "1" '2=AffNormal

            If gTablFichierConfig(2) = "" Then gTablFichierConfig(2) = "(local)" 'Nom du serveur par défaut
            If gTablFichierConfig(3) = "" Then gTablFichierConfig(3) = "1" 'NEW-Print diag...0= PrvwBef Print, 1=PrintDiag...1= PrvwBef Print

            If gTablFichierConfig(4) = "" Then gTablFichierConfig(4) = "980" 'Frm_RappelsMaitre
            If gTablFichierConfig(5) = "" Then gTablFichierConfig(5) = "647"
            If gTablFichierConfig(6) = "" Then gTablFichierConfig(6) = "0"
            If gTablFichierConfig(7) = "" Then gTablFichierConfig(7) = "980" 'Frm_Courriels
            If gTablFichierConfig(8) = "" Then gTablFichierConfig(8) = "647"
            If gTablFichierConfig(9) = "" Then gTablFichierConfig(9) = "0"
            If gTablFichierConfig(10) = "" Then gTablFichierConfig(10) = "1" 'Checked UDF1   =1
            If gTablFichierConfig(11) = "" Then gTablFichierConfig(11) = "1" 'Checked UDF2   =1

            If gTablFichierConfig(12) = "" Then gTablFichierConfig(12) = "1000" 'Fenetre des alertes
            If gTablFichierConfig(13) = "" Then gTablFichierConfig(13) = "725"
            If gTablFichierConfig(14) = "" Then gTablFichierConfig(14) = "0"
            If gTablFichierConfig(15) = "" Then gTablFichierConfig(15) = "1000" 'Fenetre des commandes
            If gTablFichierConfig(16) = "" Then gTablFichierConfig(16) = "725"
            If gTablFichierConfig(17) = "" Then gTablFichierConfig(17) = "0"

            If gTablFichierConfig(18) = "" Then gTablFichierConfig(18) = "1000"
            If gTablFichierConfig(19) = "" Then gTablFichierConfig(19) = "725"
            If gTablFichierConfig(20) = "" Then gTablFichierConfig(20) = "1000" 'Fenetre des revenus

            If gTablFichierConfig(21) = "" Then gTablFichierConfig(21) = "725"
            If gTablFichierConfig(22) = "" Then gTablFichierConfig(22) = "0"

            ' Index N feeds the global whose prefix number is N, e.g. index 18 becomes
            ' g18RappPerSelRapports, which later picks the report period radio button.
            g0PosSplitterFrm_Main = gTablFichierConfig(0)
            g1EtatFenetreFrm_Main = gTablFichierConfig(1)
            g2NomServeur = gTablFichierConfig(2)
            g3UsePrintDialog = gTablFichierConfig(3)
            g4LargFrm_RappelsMaitre = gTablFichierConfig(4)
            g5HautFrm_RappelsMaitre = gTablFichierConfig(5)
            g6EtatFrm_RappelsMaitre = gTablFichierConfig(6)
            g7LargFrm_Courriels = gTablFichierConfig(7)
            g8HautFrm_Courriels = gTablFichierConfig(8)
            g9EtatFrm_Courriels = gTablFichierConfig(9)
            g10FenetreAlertesChkBox_Reconnues = gTablFichierConfig(10)
            g11FenetreAlertesChkBox_NonReconnues = gTablFichierConfig(11)
            g12LargFenetreAlertes = gTablFichierConfig(12)
            g13HautFenetreAlertes = gTablFichierConfig(13)
            g14EtatFenetreAlertes = gTablFichierConfig(14)
            g15LargFenetreCommandes = gTablFichierConfig(15)
            g16HautFenetreCommandes = gTablFichierConfig(16)
            g17EtatFenetreCommandes = gTablFichierConfig(17)
            g18RappPerSelRapports = gTablFichierConfig(18)
            g19RappEmplSelRapports = gTablFichierConfig(19)
            g20LargFenetreRevenus = gTablFichierConfig(20)
            g21HautFenetreRevenus = gTablFichierConfig(21)
            g22EtatFenetreRevenus = gTablFichierConfig(22)

            ' Writing the array back stores the defaults just filled in, so the next start reads a
            ' complete file.
            WriteFile(sCheminApplicationDataFolder & "\MLMHelper\config.cfg", gTablFichierConfig)

            'Chargement des affichages de colonne utilisées par l'application
            FileName = sCheminApplicationDataFolder & "\MLMHelper\cfgaffcol.cfg"
            ' The column display file has 209 slots (0 to 208). Each grid reads its own block at a
            ' fixed offset: 0, 30, 39, 46, 58, 72, 87, 100, 122, 139. Slots between blocks are
            ' unused, so a new grid column must stay inside its block's gap or shift every later
            ' offset.
            ReadFile(FileName, gTablFichierAffCol, NB_ElementConfigAffCol) 'NB de colonnes sur une ligne du fichier.
            nb_record = gTablFichierAffCol.Length 'NB de lignes qui seront dans le gTablFichierAffCol
            ReDim Preserve gTablFichierAffCol(NB_ElementConfigAffCol - 1)

            Try
                SetPermissions(sCheminApplicationDataFolder & "\MLMHelper\cfgaffcol.cfg", ComputerUserName, "Full Control")
            Catch ex As Exception
            End Try

            ' Every blank visibility slot becomes "1", gap slots included, so a column never saved
            ' starts with the value 1.
            For i = 0 To NB_ElementConfigAffCol - 1
                If gTablFichierAffCol(i) = "" Then
                    gTablFichierAffCol(i) = "1"
                End If
            Next

            ' Column i of each grid reads slot i plus that grid's start index; for a block
            ' starting at 30, its third column (i = 2) reads slot 32.
            For i = 0 To NBColFrm_MainGridCON - 1
                g1AffColFrm_MainGridCON(i) = gTablFichierAffCol(i + IndexDepartFichFrm_MainGridCON)
            Next
            For i = 0 To NBColFrm_MainGridCOM - 1
                g2AffColFrm_MainGridCOM(i) = gTablFichierAffCol(i + IndexDepartFichFrm_MainGridCOM)
            Next
            For i = 0 To NBColFrm_MainGridCR - 1
                g3AffColFrm_MainGridCR(i) = gTablFichierAffCol(i + IndexDepartFichFrm_MainGridCR)
            Next
            For i = 0 To NBColFrm_Courriels - 1
                g4AffColFrm_Courriels(i) = gTablFichierAffCol(i + IndexDepartFichFrm_Courriels)
            Next
            For i = 0 To NBColFrm_RappelsMaitre - 1
                g5AffColFrm_RappelsMaitre(i) = gTablFichierAffCol(i + IndexDepartFichFrm_RappelsMaitre)
            Next
            For i = 0 To NBColFrm_ListeRappelsGridListesRappels - 1
                g6AffColFrm_ListeRappelsGridListesRappels(i) = gTablFichierAffCol(i + IndexDepartFichFrm_ListeRappelsGridListesRappels)
            Next
            For i = 0 To NBColFrm_ListeRappelsGridRappels - 1
                g7AffColFrm_ListeRappelsGridRappels(i) = gTablFichierAffCol(i + IndexDepartFichFrm_ListeRappelsGridRappels)
            Next
            For i = 0 To NBColFrm_Alertes - 1
                g8AffColFrm_Alertes(i) = gTablFichierAffCol(i + IndexDepartFichFrm_Alertes)
            Next
            For i = 0 To NBColFrm_Commandes - 1
                g9AffColFrm_Commandes(i) = gTablFichierAffCol(i + IndexDepartFichFrm_Commandes)
            Next
            For i = 0 To NBColFrm_Revenus - 1
                g10AffColFrm_Revenus(i) = gTablFichierAffCol(i + IndexDepartFichFrm_Revenus)
            Next

            ' Saved back so the "1" values filled in above persist.
            WriteFile(sCheminApplicationDataFolder & "\MLMHelper\cfgaffcol.cfg", gTablFichierAffCol)
            'FIN Chargement des affichages de colonne utilisées par l'application

            'Chargement des largeurs de colonne utilisées par l'application
            FileName = sCheminApplicationDataFolder & "\MLMHelper\cfglargcol.cfg"
            ' Same read, resize and permission pattern as the two files above, sized to
            ' NB_ElementConfigLargCol entries.
            ReadFile(FileName, gTablFichierLargCol, NB_ElementConfigLargCol) 'NB de colonnes sur une ligne du fichier.
            nb_record = gTablFichierLargCol.Length 'NB de lignes qui seront dans le gTablFichierLargCol
            ReDim Preserve gTablFichierLargCol(NB_ElementConfigLargCol - 1)

            Try
                SetPermissions(sCheminApplicationDataFolder & "\MLMHelper\cfglargcol.cfg", ComputerUserName, "Full Control")
            Catch ex As Exception
            End Try

            ' Every blank width slot below 100 becomes "80", so a never-saved column opens 80 wide.
            ' The alerts, orders and revenue blocks from 100 on get their own defaults below.
            For i = 0 To IndexDepartFichFrm_Alertes - 1
                If gTablFichierLargCol(i) = "" Then
                    gTablFichierLargCol(i) = "80"
                End If
            Next

            ' Widths are copied per grid with the same start-index scheme as the visibility
            ' blocks.
            For i = 0 To NBColFrm_MainGridCON - 1
                g1LColFrm_MainGridCON(i) = gTablFichierLargCol(i + IndexDepartFichFrm_MainGridCON)
            Next
            For i = 0 To NBColFrm_MainGridCOM - 1
                g2LColFrm_MainGridCOM(i) = gTablFichierLargCol(i + IndexDepartFichFrm_MainGridCOM)
            Next
            For i = 0 To NBColFrm_MainGridCR - 1
                g3LColFrm_MainGridCR(i) = gTablFichierLargCol(i + IndexDepartFichFrm_MainGridCR)
            Next
            For i = 0 To NBColFrm_Courriels - 1
                g4LColFrm_Courriels(i) = gTablFichierLargCol(i + IndexDepartFichFrm_Courriels)
            Next
            For i = 0 To NBColFrm_RappelsMaitre - 1
                g5LColFrm_RappelsMaitre(i) = gTablFichierLargCol(i + IndexDepartFichFrm_RappelsMaitre)
            Next
            For i = 0 To NBColFrm_ListeRappelsGridListesRappels - 1
                g6LColFrm_ListeRappelsGridListesRappels(i) = gTablFichierLargCol(i + IndexDepartFichFrm_ListeRappelsGridListesRappels)
            Next
            For i = 0 To NBColFrm_ListeRappelsGridRappels - 1
                g7LColFrm_ListeRappelsGridRappels(i) = gTablFichierLargCol(i + IndexDepartFichFrm_ListeRappelsGridRappels)
            Next
            ' From the alerts block on, the file array stays blank and only the in-memory width
            ' gets a default: 97 for alerts, 74 for orders and 120 for revenue. The saved file
            ' therefore keeps those slots blank, and the defaults apply again at each start until
            ' a width is stored.
            For i = 0 To NBColFrm_Alertes - 1
                If gTablFichierLargCol(i + IndexDepartFichFrm_Alertes) = "" Then
                    g8LColFrm_Alertes(i) = 97
                Else
                    g8LColFrm_Alertes(i) = gTablFichierLargCol(i + IndexDepartFichFrm_Alertes)
                End If
            Next
            For i = 0 To NBColFrm_Commandes - 1
                If gTablFichierLargCol(i + IndexDepartFichFrm_Commandes) = "" Then
                    g9LColFrm_Commandes(i) = 74
                Else
                    g9LColFrm_Commandes(i) = gTablFichierLargCol(i + IndexDepartFichFrm_Commandes)
                End If
            Next
            For i = 0 To NBColFrm_Revenus - 1
                If gTablFichierLargCol(i + IndexDepartFichFrm_Revenus) = "" Then
                    g10LColFrm_Revenus(i) = 120
                Else
                    g10LColFrm_Revenus(i) = gTablFichierLargCol(i + IndexDepartFichFrm_Revenus)
                End If
            Next

            ' Writes back the "80" defaults; the alerts, orders and revenue slots are written as
            ' they were read.
            WriteFile(sCheminApplicationDataFolder & "\MLMHelper\cfglargcol.cfg", gTablFichierLargCol)
            'FIN Chargement des largeurs de colonne utilisées par l'application

            Dim FBReaderLocal As OleDbDataReader = Nothing

            Dim TentativeConn As Integer
            TentativeConn = 0

            ' The database file is expected beside the executable: sCheminData is the start folder
            ' and MLM_DATA.FDB is appended to it in every connection string.
            sCheminData = sCheminApp

            Try
                ' Permission errors on the database file are ignored and the connection attempt
                ' goes ahead.
                SetPermissions(sCheminData & "\MLM_DATA.FDB", ComputerUserName, "Full Control")
            Catch ex As Exception
            End Try

            ' Charset options are spliced in right after the provider name, so every connection
            ' uses UTF8 text.
            Dim sMemCharset As String = ";ctype=UTF8;ctype_user=UTF8;ctype_none=UTF8"

' Retry target: the connection string is rebuilt here from the current gMotPDBase, so a password
' swap in the Catch below takes effect on the second pass.
RéessayerConnection:

            ' With "(local)" the first string points straight at the file path; a running process
            ' named fbserver replaces it with a ComputerName:path form that goes through that
            ' server. Any other server name uses ServerName:path.
            If Trim(gsServeurDBase) = "(local)" Then
                ConnStr = "Provider=LCPI.IBProvider.3" & sMemCharset & ";user id=SYSDBA; Password=" & gMotPDBase & "; Location=" & sCheminData & "\MLM_DATA.FDB"
                '28 Jan 2008, suite à des prob rencontrés au salon, j'ai décidé de venir modifier l'approche avec la connexion sur le serveur local.
                '             J'avais des user en Win2000 qui avaient des problèmes à rerestrer des backups avec le petit serveur local de FBird.
                Try
                    ' Errors while listing processes are ignored, which leaves the direct
                    ' file-path string in place.
                    Dim Processlist As Process() = Process.GetProcesses()
                    For Each p As Process In Processlist
                        If p.ProcessName.Equals("fbserver") Then
                            'FbServer.exe is running, follow by "fbserver"
                            ConnStr = "Provider=LCPI.IBProvider.3" & sMemCharset & ";user id=SYSDBA;Password=" & gMotPDBase & ";Location=" & Trim(ComputerName) & ":" & sCheminData & "\MLM_DATA.FDB"
                            ' Leaves the loop at the first match; the label sits after End If, so
                            ' the remote branch is skipped as well.
                            GoTo SuiteDesInstruction 'Break
                        End If
                    Next
                Catch ex As Exception
                End Try

            Else
                '18 Mai 2008, l'approche utilisée juste avant était de permettre la connexion à partir d'une machine connectée sur un réseau
                '             et utilisant le même petit serveur local.  J'ai en fait modifié cette approche pour maintenant permettre de se connecter
                '             sur un serveur "réel" dans une architecture client svr.  Automatiquement un serveur Classic de Firebird doit avoir été
                '             installé pour y avoir accès.
                'C:\Program Files\Firebird15\Firebird_1_5\bin\fbserver.exe    (boot-up firebird)
                ConnStr = "Provider=LCPI.IBProvider.3" & sMemCharset & ";user id=SYSDBA;Password=" & gMotPDBase & ";Location=" & Trim(gsServeurDBase) & ":" & sCheminData & "\MLM_DATA.FDB"
            End If
SuiteDesInstruction:

            'Connexion globale pour le programme:
            SQLConn = New OleDbConnection(ConnStr)
            ' Every connection object is built from the same ConnStr and recreated on each pass,
            ' so a retry replaces all of them; only FbConn is opened directly in this method.
            SQLConnResRetUneValDBase = New OleDbConnection(ConnStr)
            FbConn = New OleDbConnection(ConnStr)
            FbConn2 = New OleDbConnection(ConnStr)
            FbConn3 = New OleDbConnection(ConnStr)
            FbConn4 = New OleDbConnection(ConnStr)
            FbConn5 = New OleDbConnection(ConnStr)
            FbConn6 = New OleDbConnection(ConnStr)
            FbConnResTransacLoc = New OleDbConnection(ConnStr)
            FbConnResUpdateAlertes = New OleDbConnection(ConnStr)
            FbConnResLastOdoReading = New OleDbConnection(ConnStr)
            FbConnResLastDateOdoReading = New OleDbConnection(ConnStr)
            FbConnResRetrieveEtatEntretien = New OleDbConnection(ConnStr)
            FbConnResRetrieveEtatVehicule = New OleDbConnection(ConnStr)
            FbConnResRetrieveEtatAlertesContact = New OleDbConnection(ConnStr)
            FbConnResRetUneValDBase = New OleDbConnection(ConnStr)

            'Ouverture de la DBase.
            Dim mCommand As New OleDbCommand()
            ' The command is not executed here; it only serves to open FbConn. Closing a
            ' connection left open from an earlier showing lets Open start from a closed state.
            mCommand.Connection = FbConn
            mCommand.CommandText = "SELECT * FROM REGLESCOMPIL"

            If (mCommand.Connection.State = ConnectionState.Open) Then
                mCommand.Connection.Close()
            End If
            Try
                mCommand.Connection.Open()
            Catch ex As Exception
                ' TentativeConn allows one retry. The first failure swaps gMotPDBase between its
                ' two known values and jumps back, which takes the counter from 0 to 1. A second
                ' failure shows the error with a localized message, and End stops the whole
                ' application. A password matching neither value is retried unchanged.
                If TentativeConn = 0 Then
                    If gMotPDBase = "<DB_PASSWORD_1>" Then
                        gMotPDBase = "<DB_PASSWORD_2>"
                    ElseIf gMotPDBase = "<DB_PASSWORD_2>" Then
                        gMotPDBase = "<DB_PASSWORD_1>"
                    End If
                    TentativeConn += 1
                    GoTo RéessayerConnection
                Else
                    MsgBox(ex.Message & ml_string(424, " - La connexion à la base de données à échouée! L'application va se terminer."))
                    End
                End If
            End Try

            Try
                ' Reading rcACTION doubles as a check that the trial columns exist; when the query
                ' throws, the three columns are added with empty-string defaults, so the lookup
                ' below finds rcZalteLinID empty.
                LectureFBReader(FBReaderLocal, "SELECT rcACTION FROM REGLESCOMPIL", mConn)
            Catch
                'Si erreur c'est sans doute parce qu'on doit ajouter le champ à la table REGLESCOMPIL pour la demo veersion
                ExecuteQuery("ALTER TABLE REGLESCOMPIL ADD rcZalteLinID VARCHAR(50) DEFAULT '' NOT NULL")
                ExecuteQuery("ALTER TABLE REGLESCOMPIL ADD rcVISION VARCHAR(10) DEFAULT '' NOT NULL")
                ExecuteQuery("ALTER TABLE REGLESCOMPIL ADD rcACTION VARCHAR(10) DEFAULT '' NOT NULL")
            End Try

            ' An empty rcZalteLinID marks a first opening. The row then gets rcVISION 'D' and
            ' rcACTION 'Marteau', which further down turn into "Trial Edition" and the demo
            ' activation dialog.
            If RetUneValeurDBase("rcZalteLinID", "REGLESCOMPIL", "", "String") = "" Then
                bPremiereOuverture = True
                ' The UPDATE has no WHERE clause, so every REGLESCOMPIL row receives the code and
                ' the trial markers; the code text goes through CheckApos because it sits inside a
                ' quoted literal.
                ExecuteQuery("UPDATE REGLESCOMPIL SET rcZalteLinID = '" & CheckApos(RetrieveCodeSelonComputerUserName().ToString) & "', rcVISION = 'D', rcACTION = 'Marteau'")
            Else
                bPremiereOuverture = False
            End If

            Me.Cursor = System.Windows.Forms.Cursors.AppStarting

            If bPremiereOuverture = True Then
                ' A progress window with a maximum of 60 is shown only on a first opening, while
                ' the schema work below runs.
                Frm_PrgBar.lblMessage.Text = ml_string(246, "Mise à jour de votre base de données pour une première utilisation...")
                Frm_PrgBar.Show()
                Frm_PrgBar.ProgressBar1.Visible = True
                Frm_PrgBar.ProgressBar1.Maximum = 60
                Frm_PrgBar.ProgressBar1.Value = 0
                Frm_PrgBar.Refresh()
            End If
            If bPremiereOuverture = True Then
                Frm_PrgBar.ProgressBar1.Value += 1
                Frm_PrgBar.Refresh()
            End If

            Try
                ' Selecting ctUDF1 probes whether the contact table already has the upgraded
                ' columns; the upgrade block runs only when the error number is 5, and any other
                ' error skips it.
                LectureFBReader(FBReaderLocal, "SELECT ctUDF1 FROM Contact", mConn)
            Catch
                If Err.Number = 5 Then
                    'Si erreur c'est sans doute parce qu'on doit ajouter le champ à la table REGLESCOMPIL pour la demo veersion
                    ExecuteQuery("ALTER TABLE Contact ADD ctUDF1 VARCHAR(250) DEFAULT '' NOT NULL")
                    ExecuteQuery("ALTER TABLE Contact ADD ctUDF2 VARCHAR(250) DEFAULT '' NOT NULL")
                    ExecuteQuery("ALTER TABLE Contact ADD ctUDF3 VARCHAR(250) DEFAULT '' NOT NULL")
                    ExecuteQuery("ALTER TABLE Contact ADD ctUDF4 VARCHAR(250) DEFAULT '' NOT NULL")
                    ExecuteQuery("ALTER TABLE Contact ADD ctNomCIE VARCHAR(150) DEFAULT '' NOT NULL")
                    ExecuteQuery("ALTER TABLE Contact ADD ctCourriel2 VARCHAR(250) DEFAULT '' NOT NULL")
                    ExecuteQuery("ALTER TABLE Contact ADD ctSiteWeb VARCHAR(250) DEFAULT '' NOT NULL")
                    ExecuteQuery("ALTER TABLE Contact ADD ctLevel INT DEFAULT 0 NOT NULL")
                    ' Copies each contact's old level text into the new integer column, e.g. a
                    ' ctNiveau of '3' gives ctLevel 3.
                    ExecuteQuery("UPDATE Contact SET ctLevel = CAST(ctNiveau AS INT)")
                    ExecuteQuery("ALTER TABLE REGLESCOMPIL ADD rcCON_UDF1 VARCHAR(100) DEFAULT '' NOT NULL")
                    ExecuteQuery("ALTER TABLE REGLESCOMPIL ADD rcCON_UDF2 VARCHAR(100) DEFAULT '' NOT NULL")
                    ExecuteQuery("ALTER TABLE REGLESCOMPIL ADD rcCON_UDF3 VARCHAR(100) DEFAULT '' NOT NULL")
                    ExecuteQuery("ALTER TABLE REGLESCOMPIL ADD rcCON_UDF4 VARCHAR(100) DEFAULT '' NOT NULL")
                    'Reset des photos pour retirer l'ancien path de la version 1.0.x, 2.0.x ou 3.00
                    ExecuteQuery("UPDATE Contact SET ctPhoto1 = REPLACE(ctPhoto1, 'C:\Program Files\MLM Network Marketing Helper', '" & CheckApos(sCheminApp) & "')")
                    ' Birth dates before the cutoff in the literal are cleared to NULL, so the age
                    ' expressions built below give no value for them.
                    ExecuteQuery("UPDATE Contact SET ctDateNaiss2 = NULL WHERE ctDateNaiss2 < '1910.01.01'")
                    ExecuteQuery("UPDATE Contact SET ctDateNaiss1 = NULL WHERE ctDateNaiss1 < '1910.01.01'")
                    'Added on 08 Mar 2010:
                    ExecuteQuery("ALTER TABLE Contact ADD ctBankName VARCHAR(150) DEFAULT '' NOT NULL")
                    ExecuteQuery("ALTER TABLE Contact ADD ctBranch VARCHAR(150) DEFAULT '' NOT NULL")
                    ExecuteQuery("ALTER TABLE Contact ADD ctAccountNumber VARCHAR(150) DEFAULT '' NOT NULL")
                    ExecuteQuery("ALTER TABLE Contact ADD ctSMS_Phone VARCHAR(15) DEFAULT '' NOT NULL")
                    ExecuteQuery("ALTER TABLE Contact ADD ctSMS_Carrier VARCHAR(200) DEFAULT '' NOT NULL")
                    'Added on 15 Mar 2010:
                    'Création de la table de commandes:
                    ExecuteQuery("ALTER TABLE REGLESCOMPIL ADD rcCOM_UDF1 VARCHAR(100) DEFAULT '' NOT NULL")
                    ExecuteQuery("ALTER TABLE REGLESCOMPIL ADD rcCOM_UDF2 VARCHAR(100) DEFAULT '' NOT NULL")
                    ExecuteQuery("ALTER TABLE REGLESCOMPIL ADD rcCOM_UDF3 VARCHAR(100) DEFAULT '' NOT NULL")
                    ' Orders table: comNOSEQ is filled by the commandes_bi trigger below, and
                    ' every other column except comDate has a NOT NULL default.
                    ExecuteQuery("CREATE TABLE Commandes (comNOSEQ BIGINT NOT NULL,comDate DATE, comNUMERO VARCHAR(250) DEFAULT '' NOT NULL,comValeurTotale NUMERIC(15,2) DEFAULT 0 NOT NULL,comNoContact BIGINT DEFAULT 0 NOT NULL,comNOTE VARCHAR(500) DEFAULT '' NOT NULL,comUDF1 VARCHAR(250) DEFAULT '' NOT NULL,comUDF2 VARCHAR(250) DEFAULT '' NOT NULL,comUDF3 VARCHAR(250) DEFAULT '' NOT NULL)")
                    ExecuteQuery("alter table Commandes add constraint PK_Commandes primary key (comNOSEQ)")
                    ExecuteQuery("CREATE SEQUENCE GEN_Commandes_ID")
                    ExecuteQuery("ALTER SEQUENCE GEN_Commandes_ID RESTART WITH 1")
                    ExecuteQuery("create trigger commandes_bi for commandes active before insert position 0 as begin if (new.comnoseq is null) then new.comnoseq = gen_id(gen_commandes_id,1); end")
                    'Added on 25 Mars 2010:
                    ExecuteQuery("ALTER TABLE ContactRappel ADD crFreqRappelActif INT DEFAULT 1 NOT NULL")
                    ExecuteQuery("ALTER TABLE ContactRappel ADD crFreqType INT DEFAULT 1 NOT NULL")
                    ExecuteQuery("ALTER TABLE ContactRappel ADD crFreqNB INT DEFAULT 1 NOT NULL")
                    ExecuteQuery("ALTER TABLE ContactRappel ADD crNoCourriels INT DEFAULT 0 NOT NULL")
                    ExecuteQuery("ALTER TABLE ContactRappel ADD crSujetCourriel VARCHAR(250) DEFAULT '' NOT NULL")
                    ExecuteQuery("ALTER TABLE ContactRappel ADD crCorpsCourriel VARCHAR(2000) DEFAULT '' NOT NULL")
                    ExecuteQuery("ALTER TABLE ContactRappel ADD crDescrAppel VARCHAR(250) DEFAULT '' NOT NULL")
                    ExecuteQuery("ALTER TABLE ContactRappel ADD crEtatRappel SMALLINT DEFAULT 0 NOT NULL")
                    'Added on 29 Mars 2010:
                    'Création de la table des courriels:
                    ExecuteQuery("CREATE TABLE Courriels (coNOSEQ BIGINT NOT NULL, coSujet VARCHAR(250) DEFAULT '' NOT NULL,coCorps VARCHAR(2000) DEFAULT '' NOT NULL,coDescription VARCHAR(250) DEFAULT '' NOT NULL,coFichierAttache1 VARCHAR(500) DEFAULT '' NOT NULL,coFichierAttache2 VARCHAR(500) DEFAULT '' NOT NULL,coFichierAttache3 VARCHAR(500) DEFAULT '' NOT NULL,coFichierAttache4 VARCHAR(500) DEFAULT '' NOT NULL,coFichierAttache5 VARCHAR(500) DEFAULT '' NOT NULL)")
                    ExecuteQuery("alter table Courriels add constraint PK_Courriels primary key (coNOSEQ)")
                    ExecuteQuery("CREATE SEQUENCE GEN_Courriels_ID")
                    ExecuteQuery("ALTER SEQUENCE GEN_Courriels_ID RESTART WITH 1")
                    ExecuteQuery("create trigger Courriels_bi for Courriels active before insert position 0 as begin if (new.conoseq is null) then new.conoseq = gen_id(gen_Courriels_id,1); end")
                    ' The copy from Messages_Enr omits coNOSEQ and coCorps, so the Courriels_bi
                    ' trigger created just above numbers each row, and coCorps takes its ''
                    ' default; the trigger must exist before this INSERT.
                    ExecuteQuery("INSERT INTO Courriels (coSujet, coDescription, coFichierAttache1, coFichierAttache2, coFichierAttache3, coFichierAttache4, coFichierAttache5) SELECT meSujet, meDescription, MEATTACHFICHIER1, MEATTACHFICHIER2, MEATTACHFICHIER3, MEATTACHFICHIER4, MEATTACHFICHIER5 FROM Messages_Enr")
                    ExecuteQuery("ALTER TABLE REGLESCOMPIL ADD rcDateDerniereMAJAlertes DATE DEFAULT '1901.01.01' NOT NULL")
                    'Création de la table des alertes:
                    ExecuteQuery("CREATE TABLE Alertes (alNOSEQ BIGINT NOT NULL, ALLUDATE DATE, ALTYPEALERTE VARCHAR(6) DEFAULT '' NOT NULL, ALNOCONTACT INT DEFAULT 0 NOT NULL, ALDATECREE DATE, ALDATEREF DATE,ALPROVNOSEQ BIGINT DEFAULT 0 NOT NULL,ALLU SMALLINT DEFAULT 0 NOT NULL)")
                    ExecuteQuery("alter table Alertes add constraint PK_Alertes primary key (alNoSeq)")
                    ExecuteQuery("CREATE SEQUENCE GEN_Alertes_ID")
                    ExecuteQuery("ALTER SEQUENCE GEN_Alertes_ID RESTART WITH 1")
                    ExecuteQuery("create trigger Alertes_bi for Alertes active before insert position 0 as begin if (new.alNoSeq is null) then new.alNoSeq = gen_id(gen_Alertes_id,1); end")
                    'Added on 16 Avril 2010:
                    ExecuteQuery("ALTER TABLE ListeRappel ADD lrFreqRappelActif INT DEFAULT 1 NOT NULL")
                    ExecuteQuery("ALTER TABLE ListeRappel ADD lrFreqType INT DEFAULT 1 NOT NULL")
                    ExecuteQuery("ALTER TABLE ListeRappel ADD lrFreqNB INT DEFAULT 1 NOT NULL")
                    ExecuteQuery("ALTER TABLE ListeRappel ADD lrNoCourriels INT DEFAULT 0 NOT NULL")
                    ExecuteQuery("ALTER TABLE ListeRappel ADD lrSujetCourriel VARCHAR(250) DEFAULT '' NOT NULL")
                    ExecuteQuery("ALTER TABLE ListeRappel ADD lrCorpsCourriel VARCHAR(2000) DEFAULT '' NOT NULL")
                    ExecuteQuery("ALTER TABLE ListeRappel ADD lrDescrAppel VARCHAR(250) DEFAULT '' NOT NULL")
                    ExecuteQuery("ALTER TABLE ListeRappel ADD lrEtatRappel SMALLINT DEFAULT 0 NOT NULL")
                    'Added on 12 Mai 2010:
                    ExecuteQuery("ALTER TABLE REGLESCOMPIL ADD RCACTIVERSECURITYFEATURES SMALLINT DEFAULT 0 NOT NULL")
                    ExecuteQuery("ALTER TABLE REGLESCOMPIL ADD RCMOTPASSEADMIN VARCHAR(25) DEFAULT '' NOT NULL")
                    ExecuteQuery("ALTER TABLE REGLESCOMPIL ADD RCSECURITEACTIVE SMALLINT DEFAULT 0 NOT NULL")
                    'Added on 14 Mai 2010:
                    'Création de la table des revenus:
                    ExecuteQuery("CREATE TABLE Revenus (rvNOSEQ BIGINT NOT NULL,rvDate DATE, rvReference VARCHAR(250) DEFAULT '' NOT NULL,rvDescription VARCHAR(250) DEFAULT '' NOT NULL,rvNote VARCHAR(500) DEFAULT '' NOT NULL,rvValeurTotale NUMERIC(15,2) DEFAULT 0 NOT NULL,rvUDF1 VARCHAR(250) DEFAULT '' NOT NULL,rvUDF2 VARCHAR(250) DEFAULT '' NOT NULL,rvUDF3 VARCHAR(250) DEFAULT '' NOT NULL)")
                    ExecuteQuery("alter table Revenus add constraint PK_Revenus primary key (rvNOSEQ)")
                    ExecuteQuery("CREATE SEQUENCE GEN_Revenus_ID")
                    ExecuteQuery("ALTER SEQUENCE GEN_Revenus_ID RESTART WITH 1")
                    ExecuteQuery("create trigger Revenus_bi for Revenus active before insert position 0 as begin if (new.rvnoseq is null) then new.rvnoseq = gen_id(gen_Revenus_id,1); end")
                    ExecuteQuery("ALTER TABLE REGLESCOMPIL ADD rcREV_UDF1 VARCHAR(100) DEFAULT '' NOT NULL")
                    ExecuteQuery("ALTER TABLE REGLESCOMPIL ADD rcREV_UDF2 VARCHAR(100) DEFAULT '' NOT NULL")
                    ExecuteQuery("ALTER TABLE REGLESCOMPIL ADD rcREV_UDF3 VARCHAR(100) DEFAULT '' NOT NULL")
                    'Added on 29 Mai 2010:
                    ExecuteQuery("ALTER TABLE REGLESCOMPIL ADD rcSMS_Sender VARCHAR(150) DEFAULT '' NOT NULL")
                    ExecuteQuery("ALTER TABLE REGLESCOMPIL ADD rcSMS_MailServer VARCHAR(150) DEFAULT '' NOT NULL")
                    'Added on 10 Jun 2011:
                    ExecuteQuery("ALTER TABLE REGLESCOMPIL ADD rcCodeActivation VARCHAR(25) DEFAULT '' NOT NULL")
                    'Added on 11 Jun 2011:
                    ExecuteQuery("ALTER TABLE REGLESCOMPIL ADD rcDateInstall DATE")
                End If
            End Try

            mConn.Close()

            'L'objectif de cette section de code ci-haut est voir si la demo utilise une version EMPLOYÉ LIMITÉ (rcACTION = Poulet)
            '                                                        ou una version EMPLOYÉ ILLIMITÉ (rcACTION = Marteau)
            'Il faut aussi savoir si c'est la version home ou pro.  Cette information est stockée dans la table REGLESCOMPIL champs rcVISION

            LectureFBReader(FBReaderLocal, "SELECT rcVISION, rcACTION FROM REGLESCOMPIL", mConn)

            'lecture du code actif:
            FBReaderLocal.Read()
            Dim CodeUseAJ As String
            Dim CodeAction As String
            ' Only the first row is read: column 0 holds the edition code and column 1 the trial
            ' marker.
            CodeUseAJ = FBReaderLocal.GetString(0)    'DEMO WHAT VERSION IS IT
            CodeAction = FBReaderLocal.GetString(1)   'MARTEAU OR POULET
            FBReaderLocal.Close()
            mConn.Close()

            ' Poulet maps to "0" and Marteau to "1"; any other text leaves VersionEssaiXJrs
            ' unchanged, so neither branch of the menu test below runs.
            If CodeAction = "Poulet" Then
                VersionEssaiXJrs = "0"
            ElseIf CodeAction = "Marteau" Then
                VersionEssaiXJrs = "1"
            End If

            Version_Pro_Home = CodeUseAJ

            'Je veux savoir si on utilise une version de démo.
            If VersionEssaiXJrs = "1" Then
                ' In the trial case the activation menu item is shown and the demo dialog opens
                ' modally, so startup waits here until it closes; in the other case the item is
                ' hidden.
                MnuDemoActivationToolStripMenuItem.Visible = True
                Frm_Demo.ShowDialog()
            ElseIf VersionEssaiXJrs = "0" Then
                MnuDemoActivationToolStripMenuItem.Visible = False
            End If

            'Je desire que le texte dans la statuss bar soit EMPLOYÉ ou PRO
            'et non la valeur stockée D, PRO ou HOME (à voir si HOME demeure)
            If Version_Pro_Home = "D" Then
                ' Codes D, MLM25, MLM50, MLM250 and MLMPRO each map to one edition label; any
                ' other code leaves Version_ProEdition_HomeEdition as it was.
                Version_ProEdition_HomeEdition = "Trial Edition"
            End If
            If Version_Pro_Home = "MLM25" Then
                Version_ProEdition_HomeEdition = "Pro 25 Edition"
            End If
            If Version_Pro_Home = "MLM50" Then
                Version_ProEdition_HomeEdition = "Pro 50 Edition"
            End If
            If Version_Pro_Home = "MLM250" Then
                Version_ProEdition_HomeEdition = "Pro 250 Edition"
            End If
            If Version_Pro_Home = "MLMPRO" Then
                Version_ProEdition_HomeEdition = "Pro Unlimited Edition"
            End If

            'je cherche la valeur du champ rcSecuriteActive.  Et je l'envoie dans une variable boléenne bSecuriteActive
            If CDbl(RetUneValeurDBase("rcSecuriteActive", "REGLESCOMPIL", "", "INT")) = 0 Then
                ' The value is converted with CDbl, so any non-zero value, not only 1, turns
                ' security on.
                bSecuriteActive = False
            Else
                bSecuriteActive = True
            End If

            ' User-defined field captions are loaded into globals: four for contacts, three for
            ' orders and three for revenue.
            glblUDF1 = RetUneValeurDBase("rcCON_UDF1", "REGLESCOMPIL", "", "String")
            glblUDF2 = RetUneValeurDBase("rcCON_UDF2", "REGLESCOMPIL", "", "String")
            glblUDF3 = RetUneValeurDBase("rcCON_UDF3", "REGLESCOMPIL", "", "String")
            glblUDF4 = RetUneValeurDBase("rcCON_UDF4", "REGLESCOMPIL", "", "String")

            glblCOM_UDF1 = RetUneValeurDBase("rcCOM_UDF1", "REGLESCOMPIL", "", "String")
            glblCOM_UDF2 = RetUneValeurDBase("rcCOM_UDF2", "REGLESCOMPIL", "", "String")
            glblCOM_UDF3 = RetUneValeurDBase("rcCOM_UDF3", "REGLESCOMPIL", "", "String")

            glblREV_UDF1 = RetUneValeurDBase("rcREV_UDF1", "REGLESCOMPIL", "", "String")
            glblREV_UDF2 = RetUneValeurDBase("rcREV_UDF2", "REGLESCOMPIL", "", "String")
            glblREV_UDF3 = RetUneValeurDBase("rcREV_UDF3", "REGLESCOMPIL", "", "String")

            ' An empty caption shows the localized "(N/A) :" text; otherwise the stored name is
            ' followed by the localized colon, e.g. a rcCON_UDF1 of "Team" gives "Team :" with the
            ' default text.
            If glblUDF1 = "" Then
                lblRechUDF1.Text = ml_string(375, "(N/A) :")
            Else
                lblRechUDF1.Text = glblUDF1 & ml_string(425, " :")
            End If
            If glblUDF2 = "" Then
                lblRechUDF2.Text = ml_string(375, "(N/A) :")
            Else
                lblRechUDF2.Text = glblUDF2 & ml_string(425, " :")
            End If
            If glblUDF3 = "" Then
                lblRechUDF3.Text = ml_string(375, "(N/A) :")
            Else
                lblRechUDF3.Text = glblUDF3 & ml_string(425, " :")
            End If
            If glblUDF4 = "" Then
                lblRechUDF4.Text = ml_string(375, "(N/A) :")
            Else
                lblRechUDF4.Text = glblUDF4 & ml_string(425, " :")
            End If

            ' The detail labels copy the search labels, so both panels start with the same
            ' captions.
            lblUDF1.Text = lblRechUDF1.Text
            lblUDF2.Text = lblRechUDF2.Text
            lblUDF3.Text = lblRechUDF3.Text
            lblUDF4.Text = lblRechUDF4.Text

            ' Restores the normal cursor set to AppStarting before the schema work.
            Me.Cursor = System.Windows.Forms.Cursors.Arrow

            'Remplissage squelette des champs à la fermeture
            sChampsFeuilleCON(0) = "CTPRENOM1"
            ' Entries are SQL select expressions, not only column names, ordered as the contact
            ' sheet fields, and they must stay aligned by index with sTypeChampsFeuilleCON below.
            sChampsFeuilleCON(1) = "CTPRENOM2"
            sChampsFeuilleCON(2) = "CTNOM1"
            sChampsFeuilleCON(3) = "CTNOM2"
            ' Ages are whole years between the birth date and today's date embedded as a literal
            ' when this runs; a NULL birth date gives a NULL age.
            sChampsFeuilleCON(4) = "DATEDIFF(year,  CTDATENAISS1, date " & FormatDateDBase(Today.Date, "d") & ")" 'doit pas mettre de NOM de champ ici
            sChampsFeuilleCON(5) = "DATEDIFF(year,  CTDATENAISS2, date " & FormatDateDBase(Today.Date, "d") & ")"
            sChampsFeuilleCON(6) = "ctCourriel"
            sChampsFeuilleCON(7) = "CTNOMCIE"
            sChampsFeuilleCON(8) = "ctTelephone1"
            sChampsFeuilleCON(9) = "ctTelephone2"
            sChampsFeuilleCON(10) = "ctTelephone3"
            sChampsFeuilleCON(11) = "ctDescrTel1"
            sChampsFeuilleCON(12) = "ctDescrTel2"
            sChampsFeuilleCON(13) = "ctDescrTel3"
            sChampsFeuilleCON(14) = "ctTelecopieur"
            sChampsFeuilleCON(15) = "ctSiteWeb"
            sChampsFeuilleCON(16) = "CTADRESSE1"
            sChampsFeuilleCON(17) = "CTADRESSE2"
            sChampsFeuilleCON(18) = "CTVILLE"
            sChampsFeuilleCON(19) = "CTPROVINCE"
            sChampsFeuilleCON(20) = "CTPAYS"
            sChampsFeuilleCON(21) = "CTCODEPOSTAL"
            ' ctType 1 to 4 maps to the localized prospect, downline, upline and other labels; any
            ' other value falls through the CASE, which has no ELSE, and yields NULL.
            sChampsFeuilleCON(22) = "(CASE WHEN ctType = 1 THEN '" & sSTR_Prospect & "' WHEN ctType = 2 THEN '" & sSTR_Downline & "' WHEN ctType = 3 THEN '" & sSTR_Upline & "' WHEN ctType = 4 THEN '" & sSTR_Autres & "' end)"
            sChampsFeuilleCON(23) = "CTDATEADHESION"
            sChampsFeuilleCON(24) = "CTNOMUSAGER"
            ' gsParrain supplies the sponsor expression and is reused in the search list and the
            ' sponsor combo query below.
            sChampsFeuilleCON(25) = gsParrain
            sChampsFeuilleCON(26) = "ctLevel"
            sChampsFeuilleCON(27) = "ctUDF1"
            sChampsFeuilleCON(28) = "ctUDF2"
            sChampsFeuilleCON(29) = "ctUDF3"
            sChampsFeuilleCON(30) = "ctUDF4"
            sChampsFeuilleCON(31) = "CTPHOTO1"
            sChampsFeuilleCON(32) = "ctNote"
            sChampsFeuilleCON(33) = "ctBankName"
            sChampsFeuilleCON(34) = "ctBranch"
            sChampsFeuilleCON(35) = "ctAccountNumber"
            ' Phone number and carrier are concatenated with || into a single sheet value.
            sChampsFeuilleCON(36) = "(ctSMS_Phone || ctSMS_Carrier)"  'Doit contenir 2 champs pour que ça fonctionne ...

            'Ici j'ai le type de champ...
            sTypeChampsFeuilleCON(0) = "texte"
            sTypeChampsFeuilleCON(1) = "texte"
            sTypeChampsFeuilleCON(2) = "texte"
            sTypeChampsFeuilleCON(3) = "texte"
            sTypeChampsFeuilleCON(4) = "texte"
            sTypeChampsFeuilleCON(5) = "texte"
            sTypeChampsFeuilleCON(6) = "texte"
            sTypeChampsFeuilleCON(7) = "texte"
            sTypeChampsFeuilleCON(8) = "texte"
            sTypeChampsFeuilleCON(9) = "texte"
            sTypeChampsFeuilleCON(10) = "texte"
            sTypeChampsFeuilleCON(11) = "texte"
            sTypeChampsFeuilleCON(12) = "texte"
            sTypeChampsFeuilleCON(13) = "texte"
            sTypeChampsFeuilleCON(14) = "texte"
            sTypeChampsFeuilleCON(15) = "texte"
            sTypeChampsFeuilleCON(16) = "texte"
            sTypeChampsFeuilleCON(17) = "texte"
            sTypeChampsFeuilleCON(18) = "texte"
            sTypeChampsFeuilleCON(19) = "texte"
            sTypeChampsFeuilleCON(20) = "texte"
            sTypeChampsFeuilleCON(21) = "texte"
            sTypeChampsFeuilleCON(22) = "texte"
            ' Types run parallel to the field array: index 23, the join date, is the only date,
            ' and index 31, the photo path, the only image, so reordering one array without the
            ' other mislabels fields.
            sTypeChampsFeuilleCON(23) = "date"
            sTypeChampsFeuilleCON(24) = "texte"
            sTypeChampsFeuilleCON(25) = "texte"
            sTypeChampsFeuilleCON(26) = "texte"
            sTypeChampsFeuilleCON(27) = "texte"
            sTypeChampsFeuilleCON(28) = "texte"
            sTypeChampsFeuilleCON(29) = "texte"
            sTypeChampsFeuilleCON(30) = "texte"
            sTypeChampsFeuilleCON(31) = "image"
            sTypeChampsFeuilleCON(32) = "texte"
            sTypeChampsFeuilleCON(33) = "texte"     'ctBankName
            sTypeChampsFeuilleCON(34) = "texte"     'ctBranch
            sTypeChampsFeuilleCON(35) = "texte"     'ctAccountNumber
            sTypeChampsFeuilleCON(36) = "texte"     'sSMS
            ' Table name and key column used together with the field arrays above.
            sTableCON = "Contact"
            sChampsRefCON = "ctNoSeq"

            sChampsRechercheCON(0) = "CTNOMUSAGER"
            ' Full names are searched in the combined form first name, a space, then last name.
            sChampsRechercheCON(1) = "ctPrenom1 || ' ' || ctNom1"
            sChampsRechercheCON(2) = "ctPrenom2 || ' ' || ctNom2"
            sChampsRechercheCON(3) = "ctVille"
            sChampsRechercheCON(4) = "ctTelephone1"
            sChampsRechercheCON(5) = gsParrain
            sChampsRechercheCON(6) = "ctUDF1"
            sChampsRechercheCON(7) = "ctUDF2"
            sChampsRechercheCON(8) = "ctUDF3"
            sChampsRechercheCON(9) = "ctUDF4"

            ' Each search expression is wrapped in UPPER(), e.g. ctVille becomes UPPER(ctVille),
            ' so it can be compared with upper-case search text whatever case the data was typed
            ' in.
            For i = 0 To NB_ChampsRechercheCON - 1
                sChampsRechercheCON(i) = "UPPER(" & sChampsRechercheCON(i) & ")"
            Next

            'Ici j'ai le type de champ...
            sTypeChampsRechercheCON(0) = "texte"
            sTypeChampsRechercheCON(1) = "texte"
            sTypeChampsRechercheCON(2) = "texte"
            sTypeChampsRechercheCON(3) = "texte"
            sTypeChampsRechercheCON(4) = "texte"
            sTypeChampsRechercheCON(5) = "texte"
            sTypeChampsRechercheCON(6) = "texte"
            sTypeChampsRechercheCON(7) = "texte"
            sTypeChampsRechercheCON(8) = "texte"
            sTypeChampsRechercheCON(9) = "texte"

            ' One row per ctNoParrain value: active contacts whose sponsor exists and has a
            ' non-negative number, plus those with sponsor 0. Because "*" is added first, the
            ' combo always has an item and index 0 is selected.
            LectureFBReader(FBReader, "SELECT " & gsParrain & " FROM Contact WHERE ((SELECT COUNT(Contact3.ctNoSeq) FROM Contact as Contact3 WHERE Contact3.ctNoSeq = Contact.ctNoParrain) > 0 AND ctInactif = 0 AND ctNoParrain >= 0) OR ctNoParrain = 0 GROUP BY ctNoParrain", Nothing)
            ComboBoxRech5.Items.Clear()
            ComboBoxRech5.Items.Add("*")
            While FBReader.Read = True
                ComboBoxRech5.Items.Add(FBReader.GetString(0))
            End While
            If ComboBoxRech5.Items.Count > 0 Then
                ComboBoxRech5.SelectedIndex = 0
            End If
            FBReader.Close()

            ' Saved report choices pick the radio buttons: 1 means selected employees and 2 all of
            ' them; for the period, 1 is year, 2 month, 3 range and 4 all. Other values leave the
            ' buttons as they are.
            If g19RappEmplSelRapports = 1 Then
                radbtnEmplSel.Checked = True
            ElseIf g19RappEmplSelRapports = 2 Then
                radbtnEmplTous.Checked = True
            End If

            If g18RappPerSelRapports = 1 Then
                RadBtnPerAnnee.Checked = True
            ElseIf g18RappPerSelRapports = 2 Then
                RadBtnPerMois.Checked = True
            ElseIf g18RappPerSelRapports = 3 Then
                RadBtnPerPeriode.Checked = True
            ElseIf g18RappPerSelRapports = 4 Then
                RadBtnPerTous.Checked = True
            End If

            'Assigner les valeurs par défaut
            dtpPerDebut.Value = CDate(Year(DateTime.Today).ToString & "-01-01")
            dtpPerFin.Value = DateTime.Today

            cmbPerAnnee.Items.Clear()
            ' The year list holds 26 entries, from the current year Y down to Y - 25, with Y
            ' selected.
            For i = 0 To 25
                cmbPerAnnee.Items.Add((DateTime.Today.Year - i).ToString)
            Next i
            cmbPerAnnee.SelectedIndex = 0

            cmbPerMois.Items.Clear()
            cmbPerMoisAnnee.Items.Clear()

            'REMPLISSAGE DES MOIS ET ANNÉES
            For i = 1 To 12

                ' Format with "00" pads the month numbers, giving "01" through "12".
                cmbPerMois.Items.Add(Format(i, "00"))

            Next i

            ' The index is the current month minus one, e.g. month 3 selects "03".
            cmbPerMois.SelectedIndex = Now.Month - 1

            ' The month-year list starts with next year, then the current year and 15 earlier
            ' ones, 17 items in all; index 1 selects the current year.
            cmbPerMoisAnnee.Items.Add(Now.AddYears(+1).Year.ToString)

            For i = 0 To 15
                cmbPerMoisAnnee.Items.Add(Now.AddYears(i * -1).Year.ToString)
            Next i

            cmbPerMoisAnnee.SelectedIndex = 1

            ' Called after the period radio buttons, dates and combos above are all set.
            RefreshGroupBoxPeriode()

            ' The contact grid refresh comes after the field and search arrays are filled.
            RefreshIGridCON(False, False, False, True, 0, 0, False)

            'Msttcourr: Reffresh arbre du prog.
            RefreshTreeView()

            'Refresh grid losrque l'on refresh les courriels
            AlertesDemarrage()

            'Call de la procedure écraser sur grid Arbre des fonctions courantes
            UpdateAffGriTree()

            ' The splitter position comes from setting 0 ("384" by default); bFormLoadFini is set
            ' only after every step before it has run.
            SplitContainer1.SplitterDistance = g0PosSplitterFrm_Main
            bFormLoadFini = True

        End If

    End Sub

    ''' <summary>
    ''' The start's daily alert pass. Unread alerts open the alerts window as Timer1 does, once the
    ''' main window is up, so the start does not wait on the dialog.
    ''' </summary>
    Public Sub AlertesDemarrage()
        ' Only a return value of 1 from the daily update opens the window; BeginInvoke queues
        ' ShowDialog on the form's message loop instead of calling it here.
        If MAJQuotidienneAlertes(True) = 1 Then
            BeginInvoke(New MethodInvoker(Sub() Frm_Alertes.ShowDialog()))
        End If
    End Sub

    ''' <summary>
    ''' The menu item is made visible during startup in the trial case, and each click reopens the
    ''' same demo dialog modally.
    ''' </summary>
    Private Sub MnuDemoActivationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuDemoActivationToolStripMenuItem.Click
        Frm_Demo.ShowDialog()
    End Sub

End Class
