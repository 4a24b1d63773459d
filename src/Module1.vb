' Holds the application-wide state that the forms share: localized labels, SQL expression
' fragments built from those labels, column width and visibility arrays for ten grids, window and
' report settings, OLE DB connection objects and Win32 declarations. The labels are read through
' MLString.ml_string when the module initializes. The SQL fragments then paste them in as quoted
' literals, so each fragment carries the language that was active at that moment. Beside the state
' sit a few routines: a locale query, an editor for the Windows ACL of a file or folder, a
' quote-doubling helper for SQL literals, and a collector for the selected cells of a grid.
Option Explicit On
Option Strict Off

Imports System.Data.OleDb
Imports TenTec.Windows.iGridLib
Imports MySql.Data.MySqlClient

Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.Marshal
Imports System.ComponentModel 'needed for Win32Exception
Imports System.Security.AccessControl

Partial Module Module1


#Region "Variables d'Environnement"

    ''' <summary>
    ''' SQL expression for a contact's display label, using || as the SQL concatenation operator.
    ''' When ctNomCIE is empty the label is the upper-cased ctNom1, a comma and ctPrenom1. Otherwise
    ''' ctNomCIE and " - " come first. A non-empty ctNomUsager is appended in parentheses with no
    ''' space before it. Example: ctNomCIE 'abc', ctNom1 'nom', ctPrenom1 'pre' and ctNomUsager 'u1'
    ''' give "abc - NOM, pre(u1)".
    ''' </summary>
    Public gsContact As String = "(CASE ctNomCIE WHEN '' THEN UPPER(ctNom1) || ', ' || ctPrenom1 || (CASE ctNomUsager WHEN '' THEN '' ELSE '(' || ctNomUsager || ')' END) ELSE ctNomCIE || ' - ' || UPPER(ctNom1) || ', ' || ctPrenom1 || (CASE ctNomUsager WHEN '' THEN '' ELSE '(' || ctNomUsager || ')' END) END)"

    Public bProvFrm_Alertes As Boolean

    ''' <summary>
    ''' Each label is fetched by numeric id, with the French text as the second argument to
    ''' ml_string. These fields must stay declared above the SQL fragments further down. Module
    ''' fields are initialized in textual order, so a fragment declared before them would embed no
    ''' label text.
    ''' </summary>
    Public sSTR_NonReconnue As String = MLString.ml_string(502, "Non reconnue")
    Public sSTR_Reconnue As String = MLString.ml_string(503, "Reconnue")
    Public sSTR_apresassignationrappelcontact As String = MLString.ml_string(461, " après assignation du rappel au contact")
    Public sSTR_Unefoisparanle As String = MLString.ml_string(462, "Une fois par an, le ")
    Public sSTR__dechaquemois As String = MLString.ml_string(463, " de chaque mois")
    Public sSTR_Toutles As String = MLString.ml_string(464, "Tout les")
    Public sSTR_Le_ As String = MLString.ml_string(465, "Le ")
    Public sSTR__jours As String = MLString.ml_string(466, " jours")
    Public sSTR__semaines As String = MLString.ml_string(467, " semaines")
    Public sSTR__mois As String = MLString.ml_string(468, " mois")
    Public sSTR__ans As String = MLString.ml_string(469, " ans")
    Public sSTR_UneFoisSeulement As String = MLString.ml_string(470, "Une fois seulement")
    Public sSTR_AppelTel As String = MLString.ml_string(471, "Appel téléphonique")
    Public sSTR_EnvoiCourriel As String = MLString.ml_string(472, "Envoi de courriel")
    ''' <summary>
    ''' The apostrophe is doubled because this label is pasted between single quotes inside the SQL
    ''' CASE expressions below, where '' stands for one quote character.
    ''' </summary>
    Public sSTR_EnvoiCourrielPreEnr As String = MLString.ml_string(473, "Envoi d''un courriel pré-enregistré")
    Public sSTR_Prospect As String = MLString.ml_string(397, "Prospect")
    Public sSTR_Downline As String = MLString.ml_string(398, "Downline")
    Public sSTR_Upline As String = MLString.ml_string(28, "Upline")
    Public sSTR_Autres As String = MLString.ml_string(27, "Autres")
    Public sSTR_Jesuisleparrain As String = MLString.ml_string(474, "Je suis le parrain")

    Public bSecuriteActive As Boolean
    Public NbJourDEMO As Integer = 30
    Public VersionEssaiXJrs As String
    Public Version_Pro_Home As String
    Public Version_ProEdition_HomeEdition As String

    Public bProvFrm_COAjoutModif As Boolean
    Public bProvFrm_GroupeRappels As Boolean
    Public bProvFrm_GroupeRappelsAjoutModif As Boolean
    Public bProvFrm_Commandes As Boolean

    Public gNoRappelMaitreSelEnCours As Integer

    Public gNoCOSelEnCours As Integer

    Public bProvFrm_CRListeGlobale As Boolean

    Public gsServeurDBase As String = "(local)"

    ''' <summary>
    ''' Rows with lr-prefixed columns are keyed on lrTypeRappel 1 to 4. Type 1 looks up coSujet in
    ''' Courriels through lrNoCourriels, types 2 and 3 read a column of the row itself, and type 4
    ''' uses the fixed "Autres" label. Any other type yields SQL NULL, because the CASE has no ELSE.
    ''' </summary>
    Public gsRappelSeulListeRappel As String = "(CASE lrTypeRappel WHEN 1 THEN (SELECT coSujet FROM Courriels WHERE coNoSeq = lrNoCourriels)  WHEN 2 THEN LRSUJETCOURRIEL WHEN 3 THEN LRDESCRAPPEL WHEN 4 THEN '" & sSTR_Autres & "' END)"
    Public gsTypeRappelSeulListeRappel As String = "(CASE lrTypeRappel WHEN 1 THEN '" & sSTR_EnvoiCourrielPreEnr & "' WHEN 2 THEN '" & sSTR_EnvoiCourriel & "' WHEN 3 THEN '" & sSTR_AppelTel & "' WHEN 4 THEN '" & sSTR_Autres & "' END)"
    ''' <summary>
    ''' Joins the type label with its detail in parentheses. With the default labels, type 3 and
    ''' LRDESCRAPPEL 'x' give "Appel téléphonique (x)".
    ''' </summary>
    Public gsTypeListeRappel As String = "(CASE lrTypeRappel WHEN 1 THEN '" & sSTR_EnvoiCourrielPreEnr & "' || ' (' || (SELECT coSujet FROM Courriels WHERE coNoSeq = lrNoCourriels) || ')' WHEN 2 THEN '" & sSTR_EnvoiCourriel & "' || ' (' || LRSUJETCOURRIEL || ')' WHEN 3 THEN '" & sSTR_AppelTel & "' || ' (' || LRDESCRAPPEL || ')' WHEN 4 THEN '" & sSTR_Autres & "' || ' (' || lrDescrAutres || ')' END)"
    ''' <summary>
    ''' An lrFreqRappelActif of 0 gives the one-time label. A value of 1 appends a unit to lrFreqNB,
    ''' chosen by lrFreqType: 1 days, 2 weeks, 3 months, 4 years. Example: flag 1, type 2 and
    ''' lrFreqNB 3 give "3 semaines", since the unit label carries its own leading space. Other flag
    ''' or type values give NULL.
    ''' </summary>
    Public gsPeriodeListeRappel As String = "(CASE WHEN lrFreqRappelActif = 0 THEN '" & sSTR_UneFoisSeulement & "' WHEN lrFreqRappelActif = 1 THEN (CASE WHEN lrFreqType = 1 THEN lrFreqNB || '" & sSTR__jours & "' WHEN lrFreqType = 2 THEN lrFreqNB || '" & sSTR__semaines & "' WHEN lrFreqType = 3 THEN lrFreqNB || '" & sSTR__mois & "' WHEN lrFreqType = 4 THEN lrFreqNB || '" & sSTR__ans & "' end)  END)"

    ''' <summary>
    ''' Same constructions as the lr fragments above, applied to cr-prefixed columns. Both sets map
    ''' codes 1 to 4 to the same labels.
    ''' </summary>
    Public gsTypeRappel As String = "(CASE crTypeRappel WHEN 1 THEN '" & sSTR_EnvoiCourrielPreEnr & "' || ' (' || (SELECT coSujet FROM Courriels WHERE coNoSeq = crNoCourriels) || ')' WHEN 2 THEN '" & sSTR_EnvoiCourriel & "' || ' (' || CRSUJETCOURRIEL || ')' WHEN 3 THEN '" & sSTR_AppelTel & "' || ' (' || CRDESCRAPPEL || ')' WHEN 4 THEN '" & sSTR_Autres & "' || ' (' || crDescrAutres || ')' END)"
    Public gsTypeRappelSimple As String = "(CASE crTypeRappel WHEN 1 THEN '" & sSTR_EnvoiCourrielPreEnr & "' WHEN 2 THEN '" & sSTR_EnvoiCourriel & "' WHEN 3 THEN '" & sSTR_AppelTel & "' WHEN 4 THEN '" & sSTR_Autres & "' END)"

    Public gsPeriodeRappel As String = "(CASE WHEN crFreqRappelActif = 0 THEN '" & sSTR_UneFoisSeulement & "' WHEN crFreqRappelActif = 1 THEN (CASE WHEN crFreqType = 1 THEN crFreqNB || '" & sSTR__jours & "' WHEN crFreqType = 2 THEN crFreqNB || '" & sSTR__semaines & "' WHEN crFreqType = 3 THEN crFreqNB || '" & sSTR__mois & "' WHEN crFreqType = 4 THEN crFreqNB || '" & sSTR__ans & "' end)  END)"

    ''' <summary>
    ''' Refers to the alias Contact2, so this text is only valid inside the sub-select of gsParrain,
    ''' where that alias is defined.
    ''' </summary>
    Public sUserNameParrain As String = "(CASE WHEN Contact2.ctNomUsager <> '' THEN ' (' || Contact2.ctNomUsager || ')' ELSE '' END)"
    ''' <summary>
    ''' Sponsor label for a row of the Contact table. A positive ctNoParrain is looked up as another
    ''' Contact row and shown as first name, last name and optional user name, with ctNomCIE and " -
    ''' " in front when it is set. A value of 0 yields the "Je suis le parrain" label, and a
    ''' negative value yields an empty string. The outer query must name the table Contact.
    ''' </summary>
    Public gsParrain As String = "(CASE WHEN Contact.ctNoParrain > 0 THEN (SELECT (CASE Contact2.ctNomCIE WHEN '' THEN (Contact2.ctPrenom1 || ' ' || Contact2.ctNom1 || " & sUserNameParrain & ") ELSE (Contact2.ctNomCIE || ' - ' || Contact2.ctPrenom1 || ' ' || Contact2.ctNom1 || " & sUserNameParrain & ") END) FROM Contact AS Contact2 WHERE Contact2.ctNoSeq = Contact.ctNoParrain) WHEN Contact.ctNoParrain = 0 THEN '" & sSTR_Jesuisleparrain & "' ELSE '' END)"

    Public gNoCONSelEnCours As Integer
    Public gNoCOMSelEnCours As Integer

    Public glblUDF1 As String
    Public glblUDF2 As String
    Public glblUDF3 As String
    Public glblUDF4 As String
    Public glblCOM_UDF1 As String
    Public glblCOM_UDF2 As String
    Public glblCOM_UDF3 As String
    Public glblREV_UDF1 As String
    Public glblREV_UDF2 As String
    Public glblREV_UDF3 As String

    Public gPerSelectionnee As Integer

	Public sCheminData As String
	Public sCheminApplicationDataFolder As String

    Public gTablFichierLargCol() As String

    ''' <summary>
    ''' The ten grids share the layout tables below. Each grid has a column count (NBColFrm_*), a
    ''' count of spare columns in use (NBSpareUtilise*, where only the alert grid uses one) and a
    ''' start offset (IndexDepartFich*).
    ''' </summary>
    Public Const NBGridATraiter As Integer = 10
    Public Const NBColonneDeSpareParGrid As Integer = 14

    Public Const NBSpareUtiliseFrm_MainGridCON As Integer = 0
    Public Const NBSpareUtiliseFrm_MainGridCOM As Integer = 0
    Public Const NBSpareUtiliseFrm_MainGridCR As Integer = 0
    Public Const NBSpareUtiliseFrm_Courriels As Integer = 0
    Public Const NBSpareUtiliseFrm_RappelsMaitre As Integer = 0
    Public Const NBSpareUtiliseFrm_ListeRappelsGridListesRappels As Integer = 0
    Public Const NBSpareUtiliseFrm_ListeRappelsGridRappels As Integer = 0
    Public Const NBSpareUtiliseFrm_Alertes As Integer = 1
    Public Const NBSpareUtiliseFrm_Commandes As Integer = 0
    Public Const NBSpareUtiliseFrm_Revenus As Integer = 0

    Public Const NBColFrm_MainGridCON As Integer = 16
    Public Const NBColFrm_MainGridCOM As Integer = 7
    Public Const NBColFrm_MainGridCR As Integer = 4
    Public Const NBColFrm_Courriels As Integer = 2
    Public Const NBColFrm_RappelsMaitre As Integer = 2
    Public Const NBColFrm_ListeRappelsGridListesRappels As Integer = 3
    Public Const NBColFrm_ListeRappelsGridRappels As Integer = 2
    Public Const NBColFrm_Alertes As Integer = 10
    Public Const NBColFrm_Commandes As Integer = 13
    Public Const NBColFrm_Revenus As Integer = 8

    ''' <summary>
    ''' Offsets rise from 0 to 139. For the main contact grid, the gap of 30 to the next offset
    ''' equals its 16 columns plus the 14 spares.
    ''' </summary>
    Public Const IndexDepartFichFrm_MainGridCON As Integer = 0
    Public Const IndexDepartFichFrm_MainGridCOM As Integer = 30
    Public Const IndexDepartFichFrm_MainGridCR As Integer = 39
    Public Const IndexDepartFichFrm_Courriels As Integer = 46
    Public Const IndexDepartFichFrm_RappelsMaitre As Integer = 58
    Public Const IndexDepartFichFrm_ListeRappelsGridListesRappels As Integer = 72
    Public Const IndexDepartFichFrm_ListeRappelsGridRappels As Integer = 87
    Public Const IndexDepartFichFrm_Alertes As Integer = 100
    Public Const IndexDepartFichFrm_Commandes As Integer = 122
    Public Const IndexDepartFichFrm_Revenus As Integer = 139

    Public Const NB_ElementConfigLargCol As Integer = 209
    ''' <summary>
    ''' This first array is sized from the next grid's offset: upper bound 30 - 1 = 29, so 30 slots.
    ''' The other arrays use column count + 13 as upper bound, which gives count + 14 zero-based
    ''' slots. For Commandes that is 13 + 13 = 26 as upper bound, so 27 slots: 13 columns and 14
    ''' spares.
    ''' </summary>
    Public g1LColFrm_MainGridCON(IndexDepartFichFrm_MainGridCOM - 1) As Integer
    Public g2LColFrm_MainGridCOM(NBColFrm_MainGridCOM + 13) As Integer
    Public g3LColFrm_MainGridCR(NBColFrm_MainGridCR + 13) As Integer
    Public g4LColFrm_Courriels(NBColFrm_Courriels + 13) As Integer
    Public g5LColFrm_RappelsMaitre(NBColFrm_RappelsMaitre + 13) As Integer
    Public g6LColFrm_ListeRappelsGridListesRappels(NBColFrm_ListeRappelsGridListesRappels + 13) As Integer
    Public g7LColFrm_ListeRappelsGridRappels(NBColFrm_ListeRappelsGridRappels + 13) As Integer
    Public g8LColFrm_Alertes(NBColFrm_Alertes + 13) As Integer
    Public g9LColFrm_Commandes(NBColFrm_Commandes + 13) As Integer
    Public g10LColFrm_Revenus(NBColFrm_Revenus + 13) As Integer

    Public gTablFichierAffCol() As String
    Public Const NB_ElementConfigAffCol As Integer = 209
    ''' <summary>
    ''' Visibility arrays use the same bounds as the width arrays above, so one index ranges over
    ''' the same slots in both.
    ''' </summary>
    Public g1AffColFrm_MainGridCON(IndexDepartFichFrm_MainGridCOM - 1) As Integer
    Public g2AffColFrm_MainGridCOM(NBColFrm_MainGridCOM + 13) As Integer
    Public g3AffColFrm_MainGridCR(NBColFrm_MainGridCR + 13) As Integer
    Public g4AffColFrm_Courriels(NBColFrm_Courriels + 13) As Integer
    Public g5AffColFrm_RappelsMaitre(NBColFrm_RappelsMaitre + 13) As Integer
    Public g6AffColFrm_ListeRappelsGridListesRappels(NBColFrm_ListeRappelsGridListesRappels + 13) As Integer
    Public g7AffColFrm_ListeRappelsGridRappels(NBColFrm_ListeRappelsGridRappels + 13) As Integer
    Public g8AffColFrm_Alertes(NBColFrm_Alertes + 13) As Integer
    Public g9AffColFrm_Commandes(NBColFrm_Commandes + 13) As Integer
    Public g10AffColFrm_Revenus(NBColFrm_Revenus + 13) As Integer

    Public gTablFichierConfig() As String
    ''' <summary>
    ''' The count of 23 matches the fields g0 to g22 below, one per setting. Adding a setting means
    ''' raising this count.
    ''' </summary>
    Public Const NB_ElementConfig As Integer = 23
    Public g0PosSplitterFrm_Main As Integer
    Public g1EtatFenetreFrm_Main As Integer
    Public g2NomServeur As String
    Public g3UsePrintDialog As String
    Public g4LargFrm_RappelsMaitre As String
    Public g5HautFrm_RappelsMaitre As String
    Public g6EtatFrm_RappelsMaitre As String
    Public g7LargFrm_Courriels As String
    Public g8HautFrm_Courriels As String
    Public g9EtatFrm_Courriels As String
    Public g10FenetreAlertesChkBox_Reconnues As Integer
    Public g11FenetreAlertesChkBox_NonReconnues As Integer
    Public g12LargFenetreAlertes As Integer
    Public g13HautFenetreAlertes As Integer
    Public g14EtatFenetreAlertes As Integer
    Public g15LargFenetreCommandes As Integer
    Public g16HautFenetreCommandes As Integer
    Public g17EtatFenetreCommandes As Integer
    Public g18RappPerSelRapports As Integer
    Public g19RappEmplSelRapports As Integer
    Public g20LargFenetreRevenus As Integer
    Public g21HautFenetreRevenus As Integer
    Public g22EtatFenetreRevenus As Integer


    Public gbOKPressed As Boolean = False

    Public gsQueryEnCours As String
	Public sVersionEnCours As String
	Public sOSEnCours As String

	''' <summary>
	''' Both values are captured once, when the module initializes.
	''' </summary>
	Public ComputerUserName As String = My.User.Name
	Public ComputerName As String = My.Computer.Name

	Public Const sAppTitle As String = "MLM Network Marketing Helper"

    Public bProvFrm_Courriels As Boolean = False
    Public bProvFrm_Main As Boolean = False
    Public bProvFrm_CONAjoutModif As Boolean = False
    Public bProvFrm_COMAjoutModif As Boolean = False
    Public bProvFrm_CRAjoutModif As Boolean = False
    Public bProvFrm_RappelsMaitre As Boolean = False
    Public bProvFrm_Revenus As Boolean = False

    Public gTaxe1 As Double
    Public gTaxe2 As Double
    Public sSeparateurMillier As String
    Public sSymboleMonetaire As String
    Public lenSymboleMonetaire As Short

	Public gEmailSupport As String = "support@vendor.example"
    Public gURL_NomDomaine As String = "vendor.example"
    Public sCheminApp As String
    Public gMotPDBase As String = "<DB_PASSWORD>"
    Public gModeCalculTaxe As Integer
    Public gLabelTaxe1 As String
    Public gLabelTaxe2 As String
    Public gLabelEtatFacture1 As String
    Public gLabelEtatFacture2 As String
    Public gLabelEtatFacture3 As String
    Public gLabelEtatFacture4 As String
    Public gLabelEtatFacture5 As String

    Public gActionEnCours As Integer
    Public gNoSeqEnCours As Long
    Public gActionCONEnCours As Integer
    Public gNoSeqCONEnCours As Long
    Public gActionCOMEnCours As Integer
    Public gNoSeqCOMEnCours As Long
    Public gActionCOEnCours As Integer
    Public gNoSeqCOEnCours As Long
    Public gActionCREnCours As Integer
    Public gNoSeqCREnCours As Long


    Public gActionRAPEnCours As Integer
    Public gNoSeqRAPEnCours As Long
    Public gActionREVEnCours As Integer
    Public gNoSeqREVEnCours As Long
    Public gChampsAModifier As String

    Public gTabEnCours As Integer

    Public ConnStr As String = ""

    ''' <summary>
    ''' The mConn* objects are created unopened at start-up. The SQLConn* and FbConn* variables are
    ''' only declared and stay Nothing until code assigns a connection to them.
    ''' </summary>
    Public mConn As New OleDbConnection()
    Public mConn2 As New OleDbConnection()
    Public mConn3 As New OleDbConnection()
    Public mConn4 As New OleDbConnection()
    Public mConn5 As New OleDbConnection()
    Public mConn6 As New OleDbConnection()
    Public SQLConn As OleDbConnection
    Public SQLConn2 As OleDbConnection
    Public SQLConn3 As OleDbConnection
    Public SQLConn4 As OleDbConnection
    Public SQLConn5 As OleDbConnection
    Public SQLConn6 As OleDbConnection
    Public SQLConnResRetUneValDBase As OleDbConnection
    Public SQLConnRes2 As OleDbConnection
    Public SQLConnRes1 As OleDbConnection

    Public mConnResTransacLoc As New OleDbConnection()
    Public mConnResTransacLoc2 As New OleDbConnection()
    Public mConnResUpdateAlerte As New OleDbConnection()
    Public mConnResUpdateAlerte2 As New OleDbConnection()
    Public mConnResUpdateAlerte3 As New OleDbConnection()

    Public FbConn As OleDbConnection
    Public FbConn2 As OleDbConnection
    Public FbConn3 As OleDbConnection
    Public FbConn4 As OleDbConnection
    Public FbConn5 As OleDbConnection
    Public FbConn6 As OleDbConnection
    Public FbConnResTransacLoc As OleDbConnection
    Public FbConnResUpdateAlertes As OleDbConnection
    Public FbConnResLastOdoReading As OleDbConnection
    Public FbConnResLastDateOdoReading As OleDbConnection
    Public FbConnResRetrieveEtatEntretien As OleDbConnection
    Public FbConnResRetrieveEtatAlertesContact As OleDbConnection
    Public FbConnResRetrieveEtatVehicule As OleDbConnection
    Public FbConnResRetUneValDBase As OleDbConnection

    ''' <summary>
    ''' These are nShowCmd values for ShellExecute: SW_SHOW shows the window normally and
    ''' SW_SHOWMAXIMIZED shows it maximized.
    ''' </summary>
    Public Const SW_SHOW As Short = 5
    Public Const SW_SHOWMAXIMIZED As Short = 3


	''' <summary>
	''' The ANSI entry point ShellExecuteA is named explicitly, so string arguments are marshalled
	''' as ANSI.
	''' </summary>
	Public Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hwnd As Integer, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer

    ''' <summary>
    ''' A negative result means the most significant bit is set, that is, the key is currently down.
    ''' </summary>
    Declare Function GetAsyncKeyState Lib "User32" (ByVal uAction As Integer) As Short

    Private Declare Function GetLocaleInfoA Lib "kernel32" (ByVal intLocale As Integer, ByVal intType As Integer, ByVal strRetour As String, ByVal intLongueurRetour As Integer) As Integer

    ''' <summary>
    ''' Asks GetLocaleInfoA for the setting chosen by Flag, passing 0 as the locale argument.
    ''' </summary>
    Public Function GetLocaleInfo(ByVal Flag As GetLocaleInfoFlags) As String

        ' The API writes into a caller-supplied buffer. The 255 spaces reserve that room, and Len
        ' passes the same size as the maximum length.
        Dim sReponse As String = Space(255)

        GetLocaleInfoA(0, Flag, sReponse, Len(sReponse))

        ' The buffer is returned as is, at its full length and without trimming.
        Return sReponse

    End Function

