' Lists revenue records from the Revenus table in an iGrid, filtered by six text search fields and
' a period mode chosen with radio buttons, and lets the user add, edit or delete records and
' rename three user-defined fields. Grid refreshes go through RefreshIGridREV, which builds its
' SELECT from RetQueryGrid and RetClauseWHERE, reloads the grid, applies headers, formats, widths
' and subtotals, restores a selection, then calls RefreshNoSeqREV to store the selected rvNoSeq,
' toggle the edit and delete buttons and update the record counter. VisibleChanged prepares the
' search arrays and period controls before the first fill and only then sets bFormLoadFini, which
' the period handlers check so they stay quiet during setup. Window size and state are written to
' config.cfg on closing, and column widths to cfglargcol.cfg after each resize.
Option Explicit On

Public Class Frm_revenus
    ' tous les paramètres affectant la restriction sont décrits dans l'entité suivante
    Dim NB_SelectedRowsEnCoursREV As Integer
    ''' <summary>
    ''' Paired with NB_SelectedRowsEnCoursREV, which holds how many entries are filled;
    ''' RemplirTabl_iTablSelectedRows fills both from the grid's rvNoSeq column, and the delete
    ''' handler reads each sequence number from index 1 of the first dimension.
    ''' </summary>
    Dim iTablSelectedRowsREV(,) As Integer

    ''' <summary>
    ''' rvNoSeq of the selected grid row as set by RefreshNoSeqREV; 0 means no row is selected and
    ''' keeps edit and delete disabled.
    ''' </summary>
    Public NoSeqEnCoursREV As Long
    Public lNoVehicule As Long
    Public pNoSeqAPointer As Long
    Public NoSeqVehiculeEnCours As Long = 0

    ''' <summary>
    ''' bFormLoadFini is False while VisibleChanged sets up its controls and after the form closes;
    ''' the period and filter handlers test it so the setup assignments do not each trigger a
    ''' reload.
    ''' </summary>
    Dim bDataBindingEnCours As Boolean = False
    Dim NB_SelectedRowsEnCours As Integer
    ''' <summary>
    ''' Read only when RefreshIGridREV gets bPointeSurEnregModifie = True: for
    ''' NB_SelectedRowsEnCours entries, index 0 of the first dimension is used as a grid row index
    ''' to reselect.
    ''' </summary>
    Dim sTablSelectedRows As Integer(,)
    Dim bFormLoadFini As Boolean = False

    Dim j As Integer

    Dim FBReader As OleDb.OleDbDataReader

    Public sTxt_Rech As String()
    ''' <summary>
    ''' With NB_ComboBox at 0, the ReDim in VisibleChanged gives sTableComboBox and sChampsComboBox
    ''' an upper bound of -1 in the first dimension, so they hold no rows.
    ''' </summary>
    Public NB_ComboBox As Integer = 0
    Public sTableComboBox(,) As String
    Public sChampsComboBox(,) As String
    ''' <summary>
    ''' Sizes every search array through ReDim (NB_ChampsRecherche - 1) and bounds their loops; the
    ''' six entries are indices 0 to 5.
    ''' </summary>
    Public Const NB_ChampsRecherche As Integer = 6 '0 => (cst_NBChampsRecherche-1)
    Dim sChampsRecherche As String()
    Dim sTitreChampsRecherche As String()
    Dim sTypeChampsRecherche As String()
    ''' <summary>
    ''' Passed to FormKeyDown and FormKeyUp together with the form's controls.
    ''' </summary>
    Dim sMemChampsRecherche As String() 'Sert à mémoriser les valeurs de recherches
    Public sClauseGroupBy As String = ""

    ''' <summary>
    ''' Rebuilt from scratch by FillListeControles on each showing of the form.
    ''' </summary>
    Public ComboBoxes As New List(Of ComboBox)
    Private Ctl As Control
    Private ComboBox As ComboBox

    Function RetQueryGrid() As String
        'retoune la requete pour remplir la grille
        Dim sRequete As String

        ' Columns 0 to 7 are in the same order as the header cells set in RefreshIGridREV; rvNoSeq
        ' comes last and is found by its key "rvNoSeq" when reading or reselecting rows.
        sRequete = "SELECT rvDate, rvReference, rvDescription, rvValeurTotale,rvNote,rvUDF1,rvUDF2,rvUDF3, rvNoSeq FROM Revenus "
        ' RetClauseWHERE supplies both the search and period conditions; newest dates come first.
        sRequete = sRequete & RetClauseWHERE() & " ORDER BY rvDATE DESC"
        Return sRequete
    End Function

    Sub ModifierREV()
        'Modifier

        If btnModifierREV.Enabled = False Then Exit Sub

        ' RefreshNoSeqREV leaves 0 here when the grid has no row to select.
        If NoSeqEnCoursREV = 0 Then
            MsgBox(ml_string(401, "Vous devez sélectionner un enregistrement!"), MsgBoxStyle.Exclamation, ml_string(378, "Attention!"))
            Exit Sub
        End If

        ' Captures the selected rows' sequence numbers before the modal dialog opens and the grid
        ' can change.
        RemplirTabl_iTablSelectedRows(NB_SelectedRowsEnCoursREV, iTablSelectedRowsREV, IGridREV, "rvNoSeq")

        ' The record and action code 1 reach Frm_REVAjoutModif through shared globals, while
        ' AjouterREV uses 0 and 2; bProvFrm_Revenus is True only while the modal dialog is open.
        gNoSeqREVEnCours = NoSeqEnCoursREV
        gActionREVEnCours = 1
        If gNoSeqREVEnCours > 0 Then
            bProvFrm_Revenus = True
            Frm_REVAjoutModif.ShowDialog()
            bProvFrm_Revenus = False
        End If

    End Sub

    Private Sub iGridREV_CellDoubleClick(ByVal sender As Object, ByVal e As TenTec.Windows.iGridLib.iGCellDoubleClickEventArgs) Handles IGridREV.CellDoubleClick
        ' The key of the double-clicked column is stored in gChampsAModifier before the edit
        ' dialog opens.
        gChampsAModifier = IGridREV.Cols(e.ColIndex).Key

        ModifierREV()

    End Sub

    ''' <summary>
    ''' A click can change the selection, so the stored sequence number and buttons are
    ''' resynchronized.
    ''' </summary>
    Private Sub iGridREV_CellMouseUp(ByVal sender As Object, ByVal e As TenTec.Windows.iGridLib.iGCellMouseUpEventArgs) Handles IGridREV.CellMouseUp
        'Permet de refresher numéro de séquence

        RefreshNoSeqREV()

    End Sub

    ''' <summary>
    ''' Arrow and page keys also move the selection, so the same resync runs on key release.
    ''' </summary>
    Private Sub iGridREV_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles IGridREV.KeyUp
        'Permet de refresher numéro de séquence
        RefreshNoSeqREV()
    End Sub

    ''' <summary>
    ''' When rows exist but none is selected, the first row is selected, so a non-empty grid always
    ''' yields a sequence number; the buttons and record label follow from that number.
    ''' </summary>
    Sub RefreshNoSeqREV()
        'Quand on arrive dans le form d'entretiens effectuées, retourne le no séq en cours...

        If IGridREV.Rows.Count > 0 And IGridREV.SelectedRows.Count = 0 Then
            IGridREV.Rows(0).Selected = True
        End If

        NoSeqEnCoursREV = RetNoSeqSelIGrid(IGridREV, "rvNoSeq")

        If NoSeqEnCoursREV = 0 Then
            btnModifierREV.Enabled = False
            btnSupprimerREV.Enabled = False
        Else
            btnModifierREV.Enabled = True
            btnSupprimerREV.Enabled = True

        End If

        RefreshFeuille()
    End Sub

    ''' <summary>
    ''' Sequence 0 with action code 2 tells Frm_REVAjoutModif to create a new record.
    ''' </summary>
    Sub AjouterREV()

        gNoSeqREVEnCours = 0

        gActionREVEnCours = 2
        bProvFrm_Revenus = True
        Frm_REVAjoutModif.ShowDialog()
        bProvFrm_Revenus = False
    End Sub

    ''' <summary>
    ''' Every caller in this form passes (False, False, False, True): a full reload followed by
    ''' header, format and column layout.
    ''' </summary>
    Sub RefreshIGridREV(Optional ByVal bPointeSurEnregModifie As Boolean = False, _
                    Optional ByVal bPointeSurDernierEnreg As Boolean = False, _
                     Optional ByVal bPointeSurPremierEnreg As Boolean = False, _
                     Optional ByVal bMiseEnFormeVisuelle As Boolean = False, _
                     Optional ByVal NoRowAPointer As Integer = 0, _
                     Optional ByVal NoSeqAPointer As Integer = 0, _
                     Optional ByVal RefreshVisuelOnly As Boolean = False)

        'Permet de re-rafraichir les données de la grille apparaissant à l'écran selon les entrés dans chaque colonnes.
        Dim rwX As Integer
        Dim ColNoSeq As String
        Dim j As Integer
        ColNoSeq = "rvNoSeq"
        Dim dt As DataTable

        ' RefreshVisuelOnly = True skips the query and only reapplies headers, layout, subtotals
        ' and selection to the rows already loaded.
        If RefreshVisuelOnly = False Then 'Sinon c'est juste pour remettre à jour les propiétés visuelles
            dt = New DataTable()
            FillDataGrid(dt, RetQueryGrid, "")

            IGridREV.FillWithData(dt)
        End If

        ' Whole-row, read-only selection with multiple rows allowed, so edit and delete can act on
        ' several records.
        With IGridREV
            .RowMode = True
            .RowSelectionInCellMode = TenTec.Windows.iGridLib.iGRowSelectionInCellModeTypes.MultipleRows
            .ReadOnly = True
            .SelectionMode = TenTec.Windows.iGridLib.iGSelectionMode.MultiExtended

            ' Header positions 0 to 7 follow the column order of RetQueryGrid; headers 5 to 7 show
            ' the current user-defined field names.
            If bMiseEnFormeVisuelle = True Or RefreshVisuelOnly = True Then
                .Header.Cells(0, 0).Value = ml_string(316, "Date")
                .Header.Cells(0, 1).Value = ml_string(142, "# Référence")
                .Header.Cells(0, 2).Value = ml_string(76, "Description")
                .Header.Cells(0, 3).Value = ml_string(460, "Valeure total")
                .Header.Cells(0, 4).Value = ml_string(140, "Note")
                .Header.Cells(0, 5).Value = glblREV_UDF1
                .Header.Cells(0, 6).Value = glblREV_UDF2
                .Header.Cells(0, 7).Value = glblREV_UDF3

                ' Column 0 (rvDate) is shown as a short date and column 3 (rvValeurTotale) as
                ' currency, both left-aligned.
                .Cols(0).CellStyle.FormatString = "{0:d}"
                .Cols(0).CellStyle.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleLeft
                .Cols(3).CellStyle.FormatString = "{0:c}"
                .Cols(3).CellStyle.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleLeft
                ' The column at index NBColFrm_Revenus is always hidden; columns 0 to
                ' NBColFrm_Revenus - 1 take their width from g10LColFrm_Revenus and are visible
                ' only when their g10AffColFrm_Revenus flag is 1.
                .Cols(NBColFrm_Revenus).Visible = False
                For j = 0 To NBColFrm_Revenus - 1
                    .Cols.Item(j).Width = g10LColFrm_Revenus(j)
                    If g10AffColFrm_Revenus(j) = 1 Then
                        .Cols.Item(j).Visible = True
                    Else
                        .Cols.Item(j).Visible = False
                    End If

                Next

            End If

            ' Subtotals are rebuilt after every reload or relayout.
            AdjustSubtotalsREV()

            If bPointeSurEnregModifie = True Then
                For j = 0 To NB_SelectedRowsEnCours - 1
                    .Rows(sTablSelectedRows(0, j)).Selected = True
                Next
            End If

            If bPointeSurDernierEnreg = True Then
                .Rows(.Rows.Count - 1).Selected = True
            End If

            If bPointeSurPremierEnreg = True And .Rows.Count > 0 Then
                .Rows(0).Selected = True
            End If

            ' NoRowAPointer is clamped to the last row: with 10 rows, a value of 15 selects row 9.
            ' A value of 0 is ignored, so the first row is reached through bPointeSurPremierEnreg
            ' instead.
            If NoRowAPointer > 0 And .Rows.Count > 0 Then
                If NoRowAPointer <= .Rows.Count - 1 Then
                    .Rows(NoRowAPointer).Selected = True
                Else
                    .Rows(.Rows.Count - 1).Selected = True
                End If
            End If

            'Signifie qu'on vient de modifier un enreg. et qu'on doit le pointer de nouveau
            If NoSeqAPointer > 0 And .Rows.Count > 0 Then
                ' Only Normal rows with a non-null rvNoSeq are compared, which skips subtotal
                ' rows; the value is compared as Integer and the first match is selected and
                ' scrolled into view.
                For rwX = 0 To .Rows.Count - 1
                    If .Rows(rwX).Type = TenTec.Windows.iGridLib.iGRowType.Normal Then
                        If Not .Rows(rwX).Cells(ColNoSeq).Value Is DBNull.Value Then
                            If CType(.Rows(rwX).Cells(ColNoSeq).Value, Integer) = NoSeqAPointer Then
                                .Rows(rwX).Selected = True
                                .Rows(rwX).EnsureVisible()
                                Exit For
                            End If
                        End If
                    End If
                Next
            End If
        End With

        ' Brings NoSeqEnCoursREV, the buttons and the record label in line with the selection made
        ' above.
        RefreshNoSeqREV()

    End Sub

    ''' <summary>
    ''' Existing subtotals are hidden before being shown again, so repeated refreshes do not stack
    ''' them; the 3 is the same index as the currency-formatted rvValeurTotale column.
    ''' </summary>
    Private Sub AdjustSubtotalsREV()

        iGSubtotalManager.HideSubtotals(IGridREV)
        iGSubtotalManager.ShowSubtotalsInCells = True
        iGSubtotalManager.ShowSubtotals(IGridREV, 3)
    End Sub

    ''' <summary>
    ''' Shows the 1-based position of the first selected row against the grid's row count: selecting
    ''' the fifth of twenty rows gives "Enreg. 5 de 20".
    ''' </summary>
    Sub RefreshFeuille()

        If IGridREV.SelectedRows.Count > 0 Then
            Lbl_RecCnt.Text = ml_string(393, "Enreg. ") & (IGridREV.SelectedRows.Item(0).Index + 1).ToString & ml_string(394, " de ") & IGridREV.Rows.Count.ToString
        Else
            Lbl_RecCnt.Text = ml_string(395, "Aucun")
        End If
    End Sub

    Private Sub Frm_revenus_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        bFormLoadFini = False
    End Sub

    ''' <summary>
    ''' Width and height are saved even when maximized, along with a 1/0 maximized flag; these go
    ''' into slots 20 to 22 of gTablFichierConfig, which is written whole to config.cfg, and
    ''' VisibleChanged reads them back.
    ''' </summary>
    Private Sub Frm_revenus_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        g20LargFenetreRevenus = Me.Width
        g21HautFenetreRevenus = Me.Height

        If Me.WindowState = FormWindowState.Maximized Then
            g22EtatFenetreRevenus = 1
        Else
            g22EtatFenetreRevenus = 0
        End If

        gTablFichierConfig(20) = g20LargFenetreRevenus.ToString
        gTablFichierConfig(21) = g21HautFenetreRevenus.ToString
        gTablFichierConfig(22) = g22EtatFenetreRevenus.ToString

        WriteFile(sCheminApplicationDataFolder & "\MLMHelper\config.cfg", gTablFichierConfig)
    End Sub

    ''' <summary>
    ''' Only combo boxes whose names start with "ComboBox" are collected, from the form's top level
    ''' and from GroupBox1; deeper containers are not searched.
    ''' </summary>
    Sub FillListeControles()
        ComboBoxes.Clear()

        For Each Ctl In Me.Controls
            If TypeOf Ctl Is ComboBox And Ctl.Name Like "ComboBox*" Then
                ComboBoxes.Add(CType(Ctl, ComboBox))
            End If
        Next

        For Each Ctl In GroupBox1.Controls 'Exception car les combobox sont dans un contrôle GroupBox
            If TypeOf Ctl Is ComboBox And Ctl.Name Like "ComboBox*" Then
                ComboBoxes.Add(CType(Ctl, ComboBox))
            End If
        Next
    End Sub

    Private Sub Frm_revenus_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        FormKeyDown(Me.Controls, NB_ChampsRecherche, sMemChampsRecherche)
    End Sub

    ''' <summary>
    ''' The grid reloads only when FormKeyUp returns True.
    ''' </summary>
    Private Sub Frm_revenus_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp

        If FormKeyUp(Me.Controls, NB_ChampsRecherche, sMemChampsRecherche) = True Then RefreshIGridREV(False, False, False, True)
    End Sub

    ''' <summary>
    ''' Runs on every showing of the form, not just once, so the search arrays, the memorized search
    ''' values and the period defaults are reset each time.
    ''' </summary>
    Private Sub Frm_revenus_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged

        If Me.Visible Then
            Me.Cursor = Cursors.WaitCursor

            bFormLoadFini = False
            Dim i As Integer

            ' Six-element arrays (indices 0 to 5), matching NB_ChampsRecherche.
            ReDim sChampsRecherche(NB_ChampsRecherche - 1)
            ReDim sTitreChampsRecherche(NB_ChampsRecherche - 1)
            ReDim sTypeChampsRecherche(NB_ChampsRecherche - 1)
            ReDim sMemChampsRecherche(NB_ChampsRecherche - 1)
            ReDim sTxt_Rech(NB_ChampsRecherche - 1)
            ReDim sTableComboBox(NB_ComboBox - 1, 1)

            ReDim sChampsComboBox(NB_ComboBox - 1, 1)
            Me.Width = g20LargFenetreRevenus
            Me.Height = g21HautFenetreRevenus

            If g22EtatFenetreRevenus = 1 Then
                Me.WindowState = FormWindowState.Maximized
            Else
                Me.WindowState = FormWindowState.Normal
            End If

            FillListeControles()

            If NB_ComboBox > 0 Then

            End If

            sChampsRecherche(0) = "rvReference"
            sChampsRecherche(1) = "rvDescription"
            sChampsRecherche(2) = "rvNote"
            sChampsRecherche(3) = "rvUDF1"
            sChampsRecherche(4) = "rvUDF2"
            sChampsRecherche(5) = "rvUDF3"


            For i = 0 To NB_ChampsRecherche - 1
                ' Each search column becomes an upper-cased expression; for example, rvNote
                ' becomes UPPER(rvNote) in the WHERE clause built later.
                sChampsRecherche(i) = "UPPER(" & sChampsRecherche(i) & ")"
            Next

            sTypeChampsRecherche(0) = "texte"
            sTypeChampsRecherche(1) = "texte"
            sTypeChampsRecherche(2) = "texte"
            sTypeChampsRecherche(3) = "texte"
            sTypeChampsRecherche(4) = "texte"
            sTypeChampsRecherche(5) = "texte"

            ' The custom period defaults to January 1 of the current year through today.
            dtpPerDebut.Value = CType(Year(Date.Today).ToString & "-01-01", Date)
            dtpPerFin.Value = Date.Today

            cmbPerAnnee.Items.Clear()
            ' Twenty-six years, newest first, so index 0 is the current year.
            For i = 0 To 25
                cmbPerAnnee.Items.Add((Today.Year - i).ToString)
            Next

            cmbPerAnnee.SelectedIndex = 0

            cmbPerMois.Items.Clear()
            cmbPerMoisAnnee.Items.Clear()

            For i = 1 To 12
                cmbPerMois.Items.Add(Format(i, "00"))
            Next

            ' Months are stored as "01" to "12", so Now.Month - 1 selects the current month; in
            ' March, index 2 holds "03".
            cmbPerMois.SelectedIndex = Now.Month - 1

            ' Next year is listed first, then the current year and the 15 before it (17 items), so
            ' SelectedIndex 1 is the current year.
            cmbPerMoisAnnee.Items.Add(Now.AddYears(1).Year.ToString)
            For i = 0 To 15
                cmbPerMoisAnnee.Items.Add(Now.AddYears(i * -1).Year.ToString)
            Next

            cmbPerMoisAnnee.SelectedIndex = 1

            ' The inputs for the checked period mode are enabled before the first fill reads them.
            RefreshGroupBoxPeriode()

            'Rempli la grille
            RefreshIGridREV(False, False, False, True)

            ' An empty user-defined name is shown as "(N/A) :" on its search label.
            If glblREV_UDF1 = "" Then
                lblRechUDF1.Text = ml_string(375, "(N/A) :")
            Else
                lblRechUDF1.Text = glblREV_UDF1 & ml_string(425, " :")
            End If

            If glblREV_UDF2 = "" Then
                lblRechUDF2.Text = ml_string(375, "(N/A) :")
            Else
                lblRechUDF2.Text = glblREV_UDF2 & ml_string(425, " :")
            End If

            If glblREV_UDF3 = "" Then
                lblRechUDF3.Text = ml_string(375, "(N/A) :")
            Else
                lblRechUDF3.Text = glblREV_UDF3 & ml_string(425, " :")
            End If

            btnAjouterREV.Enabled = True

            ' Set only after the date and combo assignments above, whose change events would
            ' otherwise each reload the grid.
            bFormLoadFini = True
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub btnQuitter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuitter.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub btnAjouterREV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAjouterREV.Click
        AjouterREV()
    End Sub

    Private Sub btnModifierREV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModifierREV.Click
        ModifierREV()
    End Sub

    ''' <summary>
    ''' With no selected row the count is 0, so no confirmation appears and no DELETE runs, but the
    ''' grid is still reloaded.
    ''' </summary>
    Private Sub btnSupprimerREV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSupprimerREV.Click
        'Pour supprimer un programme
        Dim iResult As Integer
        Dim i As Integer

        RemplirTabl_iTablSelectedRows(NB_SelectedRowsEnCoursREV, iTablSelectedRowsREV, IGridREV, "rvNoSeq")

        If NB_SelectedRowsEnCoursREV > 0 Then
            iResult = CType(MsgBox(ml_string(396, "Êtes-vous certain de vouloir supprimer l'(les) enregistrement(s) en cours?"), MsgBoxStyle.YesNo, "MLM Network Marketing Helper"), Integer)

            Select Case iResult
                Case MsgBoxResult.No
                    Exit Sub
                Case MsgBoxResult.Cancel
                    Exit Sub
            End Select
        End If

        For i = 0 To NB_SelectedRowsEnCoursREV - 1
            ' One DELETE per selected sequence number, taken from index 1 of iTablSelectedRowsREV.
            ExecuteQuery("DELETE FROM Revenus WHERE rvNoSeq = " & iTablSelectedRowsREV(1, i))
        Next

        RefreshIGridREV(False, False, False, True)

        RefreshNoSeqREV()
    End Sub

    ''' <summary>
    ''' RetTexteRech gathers the search text into sTxt_Rech, and RetClauseWHERESelonRech turns it
    ''' and the UPPER(...) column list into the search condition; the checked radio button then
    ''' picks period mode 1 to 4.
    ''' </summary>
    Function RetClauseWHERE() As String
        'Construire la clause WHERE

        Dim sTexteClauseWHERE As String
        Dim sTexteClausePeriode As String
        Dim sTexteTitrePeriode As String
        Dim i As Integer

        RetTexteRech(Me, sTxt_Rech, NB_ChampsRecherche, sChampsRecherche, True, GroupBox1)
        sTexteClauseWHERE = RetClauseWHERESelonRech(sTxt_Rech, NB_ChampsRecherche, sChampsRecherche, sClauseGroupBy)

        sTexteClausePeriode = ""
        sTexteTitrePeriode = ""

        If RadBtnPerAnnee.Checked Then
            i = 1
        ElseIf RadBtnPerMois.Checked Then
            i = 2
        ElseIf RadBtnPerPeriode.Checked Then
            i = 3
        ElseIf RadBtnPerTous.Checked Then
            i = 4
        End If

        ' Combo texts are converted with Val, so "2024" becomes 2024 and non-numeric text becomes
        ' 0; TrouverReqPeriode fills sTexteClausePeriode and sTexteTitrePeriode through its
        ' arguments.
        TrouverReqPeriode("rvDate", sTexteClausePeriode, sTexteTitrePeriode, i, dtpPerDebut.Value, dtpPerFin.Value, CType(Val(cmbPerAnnee.Text), Integer), CType(Val(cmbPerMois.Text), Integer), CType(Val(cmbPerMoisAnnee.Text), Integer), "")

        ' The period condition returned in sTexteClausePeriode is appended after the search
        ' condition.
        sTexteClauseWHERE = sTexteClauseWHERE & sTexteClausePeriode

        RetClauseWHERE = sTexteClauseWHERE

    End Function

    ''' <summary>
    ''' Lets a right-click select the row under the cursor before the context menu uses it.
    ''' </summary>
    Private Sub IGridREV_CellMouseDown(ByVal sender As Object, ByVal e As TenTec.Windows.iGridLib.iGCellMouseDownEventArgs) Handles IGridREV.CellMouseDown
        iGridRightClickSel(e, IGridREV)
    End Sub

    Private Sub ComboBoxRech5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RefreshIGridREV(False, False, False, True)
    End Sub

    Private Sub CheckEtat_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Actif(ve) seulement
        If bFormLoadFini = True Then
            RefreshIGridREV(False, False, False, True)
        End If
    End Sub

    Private Sub Frm_Revenus_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    ''' <summary>
    ''' Titles are collected only when the context menu was opened from IGridREV; otherwise
    ''' sFormName stays empty, iColCnt is 0 and no reload follows the dialog.
    ''' </summary>
    Private Sub CacherafficherDesColonnesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CacherafficherDesColonnesToolStripMenuItem.Click

        Dim cms As ContextMenuStrip
        Dim cmi As ToolStripMenuItem

        Dim i As Integer

        Dim TitreColonnes() As Object

        Dim sFormName As String
        Dim iColCnt As Integer
        sFormName = ""
        TitreColonnes = Nothing
        cmi = CType(sender, ToolStripMenuItem)
        cms = CType(cmi.Owner, ContextMenuStrip)

        If cms.SourceControl Is IGridREV Then


            sFormName = "Frm_Revenus"
            iColCnt = NBColFrm_Revenus

            ReDim TitreColonnes(iColCnt - 1)
            For i = 0 To iColCnt - 1

                TitreColonnes(i) = IGridREV.Header.Cells(0, i).Value
            Next

        End If

        ' Frm_GestionAffColonnes receives the form name, column count and current header texts,
        ' then runs modally.
        Frm_GestionAffColonnes.GestionColonnes(sFormName, iColCnt, TitreColonnes, Me)
        Frm_GestionAffColonnes.ShowDialog()


        Select Case sFormName
            Case "Frm_Revenus"
                ' The reload reapplies the visibility flags and widths that the column dialog may
                ' have changed.
                RefreshIGridREV(False, False, False, True)

        End Select

    End Sub


    ''' <summary>
    ''' Only a column below NBColFrm_Revenus updates g10LColFrm_Revenus and its slot at
    ''' IndexDepartFichFrm_Revenus + column in gTablFichierLargCol; cfglargcol.cfg is rewritten
    ''' after every width change.
    ''' </summary>
    Private Sub IGridREV_ColWidthEndChange(ByVal sender As Object, ByVal e As TenTec.Windows.iGridLib.iGColWidthEventArgs) Handles IGridREV.ColWidthEndChange

        Dim iX As Integer

        For iX = 0 To NBColFrm_Revenus - 1
            If e.ColIndex = iX Then
                g10LColFrm_Revenus(iX) = IGridREV.Cols.Item(iX).Width
                gTablFichierLargCol(IndexDepartFichFrm_Revenus + iX) = g10LColFrm_Revenus(iX)
                Exit For
            End If
        Next
        WriteFile(sCheminApplicationDataFolder & "\MLMHelper\cfglargcol.cfg", gTablFichierLargCol)
    End Sub

    ''' <summary>
    ''' The InputBox starts from the current name; an empty answer (including Cancel) or an
    ''' unchanged name leaves everything as it is.
    ''' </summary>
    Private Sub lblRechUDF1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRechUDF1.Click
        'Faire disparaitre le champs pré-défini (UDF)
        Dim sNouveauNomChamps As String

        sNouveauNomChamps = InputBox(ml_string(376, "Inscrivez le nom du champs pré-défini :"), "MLM Network Marketing Helper", glblREV_UDF1)


        If glblREV_UDF1 <> sNouveauNomChamps And sNouveauNomChamps <> "" Then

            'MODIF UDF :
            ExecuteQuery("UPDATE REGLESCOMPIL SET rcREV_UDF1 = '" & CheckApos(sNouveauNomChamps) & "'")
            ' The name is reread from REGLESCOMPIL after the UPDATE, which has no WHERE and so
            ' sets rcREV_UDF1 on every row of that table; the grid header keeps the old name until
            ' the next formatting refresh.
            glblREV_UDF1 = RetUneValeurDBase("rcREV_UDF1", "REGLESCOMPIL", "", "String")

            If glblREV_UDF1 = "" Then
                lblRechUDF1.Text = ml_string(375, "(N/A) :")
            Else
                lblRechUDF1.Text = glblREV_UDF1 & ml_string(425, " :")
            End If
        Else
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Same flow as lblRechUDF1_Click, applied to rcREV_UDF2 and glblREV_UDF2.
    ''' </summary>
    Private Sub lblRechUDF2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRechUDF2.Click
        'Faire disparaitre le champs pré-défini (UDF)
        Dim sNouveauNomChamps As String

        sNouveauNomChamps = InputBox(ml_string(376, "Inscrivez le nom du champs pré-défini :"), "MLM Network Marketing Helper", glblREV_UDF2)


        If glblREV_UDF2 <> sNouveauNomChamps And sNouveauNomChamps <> "" Then

            'MODIF UDF :
            ExecuteQuery("UPDATE REGLESCOMPIL SET rcREV_UDF2 = '" & CheckApos(sNouveauNomChamps) & "'")
            glblREV_UDF2 = RetUneValeurDBase("rcREV_UDF2", "REGLESCOMPIL", "", "String")

            If glblREV_UDF2 = "" Then
                lblRechUDF2.Text = ml_string(375, "(N/A) :")
            Else
                lblRechUDF2.Text = glblREV_UDF2 & ml_string(425, " :")
            End If
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Same flow as lblRechUDF1_Click, applied to rcREV_UDF3 and glblREV_UDF3.
    ''' </summary>
    Private Sub lblRechUDF3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRechUDF3.Click
        'Faire disparaitre le champs pré-défini (UDF)
        Dim sNouveauNomChamps As String

        sNouveauNomChamps = InputBox(ml_string(376, "Inscrivez le nom du champs pré-défini :"), "MLM Network Marketing Helper", glblREV_UDF3)


        If glblREV_UDF3 <> sNouveauNomChamps And sNouveauNomChamps <> "" Then

            'MODIF UDF :
            ExecuteQuery("UPDATE REGLESCOMPIL SET rcREV_UDF3 = '" & CheckApos(sNouveauNomChamps) & "'")
            glblREV_UDF3 = RetUneValeurDBase("rcREV_UDF3", "REGLESCOMPIL", "", "String")

            If glblREV_UDF3 = "" Then
                lblRechUDF3.Text = ml_string(375, "(N/A) :")
            Else
                lblRechUDF3.Text = glblREV_UDF3 & ml_string(425, " :")
            End If
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Enables exactly the inputs that RetClauseWHERE reads for the checked mode: year only, month
    ''' plus year, start and end dates, or none for all records; with no button checked the states
    ''' stay as they are.
    ''' </summary>
    Sub RefreshGroupBoxPeriode()

        If RadBtnPerAnnee.Checked Then
            cmbPerAnnee.Enabled = True
            dtpPerDebut.Enabled = False
            dtpPerFin.Enabled = False
            cmbPerMois.Enabled = False
            cmbPerMoisAnnee.Enabled = False

        ElseIf RadBtnPerMois.Checked Then
            cmbPerAnnee.Enabled = False
            dtpPerDebut.Enabled = False
            dtpPerFin.Enabled = False
            cmbPerMois.Enabled = True
            cmbPerMoisAnnee.Enabled = True

        ElseIf RadBtnPerPeriode.Checked Then
            cmbPerAnnee.Enabled = False
            dtpPerDebut.Enabled = True
            dtpPerFin.Enabled = True
            cmbPerMois.Enabled = False
            cmbPerMoisAnnee.Enabled = False

        ElseIf RadBtnPerTous.Checked Then
            cmbPerAnnee.Enabled = False
            dtpPerDebut.Enabled = False
            dtpPerFin.Enabled = False
            cmbPerMois.Enabled = False
            cmbPerMoisAnnee.Enabled = False

        End If

    End Sub


    ''' <summary>
    ''' Switching modes raises this event for both the radio button being cleared and the one being
    ''' set.
    ''' </summary>
    Private Sub RadBtnPer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadBtnPerAnnee.CheckedChanged, RadBtnPerMois.CheckedChanged, RadBtnPerPeriode.CheckedChanged, RadBtnPerTous.CheckedChanged
        'Selon si aucune période, par jour/mois/semaine, par mois, par année
        If Not bFormLoadFini Then Exit Sub

        RefreshGroupBoxPeriode()

        RefreshIGridREV(False, False, False, True)

    End Sub

    ''' <summary>
    ''' Any change to the period dates or period combos reloads the grid once setup has finished.
    ''' </summary>
    Private Sub radbtnEmplTous_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpPerFin.ValueChanged, dtpPerDebut.ValueChanged, cmbPerMois.SelectedIndexChanged, cmbPerMoisAnnee.SelectedIndexChanged, cmbPerAnnee.SelectedIndexChanged
        If Not bFormLoadFini Then Exit Sub
        RefreshIGridREV(False, False, False, True)
    End Sub

End Class
