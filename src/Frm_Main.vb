' Holds the main form's control fields and the state shared across the rest of this partial class.
' The controls include labels, buttons, an iGrid, a tree view, period-selection radio buttons,
' combo boxes and date pickers, and a DevExpress print control. Three groups, suffixed COM, CR and
' CON, each keep a selected-row count, a two-dimensional integer array of selected rows and a
' current sequence number. The CON group also has unsized arrays for search and sheet fields,
' whose counts are fixed by constants, and strings for a table, reference fields and a GROUP BY
' clause.
Imports System.ComponentModel
Imports System.Security
Imports System.Security.Permissions
Imports System.Threading
Imports Microsoft.Win32
Imports System
Imports TenTec.Windows.iGridLib
Imports MySql.Data.MySqlClient


Imports System.Data.OleDb

Imports DevExpress.XtraReports.UI
Imports System.Drawing.Printing
Imports DevExpress.XtraPrinting.Control


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_Main
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents LblRecCntCR As System.Windows.Forms.Label
    Friend WithEvents btnModifierCR As System.Windows.Forms.Button
    Friend WithEvents btnSupprimerCR As System.Windows.Forms.Button
    Friend WithEvents btnAjouterCR As System.Windows.Forms.Button
    ''' <summary>
    ''' Grid paired with the Ajouter, Modifier and Supprimer CR buttons and the LblRecCntCR label
    ''' above it.
    ''' </summary>
    Friend WithEvents IGridCR As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents btnAnnulerEntretien As System.Windows.Forms.Button
    Friend WithEvents btnEntretienComplete As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents btnEnvoiCourriel As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents BindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents Phpmy1_zaltelin_comDataSet As phpmy1_zaltelin_comDataSet
    Friend WithEvents rbAffichageTree As System.Windows.Forms.RadioButton
    Friend WithEvents rbAffichageGrid As System.Windows.Forms.RadioButton
    Friend WithEvents tpRapports As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents radbtnEmplTous As System.Windows.Forms.RadioButton
    Friend WithEvents radbtnEmplSel As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Radio buttons for all, year, month or period, each with its own combo boxes or start and end
    ''' pickers.
    ''' </summary>
    Friend WithEvents GroupBoxPeriode As System.Windows.Forms.GroupBox
    Friend WithEvents cmbPerMoisAnnee As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPerMois As System.Windows.Forms.ComboBox
    Friend WithEvents RadBtnPerMois As System.Windows.Forms.RadioButton
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents dtpPerFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents dtpPerDebut As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmbPerAnnee As System.Windows.Forms.ComboBox
    Friend WithEvents RadBtnPerTous As System.Windows.Forms.RadioButton
    Friend WithEvents RadBtnPerPeriode As System.Windows.Forms.RadioButton
    Friend WithEvents RadBtnPerAnnee As System.Windows.Forms.RadioButton
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnShow As System.Windows.Forms.Button
    ''' <summary>
    ''' DevExpress control that displays a built report document inside the form.
    ''' </summary>
    Friend WithEvents PrintControl1 As DevExpress.XtraPrinting.Control.PrintControl
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Boolean fields default to False in VB, so this flag and the ones below start cleared until
    ''' code sets them.
    ''' </summary>
    Public bHeadClickEnCours As Boolean '09/06/2012

    Dim NB_SelectedRowsEnCoursCOM As Integer
    ''' <summary>
    ''' Declared without bounds, so it stays Nothing until it is ReDim'd, and indexing it before
    ''' then throws.
    ''' </summary>
    Dim iTablSelectedRowsCOM(,) As Integer

    Public NoSeqEnCoursCOM As Integer ' 19/02/2012   no séquentiel du client en cours

    Dim NB_SelectedRowsEnCoursCR As Integer
    Dim iTablSelectedRowsCR(,) As Integer

    Public NoSeqEnCoursCR As Integer ' 19/02/2012   no séquentiel du client en cours

    Dim NB_SelectedRowsEnCoursCON As Integer
    Dim iTablSelectedRowsCON(,) As Integer

    Public NoSeqEnCoursCON As Integer ' 19/02/2012   no séquentiel du client en cours


    ''' <summary>
    ''' Public, so other forms can read or set the CON add-mode state directly.
    ''' </summary>
    Public bCONEnModeAjout As Boolean
    Dim bUndoChange As Boolean

    Public bFormLoadFini As Boolean


    ''' <summary>
    ''' Unsized like the other arrays here, so it needs a ReDim before any element is assigned.
    ''' </summary>
    Public sTxt_Rech() As String


#Region " Déclarations pour chercher champs & titres &types dans fichier XML "

    '****************************************************************************************************
    '*             PARTIE RECHERCHE
    '****************************************************************************************************

    Public Const NB_ChampsRechercheCON As Integer = 10
    ''' <summary>
    ''' The four search arrays are not sized from NB_ChampsRechercheCON, so their length depends on
    ''' whatever code sizes them.
    ''' </summary>
    Dim sChampsRechercheCON() As String
    Dim sTitreChampsRechercheCON() As String
    Dim sTypeChampsRechercheCON() As String
    Dim sMemChampsRechercheCON() As String


    '****************************************************************************************************
    '*             PARTIE FEUILLE
    '****************************************************************************************************

    Public Const NB_ChampsFeuilleCON As Integer = 37
    ''' <summary>
    ''' Public, unlike the search arrays, so other classes can read the sheet field names, titles
    ''' and types.
    ''' </summary>
    Public sChampsFeuilleCON() As String
    Public sTitreChampsFeuilleCON() As String
    Public sTypeChampsFeuilleCON() As String

    '**  Ajouté le 02/08/2009,  pour besoin Catégories Diamant ET Rubis
    Public Const NB_GroupeOptionsCON As Integer = 0
    ''' <summary>
    ''' Private, unlike the Public arrays it sits with.
    ''' </summary>
    Private NB_TotalRadioButtonsFeuilleCON As Integer
    ''' <summary>
    ''' Two-dimensional string arrays, both Nothing until they are sized.
    ''' </summary>
    Public sListeRadioButtonsCON(,) As String
    Public sListeGroupeOptionsCON(,) As String
#End Region

    ''' <summary>
    ''' Table name, reference fields and GROUP BY text are kept as separate strings, so any query
    ''' built from them must add them in the right order.
    ''' </summary>
    Public sTableCON As String
    Public sTableSeuleCON As String
    Public sChampsRefCON As String
    Public sClauseGroupByCON As String

    Public bPremiereOuverture As Boolean
    ''' <summary>
    ''' An open OleDbDataReader keeps its connection busy until it is closed, so these shared
    ''' objects must be closed before the connection runs another command.
    ''' </summary>
    Dim FBReader As OleDbDataReader
    Dim FbComm As OleDbCommand



End Class