#End Region

#Region "Gestion de la Sécurité NTFS"


    ' Declare external procedures and consts.

    Private Const SE_FILE_OBJECT = 1
    ''' <summary>
    ''' Access rights and flags for the ACL calls. SET_ACCESS is the access mode passed to
    ''' BuildExplicitAccessWithName. The two *_INHERIT_ACE flags combine so the new entry is
    ''' inherited by child files and subfolders.
    ''' </summary>
    Private Const DACL_SECURITY_INFORMATION = &H4
    Private Const SET_ACCESS = 2
    Private Const SYNCHRONIZE = &H100000
    Private Const READ_CONTROL = &H20000
    Private Const WRITE_DAC = &H40000
    Private Const WRITE_OWNER = &H80000
    Private Const STANDARD_RIGHTS_READ = READ_CONTROL
    Private Const STANDARD_RIGHTS_WRITE = READ_CONTROL
    Private Const DELETE_CHILD = &H40
    Private Const ALL_ACCESS = (&H1F0000 Or SYNCHRONIZE Or &H1FF)
    Private Const GENERIC_ALL = &H10000000
    Private Const GENERIC_EXECUTE = &H20000000
    Private Const GENERIC_READ = &H80000000
    Private Const GENERIC_WRITE = &H40000000
    Private Const CONTAINER_INHERIT_ACE = 2
    Private Const OBJECT_INHERIT_ACE = 1

    ''' <summary>
    ''' Auto lets the marshaller pick the ANSI or Unicode entry point. The EXPLICIT_ACCESS structure
    ''' is passed ByRef so the API can fill it in.
    ''' </summary>
    Public Declare Auto Sub BuildExplicitAccessWithName Lib "AdvAPI32.DLL" (ByRef pExplicitAccess As EXPLICIT_ACCESS, ByVal pTrusteeName As String, ByVal AccessPermissions As Integer, ByVal AccessMode As Integer, ByVal Inheritance As Integer)

    Public Declare Auto Function SetEntriesInAcl Lib "AdvAPI32.DLL" (ByVal cCountOfExplicitEntries As Integer, ByRef pListOfExplicitEntries As EXPLICIT_ACCESS, ByVal OldAcl As IntPtr, ByRef NewAcl As IntPtr) As Integer

    Public Declare Auto Function GetNamedSecurityInfo Lib "AdvAPI32.DLL" (ByVal pObjectName As String, ByVal ObjectType As Integer, ByVal SecurityInfo As Integer, ByRef ppsidOwner As IntPtr, ByRef ppsidGroup As IntPtr, ByRef ppDacl As IntPtr, ByRef ppSacl As IntPtr, ByRef ppSecurityDescriptor As IntPtr) As Integer

	Public Declare Auto Function SetNamedSecurityInfo Lib "AdvAPI32.DLL" (ByVal pObjectName As String, ByVal ObjectType As Integer, ByVal SecurityInfo As Integer, ByVal psidOwner As IntPtr, ByVal psidGroup As IntPtr, ByVal pDacl As IntPtr, ByVal pSacl As IntPtr) As Integer

	''' <summary>
	''' Modify File/Directory permissions under Windows.
	''' </summary>
	''' <param name="strPath">specifies path and file or folder name to operate on</param>
	''' <param name="strUserName">name of user or group to give permissions to.</param>
	''' <param name="strPerm">desired level of permission, choose from array:
	''' Full Control, Modify, Read & Execute, List Folder Contents, Read, Write.
	''' permission name string must match exactly
	''' </param>
    ''' <remarks>
    ''' </remarks>
	Public Sub SetPermissions(ByRef strPath As String, ByVal strUserName As String, ByVal strPerm As String)
		' blnChkFil is True for a file and False for a folder, and it decides whether "List Folder
		' Contents" is accepted. ptrNewDacl receives the DACL that SetEntriesInAcl allocates.
		Dim blnChkFil As Boolean
		Dim udtExplicitAccess As New EXPLICIT_ACCESS
		Dim lngAccessMask As Integer
		Dim lngRet As Integer
		Dim ptrObjectDacl As IntPtr
		Dim ptrNewDacl As IntPtr
		Dim w32e As Win32Exception

		blnChkFil = True
		'check file/folder exists and set flag if it is a file not a folder
		If Not File.Exists(strPath) Then
			If Not Directory.Exists(strPath) Then 'neither a file nor a folder found
				' Nothing has been changed yet when this is thrown.
				Throw New Exception("File or Directory not found")
			Else
				blnChkFil = False 'a folder, not a file
			End If
		End If

		' Any other string, including an empty one, raises "Invalid permission argument". This
		' happens before any security call, so the object is left unchanged.
		Select Case strPerm
			Case "Full Control"
				lngAccessMask = ALL_ACCESS
			Case "Modify"
				lngAccessMask = &H1301BF
			Case "Read & Execute"
				lngAccessMask = &HA0000000
			Case "List Folder Contents"
				If blnChkFil Then 'file/folder flag not matching
					Throw New Exception("Permission argument not applicable to files")
				Else
					' A folder gets GENERIC_EXECUTE alone for this choice.
					lngAccessMask = GENERIC_EXECUTE
				End If
			Case "Read"
				lngAccessMask = GENERIC_READ
			Case "Write"
				lngAccessMask = GENERIC_WRITE
			Case Else
				Throw New Exception("Invalid permission argument")
		End Select

		'retrieve existing DACL
		lngRet = GetNamedSecurityInfo(strPath, SE_FILE_OBJECT, DACL_SECURITY_INFORMATION, 0, 0, ptrObjectDacl, 0, 0)
		' lngRet is a Win32 error code, and Win32Exception turns it into the system message. That
		' message is rethrown inside a plain Exception, so callers receive the text but not the
		' code.
		If lngRet <> 0 Then 'error, bomb out with error message
			w32e = New Win32Exception(lngRet)
			Throw New Exception(w32e.Message)
		End If

		'set up EXPLICIT_ACCESS with access permissions needed
        BuildExplicitAccessWithName(udtExplicitAccess, strUserName, lngAccessMask, SET_ACCESS, OBJECT_INHERIT_ACE Or CONTAINER_INHERIT_ACE)
		'create new DACL with access permissions needed added to existing permissions
		lngRet = SetEntriesInAcl(1, udtExplicitAccess, ptrObjectDacl, ptrNewDacl)
		' SetEntriesInAcl merges the single entry into a new copy of the existing DACL. With
		' SET_ACCESS, the named trustee's previous rights are replaced by the new mask, while
		' other trustees keep theirs.
		If lngRet <> 0 Then 'error, bomb out with error message
			w32e = New Win32Exception(lngRet)
			Throw New Exception(w32e.Message)
		End If

		'write new DACL back to file/folder
		lngRet = SetNamedSecurityInfo(strPath, SE_FILE_OBJECT, DACL_SECURITY_INFORMATION, 0, 0, ptrNewDacl, 0)
		' Permissions on disk change only when this call succeeds. A failure in any earlier step
		' leaves the object as it was.
		If lngRet <> 0 Then 'error, bomb out with error message
			w32e = New Win32Exception(lngRet)
			Throw New Exception(w32e.Message)
		End If

		' Releases the DACL allocated by SetEntriesInAcl after it has been written back.
		FreeHGlobal(ptrNewDacl)

	End Sub

