Option Explicit On

''' <summary>
''' List of the orders of all contacts, the counterpart of Frm_revenus. The search boxes and the
''' period box both narrow the grid query; add, edit and delete go through Frm_COMAjoutModif,
''' which refreshes this list while bProvFrm_Commandes is set.
''' </summary>
Public Class Frm_Commandes

    ''' <summary>
    ''' Both are filled by RemplirTabl_iTablSelectedRows. In this form, row 0 of the array holds
    ''' grid row positions, used for reselection in RefreshIGridCOM, and row 1 holds comNoSeq keys,
    ''' used for deletion.
    ''' </summary>
    Dim NB_SelectedRowsEnCoursCOM As Integer
    Dim iTablSelectedRowsCOM(,) As Integer

    ''' <summary>
    ''' This is the key of the first selected row, or 0 when none is usable. RefreshNoSeqCOM sets
    ''' it, and ModifierCOM and the column menu read it.
    ''' </summary>
    Public NoSeqEnCoursCOM As Integer

    ''' <summary>
    ''' While False, the period handlers ignore events, so setting up the date pickers and combo
    ''' boxes in VisibleChanged does not requery the grid once per control.
    ''' </summary>
    Dim bFormLoadFini As Boolean = False

    ''' <summary>
    ''' All three search arrays are re-created with NB_ChampsRecherche slots each time the form is
    ''' shown. The constant must therefore match the six Txt_Rech boxes and the six field names
    ''' filled there.
    ''' </summary>
    Public sTxt_Rech As String()
    Public Const NB_ChampsRecherche As Integer = 6
    Dim sChampsRecherche As String()
    Dim sMemChampsRecherche As String()
    Public sClauseGroupBy As String = ""

    Function RetQueryGrid() As String
        ' The column order fixes the grid indexes used below: 0 date, 3 value, 13 comNoSeq.
        Return "SELECT comDate, comNumero, " & gsContact & " AS Contact, comValeurTotale, comNote, comUDF1, comUDF2, comUDF3, ctTelephone1, ctCourriel, ctVille, ctProvince, ctPays, comNoSeq FROM Commandes LEFT JOIN Contact ON ctNoSeq = comNoContact " & RetClauseWHERE() & " ORDER BY comDate DESC"
    End Function

    ''' <summary>
    ''' Builds the filter in two parts: the search-box conditions, then the period condition for
    ''' comDate. RetQueryGrid places the result between the JOIN and ORDER BY.
    ''' </summary>
    Function RetClauseWHERE() As String
        Dim sTexteClauseWHERE As String
        Dim sTexteClausePeriode As String = ""
        Dim sTexteTitrePeriode As String = ""
        Dim i As Integer

        ' RetTexteRech collects the current search box texts into sTxt_Rech, and the next call
        ' turns them into conditions on the UPPER(...) expressions.
        RetTexteRech(Me, sTxt_Rech, NB_ChampsRecherche, sChampsRecherche, True, GroupBox1)
        sTexteClauseWHERE = RetClauseWHERESelonRech(sTxt_Rech, NB_ChampsRecherche, sChampsRecherche, sClauseGroupBy)

        ' Period codes: 1 year, 2 month, 3 date range, 4 all.
        If RadBtnPerAnnee.Checked Then
            i = 1
        ElseIf RadBtnPerMois.Checked Then
            i = 2
        ElseIf RadBtnPerPeriode.Checked Then
            i = 3
        ElseIf RadBtnPerTous.Checked Then
            i = 4
        End If

        ' Val turns non-numeric combo text into 0. For example, the month entry "03" becomes 3,
        ' which is paired with the year in cmbPerMoisAnnee for month mode.
        TrouverReqPeriode("comDate", sTexteClausePeriode, sTexteTitrePeriode, i, dtpPerDebut.Value, dtpPerFin.Value, CType(Val(cmbPerAnnee.Text), Integer), CType(Val(cmbPerMois.Text), Integer), CType(Val(cmbPerMoisAnnee.Text), Integer), "")

        ' The two clauses are joined with no separator, so the text from TrouverReqPeriode must
        ' fit directly after whatever RetClauseWHERESelonRech returns.
        Return sTexteClauseWHERE & sTexteClausePeriode
    End Function

    ''' <summary>
    ''' Add mode uses key 0 and action 2. NoCONEnCours is 0 because this list spans all contacts, so
    ''' no contact is preset for the new order.
    ''' </summary>
    Sub AjouterCOM()
        gNoSeqCOMEnCours = 0
        gActionCOMEnCours = 2
        ' Stays True only while the modal dialog is open.
        bProvFrm_Commandes = True
        Frm_COMAjoutModif.NoCONEnCours = 0
        Frm_COMAjoutModif.ShowDialog()
        bProvFrm_Commandes = False
    End Sub

    Sub ModifierCOM()
        ' Double-click also comes through here, so a disabled Modify button blocks both paths.
        If btnModifierCOM.Enabled = False Then Exit Sub

        If NoSeqEnCoursCOM = 0 Then
            MsgBox(ml_string(401, "Vous devez sélectionner un enregistrement!"), MsgBoxStyle.Exclamation, ml_string(378, "Attention!"))
            Exit Sub
        End If

        ' The selection is captured before the dialog so that a later refresh with
        ' bPointeSurEnregModifie can reselect the same rows by position.
        RemplirTabl_iTablSelectedRows(NB_SelectedRowsEnCoursCOM, iTablSelectedRowsCOM, IGridCOM, "comNoSeq")

        gNoSeqCOMEnCours = NoSeqEnCoursCOM
        gActionCOMEnCours = 1
        If gNoSeqCOMEnCours > 0 Then
            bProvFrm_Commandes = True
            Frm_COMAjoutModif.ShowDialog()
            bProvFrm_Commandes = False
        End If
    End Sub

    Sub RefreshNoSeqCOM()
        ' A reload leaves nothing selected, so the first row becomes current, which keeps modify
        ' and delete usable.
        If IGridCOM.Rows.Count > 0 And IGridCOM.SelectedRows.Count = 0 Then
            IGridCOM.Rows(0).Selected = True
        End If

        ' Zero means no usable row is selected, and modify and delete are disabled.
        NoSeqEnCoursCOM = RetNoSeqSelIGrid(IGridCOM, "comNoSeq")
        btnModifierCOM.Enabled = NoSeqEnCoursCOM <> 0
        btnSupprimerCOM.Enabled = NoSeqEnCoursCOM <> 0

        If IGridCOM.SelectedRows.Count > 0 Then
            ' The row index is 0-based and the label is 1-based. With the fourth of ten rows
            ' selected, it reads "Enreg. 4 de 10".
            Lbl_RecCnt.Text = ml_string(393, "Enreg. ") & (IGridCOM.SelectedRows.Item(0).Index + 1).ToString & ml_string(394, " de ") & IGridCOM.Rows.Count.ToString
        Else
            Lbl_RecCnt.Text = ml_string(395, "Aucun")
        End If
    End Sub

    ''' <summary>
    ''' Each pointing option adds its row to the selection, so several can apply in one call.
    ''' RefreshNoSeqCOM at the end takes the first selected row as current.
    ''' </summary>
    Public Sub RefreshIGridCOM(Optional ByVal bPointeSurEnregModifie As Boolean = False, _
                    Optional ByVal bPointeSurDernierEnreg As Boolean = False, _
                     Optional ByVal bPointeSurPremierEnreg As Boolean = False, _
                     Optional ByVal bMiseEnFormeVisuelle As Boolean = False, _
                     Optional ByVal NoRowAPointer As Integer = 0, _
                     Optional ByVal NoSeqAPointer As Integer = 0, _
                     Optional ByVal RefreshVisuelOnly As Boolean = False)

        Dim rwX As Integer
        Dim j As Integer

        ' With RefreshVisuelOnly the data is not requeried; only headers, formats and widths are
        ' reapplied.
        If RefreshVisuelOnly = False Then
            Dim dt As New DataTable()
            ' RetQueryGrid reads the search boxes and period controls at this moment, so the grid
            ' always reflects their current state.
            FillDataGrid(dt, RetQueryGrid, "")
            IGridCOM.FillWithData(dt)
        End If

        With IGridCOM
            .RowMode = True
            .RowSelectionInCellMode = TenTec.Windows.iGridLib.iGRowSelectionInCellModeTypes.MultipleRows
            .ReadOnly = True
            .SelectionMode = TenTec.Windows.iGridLib.iGSelectionMode.MultiExtended

            ' A data-only reload keeps the existing headers, formats and widths. Passing True for
            ' bMiseEnFormeVisuelle or RefreshVisuelOnly reapplies them.
            If bMiseEnFormeVisuelle = True Or RefreshVisuelOnly = True Then
                .Header.Cells(0, 0).Value = ml_string(316, "Date")
                .Header.Cells(0, 1).Value = ml_string(314, "# Commande")
                .Header.Cells(0, 2).Value = Replace(ml_string(53, "Contact :"), " :", "")
                .Header.Cells(0, 3).Value = ml_string(315, "Valeur")
                .Header.Cells(0, 4).Value = ml_string(140, "Note")
                .Header.Cells(0, 5).Value = glblCOM_UDF1
                .Header.Cells(0, 6).Value = glblCOM_UDF2
                .Header.Cells(0, 7).Value = glblCOM_UDF3
                .Header.Cells(0, 8).Value = ml_string(364, "Téléphone")
                .Header.Cells(0, 9).Value = ml_string(95, "Courriel")
                .Header.Cells(0, 10).Value = ml_string(421, "Ville")
                .Header.Cells(0, 11).Value = ml_string(420, "Province/État")
                .Header.Cells(0, 12).Value = ml_string(419, "Pays")

                .Cols(0).CellStyle.FormatString = "{0:d}"
                .Cols(0).CellStyle.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleLeft
                .Cols(3).CellStyle.FormatString = "{0:c}"
                .Cols(3).CellStyle.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleRight
                ' comNoSeq stays hidden but is still read to find and select rows.
                .Cols(NBColFrm_Commandes).Visible = False
                ' Saved widths and visibility cover only the columns before NBColFrm_Commandes, so
                ' the key column hidden above cannot be shown by the settings. Only the value 1
                ' makes a column visible.
                For j = 0 To NBColFrm_Commandes - 1
                    .Cols.Item(j).Width = g9LColFrm_Commandes(j)
                    .Cols.Item(j).Visible = (g9AffColFrm_Commandes(j) = 1)
                Next
            End If

            ' Subtotals are rebuilt after every fill, because FillWithData replaces all rows.
            AdjustSubtotalsCOM()

            If bPointeSurEnregModifie = True Then
                ' These are positions captured before the edit dialog opened, not keys, so they
                ' point at the right rows only if the reload keeps the same order.
                For j = 0 To NB_SelectedRowsEnCoursCOM - 1
                    .Rows(iTablSelectedRowsCOM(0, j)).Selected = True
                Next
            End If

            If bPointeSurDernierEnreg = True And .Rows.Count > 0 Then
                .Rows(.Rows.Count - 1).Selected = True
            End If

            If bPointeSurPremierEnreg = True And .Rows.Count > 0 Then
                .Rows(0).Selected = True
            End If

            ' A value of 0 selects nothing. A value past the end is clamped to the last row; with
            ' 4 rows, a request for 7 selects row 3.
            If NoRowAPointer > 0 And .Rows.Count > 0 Then
                If NoRowAPointer <= .Rows.Count - 1 Then
                    .Rows(NoRowAPointer).Selected = True
                Else
                    .Rows(.Rows.Count - 1).Selected = True
                End If
            End If

            'Signifie qu'on vient de modifier un enreg. et qu'on doit le pointer de nouveau
            If NoSeqAPointer > 0 And .Rows.Count > 0 Then
                For rwX = 0 To .Rows.Count - 1
                    ' Rows that are not Normal, such as the subtotal rows added above, and rows
                    ' with a null key are skipped before the CType conversion.
                    If .Rows(rwX).Type = TenTec.Windows.iGridLib.iGRowType.Normal Then
                        If Not .Rows(rwX).Cells("comNoSeq").Value Is DBNull.Value Then
                            If CType(.Rows(rwX).Cells("comNoSeq").Value, Integer) = NoSeqAPointer Then
                                .Rows(rwX).Selected = True
                                .Rows(rwX).EnsureVisible()
                                Exit For
                            End If
                        End If
                    End If
                Next
            End If
        End With

        ' This syncs the current key, the Modify and Delete buttons, and the record label with the
        ' final selection.
        RefreshNoSeqCOM()

    End Sub

    Private Sub AdjustSubtotalsCOM()
        ' Column 3, the order value, is summed into the total.
        iGSubtotalManager.HideSubtotals(IGridCOM)
        iGSubtotalManager.ShowSubtotalsInCells = True
        iGSubtotalManager.ShowSubtotals(IGridCOM, 3)
    End Sub

    Private Sub Frm_Commandes_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Size and maximized state are kept in config slots 15, 16 and 17.
        If Me.WindowState = FormWindowState.Maximized Then
            g17EtatFenetreCommandes = 1
        ElseIf Me.WindowState = FormWindowState.Normal Then
            g17EtatFenetreCommandes = 0
            g15LargFenetreCommandes = Me.Width
            g16HautFenetreCommandes = Me.Height
        End If

        gTablFichierConfig(15) = g15LargFenetreCommandes.ToString
        gTablFichierConfig(16) = g16HautFenetreCommandes.ToString
        gTablFichierConfig(17) = g17EtatFenetreCommandes.ToString

        ' The whole config table is rewritten, including slots that belong to other forms.
        WriteFile(sCheminApplicationDataFolder & "\MLMHelper\config.cfg", gTablFichierConfig)
        ' This is cleared so that the next showing runs its setup again without triggering period
        ' requeries.
        bFormLoadFini = False
    End Sub

    Private Sub Frm_Commandes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' FormKeyDown and FormKeyUp share sMemChampsRecherche, so both handlers must pass the same
        ' array.
        FormKeyDown(Me.Controls, NB_ChampsRecherche, sMemChampsRecherche)
    End Sub

    Private Sub Frm_Commandes_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        ' The grid is requeried only when a search box's text changed.
        If FormKeyUp(Me.Controls, NB_ChampsRecherche, sMemChampsRecherche) = True Then RefreshIGridCOM(False, False, False, True)
    End Sub

    Private Sub Frm_Commandes_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged

        If Me.Visible Then
            Me.Cursor = Cursors.WaitCursor
            ' Setting the date pickers and combo indices below raises Periode_Changed, which this
            ' flag silences until setup ends.
            bFormLoadFini = False
            Dim i As Integer

            ReDim sChampsRecherche(NB_ChampsRecherche - 1)
            ReDim sMemChampsRecherche(NB_ChampsRecherche - 1)
            ReDim sTxt_Rech(NB_ChampsRecherche - 1)

            ' A saved size of 0 keeps the designer size.
            If g15LargFenetreCommandes > 0 Then Me.Width = g15LargFenetreCommandes
            If g16HautFenetreCommandes > 0 Then Me.Height = g16HautFenetreCommandes
            If g17EtatFenetreCommandes = 1 Then
                Me.WindowState = FormWindowState.Maximized
            Else
                Me.WindowState = FormWindowState.Normal
            End If

            ' Txt_Rech0 to Txt_Rech5 search these, upper-cased, in this order.
            sChampsRecherche(0) = gsContact
            sChampsRecherche(1) = "comNumero"
            sChampsRecherche(2) = "comNote"
            sChampsRecherche(3) = "comUDF1"
            sChampsRecherche(4) = "comUDF2"
            sChampsRecherche(5) = "comUDF3"
            For i = 0 To NB_ChampsRecherche - 1
                ' Each field is wrapped for case-insensitive search; for example, comNote becomes
                ' UPPER(comNote).
                sChampsRecherche(i) = "UPPER(" & sChampsRecherche(i) & ")"
            Next

            ' The date range starts on January 1 of the current year and ends today.
            dtpPerDebut.Value = New Date(Today.Year, 1, 1)
            dtpPerFin.Value = Date.Today

            cmbPerAnnee.Items.Clear()
            ' The list holds 26 years, from the current year back; index 0 is the current year.
            For i = 0 To 25
                cmbPerAnnee.Items.Add((Today.Year - i).ToString)
            Next
            cmbPerAnnee.SelectedIndex = 0

            cmbPerMois.Items.Clear()
            For i = 1 To 12
                cmbPerMois.Items.Add(Format(i, "00"))
            Next
            ' Items are "01" to "12", so the current month maps to index Month - 1; March is index
            ' 2.
            cmbPerMois.SelectedIndex = Now.Month - 1

            ' Next year, then the current year back 15 years; index 1 is the current year.
            cmbPerMoisAnnee.Items.Clear()
            cmbPerMoisAnnee.Items.Add(Now.AddYears(1).Year.ToString)
            For i = 0 To 15
                cmbPerMoisAnnee.Items.Add(Now.AddYears(i * -1).Year.ToString)
            Next
            cmbPerMoisAnnee.SelectedIndex = 1

            ' This enables only the inputs of the period mode checked at design time, before the
            ' first query.
            RefreshGroupBoxPeriode()

            ' An empty custom field name shows the (N/A) label instead of a bare colon.
            lblRechUDF1.Text = If(glblCOM_UDF1 = "", ml_string(375, "(N/A) :"), glblCOM_UDF1 & ml_string(425, " :"))
            lblRechUDF2.Text = If(glblCOM_UDF2 = "", ml_string(375, "(N/A) :"), glblCOM_UDF2 & ml_string(425, " :"))
            lblRechUDF3.Text = If(glblCOM_UDF3 = "", ml_string(375, "(N/A) :"), glblCOM_UDF3 & ml_string(425, " :"))

            ' This first load also applies headers, formats and saved widths.
            RefreshIGridCOM(False, False, False, True)

            ' From here on, period changes requery the grid.
            bFormLoadFini = True
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub btnQuitter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuitter.Click
        Me.Close()
    End Sub

    Private Sub btnAjouterCOM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAjouterCOM.Click
        AjouterCOM()
    End Sub

    Private Sub btnModifierCOM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModifierCOM.Click
        ModifierCOM()
    End Sub

    Private Sub btnSupprimerCOM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSupprimerCOM.Click
        Dim i As Integer

        RemplirTabl_iTablSelectedRows(NB_SelectedRowsEnCoursCOM, iTablSelectedRowsCOM, IGridCOM, "comNoSeq")

        ' The prompt appears only when rows are selected. With none, the loop below runs zero
        ' times and only the grid is reloaded.
        If NB_SelectedRowsEnCoursCOM > 0 Then
            If MsgBox(ml_string(396, "Êtes-vous certain de vouloir supprimer l'(les) enregistrement(s) en cours?"), MsgBoxStyle.YesNo, "MLM Network Marketing Helper") <> MsgBoxResult.Yes Then Exit Sub
        End If

        For i = 0 To NB_SelectedRowsEnCoursCOM - 1
            ' Each selected order is deleted by its comNoSeq, taken from row 1 of the captured
            ' array.
            ExecuteQueryValeurs("DELETE FROM Commandes WHERE comNoSeq = ?", iTablSelectedRowsCOM(1, i))
        Next

        RefreshIGridCOM(False, False, False, True)
    End Sub

    Private Sub IGridCOM_CellDoubleClick(ByVal sender As Object, ByVal e As TenTec.Windows.iGridLib.iGCellDoubleClickEventArgs) Handles IGridCOM.CellDoubleClick
        ' The key of the double-clicked column is stored before the dialog opens.
        gChampsAModifier = IGridCOM.Cols(e.ColIndex).Key
        ModifierCOM()
    End Sub

    Private Sub IGridCOM_CellMouseUp(ByVal sender As Object, ByVal e As TenTec.Windows.iGridLib.iGCellMouseUpEventArgs) Handles IGridCOM.CellMouseUp
        RefreshNoSeqCOM()
    End Sub

    Private Sub IGridCOM_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles IGridCOM.KeyUp
        RefreshNoSeqCOM()
    End Sub

    Private Sub IGridCOM_CellMouseDown(ByVal sender As Object, ByVal e As TenTec.Windows.iGridLib.iGCellMouseDownEventArgs) Handles IGridCOM.CellMouseDown
        iGridRightClickSel(e, IGridCOM)
    End Sub

    Private Sub IGridCOM_ColWidthEndChange(ByVal sender As Object, ByVal e As TenTec.Windows.iGridLib.iGColWidthEventArgs) Handles IGridCOM.ColWidthEndChange
        ' Widths of columns 0 to 12 go to slots 122 to 134 of the width file.
        If e.ColIndex < NBColFrm_Commandes Then
            g9LColFrm_Commandes(e.ColIndex) = IGridCOM.Cols.Item(e.ColIndex).Width
            gTablFichierLargCol(IndexDepartFichFrm_Commandes + e.ColIndex) = g9LColFrm_Commandes(e.ColIndex)
            ' The whole width file is rewritten after each completed resize.
            WriteFile(sCheminApplicationDataFolder & "\MLMHelper\cfglargcol.cfg", gTablFichierLargCol)
        End If
    End Sub

    Private Sub CacherafficherDesColonnesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CacherafficherDesColonnesToolStripMenuItem.Click
        ' Only the columns whose widths and visibility are persisted are offered; the key column
        ' is not included.
        Dim TitreColonnes(NBColFrm_Commandes - 1) As Object
        Dim i As Integer

        For i = 0 To NBColFrm_Commandes - 1
            TitreColonnes(i) = IGridCOM.Header.Cells(0, i).Value
        Next

        Frm_GestionAffColonnes.GestionColonnes("Frm_Commandes", NBColFrm_Commandes, TitreColonnes, Me)
        Frm_GestionAffColonnes.ShowDialog()

        ' RefreshVisuelOnly applies the new visibility without querying, and NoSeqAPointer keeps
        ' the current order selected.
        RefreshIGridCOM(False, False, False, False, 0, NoSeqEnCoursCOM, True)
    End Sub

    ''' <summary>
    ''' Only the inputs of the checked period mode are enabled; "all" disables them all.
    ''' </summary>
    Sub RefreshGroupBoxPeriode()
        cmbPerAnnee.Enabled = RadBtnPerAnnee.Checked
        cmbPerMois.Enabled = RadBtnPerMois.Checked
        ' Month mode needs both the month and its year, so both combo boxes follow the same
        ' button.
        cmbPerMoisAnnee.Enabled = RadBtnPerMois.Checked
        dtpPerDebut.Enabled = RadBtnPerPeriode.Checked
        dtpPerFin.Enabled = RadBtnPerPeriode.Checked
    End Sub

    Private Sub RadBtnPer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadBtnPerAnnee.CheckedChanged, RadBtnPerMois.CheckedChanged, RadBtnPerPeriode.CheckedChanged, RadBtnPerTous.CheckedChanged
        ' Only the button being checked requeries, not the one being unchecked.
        If Not bFormLoadFini Or Not CType(sender, RadioButton).Checked Then Exit Sub
        RefreshGroupBoxPeriode()
        RefreshIGridCOM(False, False, False, True)
    End Sub

    Private Sub Periode_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpPerFin.ValueChanged, dtpPerDebut.ValueChanged, cmbPerMois.SelectedIndexChanged, cmbPerMoisAnnee.SelectedIndexChanged, cmbPerAnnee.SelectedIndexChanged
        ' Before setup finishes, each control change would trigger a full query, so they are
        ' ignored.
        If Not bFormLoadFini Then Exit Sub
        RefreshIGridCOM(False, False, False, True)
    End Sub

End Class