#End Region

    ''' <summary>
    ''' SQLConn must already reference an OleDbConnection with its connection string set. It is
    ''' declared without New, so it is Nothing until assigned.
    ''' </summary>
    Public Sub main()

			SQLConn.Open()

    End Sub

    ''' <summary>
    ''' Doubles every single quote so text can sit inside an SQL literal, as the module's own
    ''' fragments do. For example, "l'an" becomes "l''an".
    ''' </summary>
    Public Function CheckApos(ByVal strAVerifier As String) As String

        Return Replace(strAVerifier, "'", "''")

    End Function

	''' <summary>
	''' Walks every row of the grid and joins the values in column ColARetourner from the selected
	''' rows, in row order. Each value is preceded by ", ", so selected rows holding 10 and 14 give
	''' ", 10, 14". With no selected row the result is an empty string. Values are not quoted.
	''' </summary>
	Public Function RetReqListeValGrid(ByVal Grid As Windows.Forms.DataGridView, ByVal ColARetourner As Integer) As String

		Dim iRow As Integer
		Dim cReponse As String = "" 'CHAINE A RETOURNER

		For iRow = 0 To Grid.Rows.Count - 1

			If Grid.Rows(iRow).Selected = True Then

				cReponse = cReponse & ", " & Grid.Rows(iRow).Cells(ColARetourner).Value.ToString()

			End If

		Next

		Return cReponse

	End Function

End Module
