' Shows and maintains two detail grids for the contact currently selected in iGridCON: IGridCOM
' lists rows from Commandes and IGridCR lists rows from ContactRappel, each loaded by comNoContact
' or crNoContact = NoSeqEnCoursCON. The two tabs follow the same cycle: an Ajouter or Modifier
' routine sets a sequence number and an action code, then opens a modal editing form; a Supprimer
' handler deletes the selected rows; a RefreshIGrid routine reloads, formats and reselects; a
' RefreshNoSeq routine copies the selected row's key into NoSeqEnCoursCOM or NoSeqEnCoursCR.
' Column widths, the splitter position and the language choice are written back to configuration
' as soon as the user changes them.
Imports TenTec.Windows.iGridLib

Partial Public Class Frm_Main
#Region "Variables"



#End Region


#Region "Onglet Communication"
    ' ----------------------------------------------------------------------
    ' procedure     : btnAjouterCOM_Click
    ' purpose       : Bouton Ajouter d'un Communication
    ' ----------------------------------------------------------------------
    Private Sub btnAjouterCOM_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAjouterCOM.Click
        AjouterCOM()
    End Sub

    ' ----------------------------------------------------------------------
    ' procedure     : AjouterCOM
    ' purpose       : Ajouter un enregistrement de Communication
    ' ----------------------------------------------------------------------
    Sub AjouterCOM()
        '-- Erreur s'il n'y a pas de contact
        If NoSeqEnCoursCON = 0 Then
            ' Adding needs a parent contact, so NoSeqEnCoursCON = 0 means no contact row is
            ' selected; the dialog is never opened without one.
            MsgBox(MLString.ml_string(401, "Vous devez sélectionner un enregistrement!"), MsgBoxStyle.Exclamation, MLString.ml_string(378, "Attention!"))
            Exit Sub
        End If

        ' Sequence 0 together with action 2 marks a new record, while ModifierCOM sets action 1
        ' and the real comNoSeq; both values are module-level state that the editing form can
        ' read.
        gNoSeqCOMEnCours = 0
        gActionCOMEnCours = 2

        ' bProvFrm_Main stays True only while the modal form is open and is reset right after
        ' ShowDialog returns, so it is True exactly during this call.
        bProvFrm_Main = True
        Frm_COMAjoutModif.NoCONEnCours = NoSeqEnCoursCON
        Frm_COMAjoutModif.ShowDialog()
        bProvFrm_Main = False
    End Sub

    ' ----------------------------------------------------------------------
    ' procedure     : btnSupprimerCOM_Click
    ' purpose       : Bouton Supprimer/Supprimer de la Communication
    ' ----------------------------------------------------------------------
    Private Sub btnSupprimerCOM_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSupprimerCOM.Click
        Dim strAns As String = ""
        Const sMsgSupprimer As String = "Êtes-vous certain de vouloir supprimer l'(les) enregistrement(s) en cours?"

        ' Fills NB_SelectedRowsEnCoursCOM and iTablSelectedRowsCOM from the grid's selection using
        ' the comNoSeq column; elsewhere this file reads index 0 of the array as a grid row index
        ' and index 1 as the sequence number.
        RemplirTabl_iTablSelectedRows(NB_SelectedRowsEnCoursCOM, iTablSelectedRowsCOM, IGridCOM, "comNoSeq")

        ' With no selected rows no question is asked; the delete loop below then runs zero times
        ' and only the refresh happens.
        If NB_SelectedRowsEnCoursCOM > 0 Then
            ' MsgBox returns a MsgBoxResult and its ToString gives the enum name, so the Select
            ' compares names such as "No"; any answer other than No or Cancel goes on to the
            ' deletion.
            strAns = MsgBox(MLString.ml_string(396, sMsgSupprimer), MsgBoxStyle.YesNo, "MLM Network Marketing Helper").ToString
            Select Case strAns
                Case MsgBoxResult.No.ToString
                    Exit Sub
                Case MsgBoxResult.Cancel.ToString
                    Exit Sub
            End Select
        End If


        '---- Effacer la Communication selectionnée
        Dim i As Integer
        ' One DELETE is sent per selected row, keyed by the comNoSeq stored in slot 1 of the
        ' array; for example, three selected rows give three statements.
        For i = 0 To NB_SelectedRowsEnCoursCOM - 1
            ExecuteQuery("DELETE FROM Commandes WHERE comNoSeq = " & iTablSelectedRowsCOM(1, i))
        Next

        ' Reloads the grid for the same contact and selects its first row when rows remain, so the
        ' selection never points at a deleted row.
        RefreshIGridCOM(False, False, False, True)
        RefreshNoSeqCOM()
    End Sub

    ''' <summary>
    ''' Makes NoSeqEnCoursCOM and the record counter match what is selected in IGridCOM; every path
    ''' that changes the grid or its selection ends here, and ModifierCOM relies on that value.
    ''' </summary>
    Public Sub RefreshNoSeqCOM()
        ' When rows exist but none is selected, row 0 is selected, unless bHeadClickEnCours says a
        ' header click is under way, in which case the selection is left as it is.
        If IGridCOM.Rows.Count > 0 And IGridCOM.SelectedRows.Count = 0 And Not bHeadClickEnCours Then
            IGridCOM.Rows(0).Selected = True
        End If
        ' bHeadClickEnCours only suppresses the automatic selection once; it is cleared on every
        ' call.
        bHeadClickEnCours = False
        If IGridCOM.SelectedRows.Count > 0 Then
            ' A selected row whose comNoSeq is DBNull yields 0, the same value used for "nothing
            ' selected", so ModifierCOM then refuses to edit it.
            If IGridCOM.SelectedRows(0).Cells("comNoSeq").Value Is DBNull.Value Then
                NoSeqEnCoursCOM = 0
            Else
                NoSeqEnCoursCOM = CInt(IGridCOM.SelectedRows(0).Cells("comNoSeq").Value)
            End If
            ' The counter uses the one-based position of the first selected row, so the third of
            ' ten rows reads as the text for 393, then 3, then the text for 394, then 10.
            lblRecCntCOM.Text = MLString.ml_string(393, "Enreg. ") & (IGridCOM.SelectedRows(0).Index + 1).ToString & MLString.ml_string(394, " de ") & IGridCOM.Rows.Count.ToString
        Else
            NoSeqEnCoursCOM = 0
            lblRecCntCOM.Text = MLString.ml_string(395, "Aucun")
        End If
    End Sub


    Private Sub iGridCOM_CellDoubleClick(ByVal sender As Object, ByVal e As TenTec.Windows.iGridLib.iGCellDoubleClickEventArgs) Handles IGridCOM.CellDoubleClick
        ' Stores the key of the clicked column in gChampsAModifier before opening the editor, so
        ' the editing form has the column the user double-clicked available to it.
        gChampsAModifier = IGridCOM.Cols(e.ColIndex).Key
        ModifierCOM()
    End Sub

    ''' <summary>
    ''' Mouse and keyboard selection changes both resynchronize NoSeqEnCoursCOM through
    ''' RefreshNoSeqCOM, which keeps it from falling out of step with the highlighted row.
    ''' </summary>
    Private Sub iGridCOM_CellMouseUp(ByVal sender As Object, ByVal e As TenTec.Windows.iGridLib.iGCellMouseUpEventArgs) Handles IGridCOM.CellMouseUp
        RefreshNoSeqCOM()
    End Sub

    Private Sub iGridCOM_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles IGridCOM.KeyUp
        RefreshNoSeqCOM()
    End Sub

    Public Sub UpdDGVEtatCOM()
    End Sub
    Private Sub iGridCOM_ColumnWidthChanged(ByVal sender As Object, _
ByVal e As TenTec.Windows.iGridLib.iGColWidthEventArgs) Handles IGridCOM.ColWidthEndChange
        Dim i As Integer
        ' Only the column whose index equals e.ColIndex is copied, into g2LColFrm_MainGridCOM and
        ' into gTablFichierLargCol at IndexDepartFichFrm_MainGridCOM plus that index; an index at
        ' or beyond NBColFrm_MainGridCOM updates nothing.
        For i = 0 To NBColFrm_MainGridCOM - 1
            If e.ColIndex = i Then
                g2LColFrm_MainGridCOM(i) = IGridCOM.Cols(i).Width
                gTablFichierLargCol(IndexDepartFichFrm_MainGridCOM + i) = g2LColFrm_MainGridCOM(i)
            End If
        Next
        ' The whole width array is rewritten to cfglargcol.cfg after each resize, even when no
        ' entry changed.
        WriteFile(sCheminApplicationDataFolder & "\MLMHelper\cfglargcol.cfg", gTablFichierLargCol)
    End Sub

    ''' <summary>
    ''' The flags can be combined and are applied in order: reload unless RefreshVisuelOnly,
    ''' formatting when bMiseEnFormeVisuelle or RefreshVisuelOnly, subtotals, then each selection
    ''' request; RefreshNoSeqCOM at the end turns the final selection into NoSeqEnCoursCOM.
    ''' </summary>
    Public Sub RefreshIGridCOM(Optional ByVal bPointeSurEnregModifie As Boolean = False, _
    Optional ByVal bPointeSurDernierEnreg As Boolean = False, _
    Optional ByVal bPointeSurPremierEnreg As Boolean = False, Optional ByVal bMiseEnFormeVisuelle As Boolean = False, Optional ByVal NoRowAPointer As Integer = 0, Optional ByVal NoSeqAPointer As Integer = 0, Optional ByVal RefreshVisuelOnly As Boolean = False)

        Const ColNoSeq As String = "comNoSeq"
        Dim i As Integer
        ' RefreshVisuelOnly skips the query and keeps the current rows, which is how the column
        ' display dialog reapplies headers and visibility without reloading data.
        If Not RefreshVisuelOnly Then
            Dim dt As New DataTable
            ' The column order of this SELECT fixes the grid indexes used below: 0 date, 1 number,
            ' 2 total value, 3 note, 4 to 6 the UDF fields, 7 comNoSeq.
            FillDataGrid(dt, "SELECT comDate, comNumero, comValeurTotale, comNote, comUDF1, comUDF2, comUDF3, comNoSeq FROM Commandes WHERE comNoContact = " & NoSeqEnCoursCON, "")
            IGridCOM.FillWithData(dt)
        End If
    
        With IGridCOM
            .RowMode = True
            .RowSelectionInCellMode = iGRowSelectionInCellModeTypes.MultipleRows
            .ReadOnly = True
            .SelectionMode = iGSelectionMode.MultiExtended
            ' Header texts, formats and widths are only set on request, so a plain data refresh
            ' keeps whatever layout the grid already has.
            If bMiseEnFormeVisuelle Or RefreshVisuelOnly Then
                '---- rename headers
                .Header.Cells(0, 0).Value = MLString.ml_string(316, "Date")
                .Header.Cells(0, 1).Value = MLString.ml_string(314, "# Commande")
                .Header.Cells(0, 2).Value = MLString.ml_string(315, "Valeur")
                .Header.Cells(0, 3).Value = MLString.ml_string(140, "Note")
                .Header.Cells(0, 4).Value = glblCOM_UDF1
                .Header.Cells(0, 5).Value = glblCOM_UDF2
                .Header.Cells(0, 6).Value = glblCOM_UDF3


                '---- Formater l'affichage des colonnes
                .Cols(0).CellStyle.FormatString = "{0:d}" '-- Date est en format Date
                ' Column 0 uses the short date format and column 2 uses the currency format; both
                ' are applied through FormatString.
                .Cols(0).CellStyle.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleCenter

                .Cols(2).CellStyle.FormatString = "{0:c}"  '-- Valeur
                .Cols(2).CellStyle.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleRight

                '---- Cacher colonne NoSeq
                .Cols(7).Visible = False

                '---- mettre les largeurs de colonnes par défaut
                Dim j As Integer
                ' Widths and visibility come from the arrays loaded from configuration, with
                ' visibility on only where the stored flag is exactly "1"; any other value hides
                ' the column.
                For j = 0 To NBColFrm_MainGridCOM - 1
                    .Cols(j).Width = g2LColFrm_MainGridCOM(j)
                    If g2AffColFrm_MainGridCOM(j) = "1" Then
                        .Cols(j).Visible = True
                    Else
                        .Cols(j).Visible = False
                    End If
                Next

            End If

            '---- If sub-totals are on, adust them
            AdjustSubtotalsCOM()

            ' Reselects the rows recorded by RemplirTabl_iTablSelectedRows before an edit, using
            ' the stored row indexes and not the sequence numbers, so it relies on row order
            ' staying the same after the reload.
            If bPointeSurEnregModifie Then
                '---- Resélectionner la Communication de la modif
                For i = 0 To NB_SelectedRowsEnCoursCOM - 1
                    .Rows(iTablSelectedRowsCOM(0, i)).Selected = True
                Next
            End If
            ' Selection requests add to each other because the grid allows multiple selected rows;
            ' asking for the last and the first row selects both.
            If bPointeSurDernierEnreg Then
                .Rows(.Rows.Count - 1).Selected = True
            End If
            If bPointeSurPremierEnreg And .Rows.Count > 0 Then
                .Rows(0).Selected = True
            End If
            ' NoRowAPointer is clamped to the last row: for example 12 with 5 rows selects row 4;
            ' 0 never selects anything, because only values above 0 are acted on.
            If NoRowAPointer > 0 And .Rows.Count > 0 Then
                If NoRowAPointer <= (.Rows.Count - 1) Then
                    .Rows(NoRowAPointer).Selected = True
                Else
                    .Rows(.Rows.Count - 1).Selected = True
                End If
            End If
            ' Looks up a row by sequence number, skipping rows whose Type is not Normal and rows
            ' whose comNoSeq is DBNull; the first match is selected and scrolled into view, and an
            ' unknown number changes nothing.
            If NoSeqAPointer > 0 And .Rows.Count > 0 Then
                For i = 0 To .Rows.Count - 1
                    If .Rows(i).Type = iGRowType.Normal And Not .Rows(i).Cells(ColNoSeq).Value Is DBNull.Value Then
                        If CInt(.Rows(i).Cells(ColNoSeq).Value) = NoSeqAPointer Then
                            '-- Le record a été trouvé
                            .Rows(i).Selected = True
                            .Rows(i).EnsureVisible()
                            Exit For
                        End If
                    End If
                Next i
            End If
            '---- Mettre les états avec les couleurs associées
            UpdDGVEtatCOM()
        End With
        ' Also called when no selection request was made, so NoSeqEnCoursCOM and the counter
        ' always match the freshly loaded grid.
        RefreshNoSeqCOM()
    End Sub
    '------------------------------------------------
    '---- Procedure Groupement par Année/mois des dates
    '------------------------------------------------
    Sub GroupIGridCOM()

    End Sub

    ' ----------------------------------------------------------------------
    ' procedure     : AdjustSubtotals
    ' purpose       : Setup the appearance of the sub-totals
    ' ----------------------------------------------------------------------
    Private Sub AdjustSubtotalsCOM()
        '-- Optimized way of hiding/showing the sub-totals by sub-totals manager instead of using 
        '-- IGrid settings directly
        iGSubtotalManager.HideSubtotals(IGridCOM)
        ' Hiding first removes subtotals from the previous refresh before they are shown again, so
        ' repeated refreshes show one set of subtotals on column 2, the total value.
        iGSubtotalManager.ShowSubtotalsInCells = True
        iGSubtotalManager.ShowSubtotals(IGridCOM, 2) '-- Sous-total sur valeur
    End Sub

    Public Sub ModifierCOM()
        ' Double-clicking a cell calls this too, so the button's Enabled state also controls
        ' editing by double-click.
        If Not btnModifierCOM.Enabled Then Exit Sub

        If NoSeqEnCoursCOM = 0 Then
            MsgBox(MLString.ml_string(401, "Vous devez sélectionner un enregistrement!"), MsgBoxStyle.Exclamation, MLString.ml_string(378, "Attention!"))
            Exit Sub
        End If

        ' The selection is recorded before the dialog opens, so a later RefreshIGridCOM with
        ' bPointeSurEnregModifie can select the same rows again.
        RemplirTabl_iTablSelectedRows(NB_SelectedRowsEnCoursCOM, iTablSelectedRowsCOM, IGridCOM, "comNoSeq")

        gNoSeqCOMEnCours = NoSeqEnCoursCOM
        gActionCOMEnCours = 1

        ' gNoSeqCOMEnCours is already known to be nonzero here, so in practice this test always
        ' passes; action 1 marks an update of that record.
        If gNoSeqCOMEnCours > 0 Then
            bProvFrm_Main = True
            Frm_COMAjoutModif.NoCONEnCours = NoSeqEnCoursCON
            Frm_COMAjoutModif.ShowDialog()
            bProvFrm_Main = False
        End If
    End Sub

    Private Sub btnModifierCOM_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnModifierCOM.Click
        ModifierCOM()
    End Sub

#End Region

#Region "Onglet Rappels"

    Private Sub btnAjouterCR_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAjouterCR.Click
        AjouterCR()
    End Sub

    ' ----------------------------------------------------------------------
    ' procedure     : AjouterCR
    ' purpose       : Ajouter un enregistrement de Rappel
    ' ----------------------------------------------------------------------
    Sub AjouterCR()
        '-- Erreur s'il n'y a pas de contact
        If NoSeqEnCoursCON = 0 Then
            MsgBox(MLString.ml_string(401, "Vous devez sélectionner un enregistrement!"), MsgBoxStyle.Exclamation, MLString.ml_string(378, "Attention!"))
            Exit Sub
        End If

        ' Same scheme as the order tab: sequence 0 and action 2 mean a new reminder for the
        ' current contact, read by the editing form.
        gNoSeqCREnCours = 0
        gActionCREnCours = 2

        bProvFrm_Main = True
        Frm_CRAjoutModif.NoCONEnCours = NoSeqEnCoursCON
        Frm_CRAjoutModif.ShowDialog()
        bProvFrm_Main = False
    End Sub

    ' ----------------------------------------------------------------------
    ' procedure     : btnSupprimerCR_Click
    ' purpose       : Bouton Supprimer/Supprimer d'un Rappel
    ' ----------------------------------------------------------------------
    Private Sub btnSupprimerCR_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSupprimerCR.Click
        Dim strAns As String = ""
        Const sMsgSupprimer As String = "Êtes-vous certain de vouloir supprimer l'(les) enregistrement(s) en cours?"

        ' The same selection helper, here keyed on crNoSeq and filling the reminder arrays, with
        ' row indexes in slot 0 and sequence numbers in slot 1.
        RemplirTabl_iTablSelectedRows(NB_SelectedRowsEnCoursCR, iTablSelectedRowsCR, IGridCR, "crNoSeq")

        If NB_SelectedRowsEnCoursCR > 0 Then
            strAns = MsgBox(MLString.ml_string(396, sMsgSupprimer), MsgBoxStyle.YesNo, "MLM Network Marketing Helper").ToString
            Select Case strAns
                Case MsgBoxResult.No.ToString
                    Exit Sub
                Case MsgBoxResult.Cancel.ToString
                    Exit Sub
            End Select
        End If


        '---- Effacer la tâche ou le rappel selectionné
        Dim i As Integer
        For i = 0 To NB_SelectedRowsEnCoursCR - 1
            ' Deletes from ContactRappel one selected crNoSeq at a time; answering No leaves every
            ' record in place.
            ExecuteQuery("DELETE FROM ContactRappel WHERE crNoSeq = " & iTablSelectedRowsCR(1, i))
        Next

        RefreshIGridCR(False, False, False, True)
        RefreshNoSeqCR()
    End Sub

    ''' <summary>
    ''' Works like RefreshNoSeqCOM, but also enables btnEnvoiCourriel only for a selected reminder
    ''' whose type allows it.
    ''' </summary>
    Public Sub RefreshNoSeqCR()
        If IGridCR.Rows.Count > 0 And IGridCR.SelectedRows.Count = 0 And Not bHeadClickEnCours Then
            IGridCR.Rows(0).Selected = True
        End If
        bHeadClickEnCours = False
        If IGridCR.SelectedRows.Count > 0 Then
            If IGridCR.SelectedRows(0).Cells("crNoSeq").Value Is DBNull.Value Then
                NoSeqEnCoursCR = 0
                btnEnvoiCourriel.Enabled = False
            Else
                NoSeqEnCoursCR = CInt(IGridCR.SelectedRows(0).Cells("crNoSeq").Value)
                ' crTypeRappel is read from the database, twice, and the mail button is enabled
                ' only for type 1 or 2; for example a reminder of type 3 or a DBNull key leaves
                ' the button disabled.
                If RetUneValeurDBase("crTypeRappel", "ContactRappel", "WHERE crNoSeq = " & NoSeqEnCoursCR.ToString, "INT") = 2 Or RetUneValeurDBase("crTypeRappel", "ContactRappel", "WHERE crNoSeq = " & NoSeqEnCoursCR.ToString, "INT") = 1 Then
                    btnEnvoiCourriel.Enabled = True
                Else
                    btnEnvoiCourriel.Enabled = False
                End If
            End If
            ' The counter is built the same way as on the order tab: first selected row index plus
            ' one, then the row count.
            LblRecCntCR.Text = MLString.ml_string(393, "Enreg. ") & (IGridCR.SelectedRows(0).Index + 1).ToString & MLString.ml_string(394, " de ") & IGridCR.Rows.Count.ToString
        Else
            btnEnvoiCourriel.Enabled = False
            NoSeqEnCoursCR = 0
            LblRecCntCR.Text = MLString.ml_string(395, "Aucun")
        End If
    End Sub

    Private Sub iGridCR_CellDoubleClick(ByVal sender As Object, ByVal e As TenTec.Windows.iGridLib.iGCellDoubleClickEventArgs) Handles IGridCR.CellDoubleClick
        ' Passes the key of the double-clicked column to the editing form through
        ' gChampsAModifier, then opens the reminder in edit mode.
        gChampsAModifier = IGridCR.Cols(e.ColIndex).Key
        ModifierCR()
    End Sub

    Private Sub iGridCR_CellMouseUp(ByVal sender As Object, ByVal e As TenTec.Windows.iGridLib.iGCellMouseUpEventArgs) Handles IGridCR.CellMouseUp
        RefreshNoSeqCR()
    End Sub


    Private Sub iGridCR_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles IGridCR.KeyUp
        RefreshNoSeqCR()
    End Sub
    ''' <summary>
    ''' Reads the hidden crEtatRappel column by key, so the cell exists even though the column is
    ''' not shown; it is called at the end of every RefreshIGridCR.
    ''' </summary>
    Public Sub UpdDGVEtatCR()
        '----- Procédure pour paindre les lignes en différentes couleurs
        '----- En fonction de la valeur crEtatRappel
        If IGridCR.Rows.Count > 0 Then
            Dim i As Integer
            For i = 0 To IGridCR.Rows.Count - 1
                If Not IGridCR.Rows(i).Cells("crEtatRappel").Value Is DBNull.Value Then
                    ' State 0 paints white, 1 yellow, 2 tomato; any other value, or DBNull, leaves
                    ' the row's current color as it is.
                    Select Case CInt(IGridCR.Rows(i).Cells("crEtatRappel").Value)
                        Case 0 : IGridCR.Rows(i).BackColor = Color.White
                        Case 1 : IGridCR.Rows(i).BackColor = Color.Yellow
                        Case 2 : IGridCR.Rows(i).BackColor = Color.Tomato
                    End Select
                End If
            Next
        End If
    End Sub

    Private Sub iGridCR_ColumnWidthChanged(ByVal sender As Object, _
ByVal e As TenTec.Windows.iGridLib.iGColWidthEventArgs) Handles IGridCR.ColWidthEndChange
        Dim i As Integer
        ' Only columns 0 to 3 are persisted. Column i is stored in slot 39 + i.
        For i = 0 To NBColFrm_MainGridCR - 1
            If e.ColIndex = i Then
                g3LColFrm_MainGridCR(i) = IGridCR.Cols(i).Width
                gTablFichierLargCol(IndexDepartFichFrm_MainGridCR + i) = g3LColFrm_MainGridCR(i)
            End If
        Next
        ' The shared width file is written in full on each resize, so changes to any of the three
        ' grids end up in the same cfglargcol.cfg.
        WriteFile(sCheminApplicationDataFolder & "\MLMHelper\cfglargcol.cfg", gTablFichierLargCol)
    End Sub

    ''' <summary>
    ''' Same sequence of steps and flags as RefreshIGridCOM, except that no subtotals are set up and
    ''' the row colors come from UpdDGVEtatCR.
    ''' </summary>
    Public Sub RefreshIGridCR(Optional ByVal bPointeSurEnregModifie As Boolean = False, _
Optional ByVal bPointeSurDernierEnreg As Boolean = False, _
Optional ByVal bPointeSurPremierEnreg As Boolean = False, Optional ByVal bMiseEnFormeVisuelle As Boolean = False, Optional ByVal NoRowAPointer As Integer = 0, Optional ByVal NoSeqAPointer As Integer = 0, Optional ByVal RefreshVisuelOnly As Boolean = False)
        '---- Rafraîchie les données et la mise en forme sur IGridCR
        Const ColNoSeq As String = "crNoSeq"
        Dim i As Integer
        If Not RefreshVisuelOnly Then
            Dim dt As New DataTable
            ' gsTypeRappel and gsPeriodeRappel are SQL expressions inserted as the first and third
            ' columns; the CASE puts the text 'N/A' in column 1 when crLastPerformed is NULL, so
            ' that column can hold text as well as dates.
            FillDataGrid(dt, "SELECT " & gsTypeRappel & ", (CASE  WHEN crLastPerformed IS NULL THEN 'N/A' ELSE crLastPerformed END), " & gsPeriodeRappel & ", CRNEXTDUEDATE, crEtatRappel, crNoSeq FROM ContactRappel WHERE crNoContact = " & NoSeqEnCoursCON, "")
            IGridCR.FillWithData(dt)
        End If


        With IGridCR
            .RowMode = True
            .RowSelectionInCellMode = iGRowSelectionInCellModeTypes.MultipleRows
            .ReadOnly = True
            .SelectionMode = iGSelectionMode.MultiExtended
            ' Headers are set for columns 0 to 3 only; column 4 holds crEtatRappel and column 5
            ' holds crNoSeq, and both are hidden because they only drive colors and lookups.
            If bMiseEnFormeVisuelle Or RefreshVisuelOnly Then
                '---- rename headers
                .Header.Cells(0, 0).Value = MLString.ml_string(412, "Rappel")
                .Header.Cells(0, 1).Value = MLString.ml_string(422, "Dernier rappel le")
                .Header.Cells(0, 2).Value = MLString.ml_string(413, "Fréquence du rappel")
                .Header.Cells(0, 3).Value = MLString.ml_string(423, "Prochain rappel")


                '---- Formater l'affichage des colonnes
                .Cols(1).CellStyle.FormatString = "{0:d}" '-- Dernier rappel est en format Date
                ' Both date columns use the short date format and right alignment; an 'N/A' entry
                ' in column 1 is text.
                .Cols(1).CellStyle.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleRight

                .Cols(3).CellStyle.FormatString = "{0:d}" '-- Prochain rappel est en format Date
                .Cols(3).CellStyle.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleRight

                '---- Cacher états
                .Cols(4).Visible = False

                '---- Cacher colonne NoSeq 
                .Cols(5).Visible = False

                '---- mettre les largeurs de colonnes par défaut
                Dim j As Integer
                ' Stored widths and "1" visibility flags are applied from g3LColFrm_MainGridCR and
                ' g3AffColFrm_MainGridCR for indexes below NBColFrm_MainGridCR.
                For j = 0 To NBColFrm_MainGridCR - 1
                    .Cols(j).Width = g3LColFrm_MainGridCR(j)
                    If g3AffColFrm_MainGridCR(j) = "1" Then
                        .Cols(j).Visible = True
                    Else
                        .Cols(j).Visible = False
                    End If
                Next


            End If

            ' Restores the selection recorded by ModifierCR by row index, the same way as on the
            ' order tab.
            If bPointeSurEnregModifie Then
                For i = 0 To NB_SelectedRowsEnCoursCR - 1
                    .Rows(iTablSelectedRowsCR(0, i)).Selected = True
                Next
            End If

            If bPointeSurDernierEnreg Then
                .Rows(.Rows.Count - 1).Selected = True
            End If
            If bPointeSurPremierEnreg And .Rows.Count > 0 Then
                .Rows(0).Selected = True
            End If
            If NoRowAPointer > 0 And .Rows.Count > 0 Then
                If NoRowAPointer <= (.Rows.Count - 1) Then
                    .Rows(NoRowAPointer).Selected = True
                Else
                    .Rows(.Rows.Count - 1).Selected = True
                End If
            End If
            ' Finds the reminder with this crNoSeq among Normal rows with a non-null key; it stops
            ' at the first match.
            If NoSeqAPointer > 0 And .Rows.Count > 0 Then
                For i = 0 To .Rows.Count - 1
                    If .Rows(i).Type = iGRowType.Normal And Not .Rows(i).Cells(ColNoSeq).Value Is DBNull.Value Then
                        If CInt(.Rows(i).Cells(ColNoSeq).Value) = NoSeqAPointer Then
                            '-- Le record a été trouvé
                            .Rows(i).Selected = True
                            .Rows(i).EnsureVisible()
                            Exit For
                        End If
                    End If
                Next i
            End If
            '---- Mettre les états avec les couleurs associées
            UpdDGVEtatCR()
        End With
        ' The last step syncs NoSeqEnCoursCR and the mail button with whatever the steps above
        ' selected.
        RefreshNoSeqCR()
    End Sub

    '------------------------------------------------
    '---- Procedure Groupement par Année/mois des dates
    '------------------------------------------------
    Sub GroupIGridCR()

    End Sub

    ' ----------------------------------------------------------------------
    ' procedure     : AdjustSubtotals
    ' purpose       : Setup the appearance of the sub-totals
    ' ----------------------------------------------------------------------
    Private Sub AdjustSubtotalsCR()
        '-- Optimized way of hiding/showing the sub-totals by sub-totals manager instead of using 
        '-- IGrid settings directly
        iGSubtotalManager.HideSubtotals(IGridCR)
        ' Shows subtotals in cells on column 2 of IGridCR after clearing any that were already
        ' there.
        iGSubtotalManager.ShowSubtotalsInCells = True
        iGSubtotalManager.ShowSubtotals(IGridCR, 2)
    End Sub

    Public Sub ModifierCR()
        ' Editing through double-click is blocked whenever the Modifier button is disabled.
        If Not btnModifierCR.Enabled Then Exit Sub

        If NoSeqEnCoursCR = 0 Then
            MsgBox(MLString.ml_string(401, "Vous devez sélectionner un enregistrement!"), MsgBoxStyle.Exclamation, MLString.ml_string(378, "Attention!"))
            Exit Sub
        End If

        ' Records the selected reminders so that the refresh after editing can select them again.
        RemplirTabl_iTablSelectedRows(NB_SelectedRowsEnCoursCR, iTablSelectedRowsCR, IGridCR, "crNoSeq")

        gNoSeqCREnCours = NoSeqEnCoursCR
        gActionCREnCours = 1

        If gNoSeqCREnCours > 0 Then
            bProvFrm_Main = True
            Frm_CRAjoutModif.NoCONEnCours = NoSeqEnCoursCON
            Frm_CRAjoutModif.ShowDialog()
            bProvFrm_Main = False
        End If
    End Sub

    Private Sub btnModifierCR_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnModifierCR.Click
        ModifierCR()
    End Sub
#End Region
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Entering a tab reloads that grid for the current contact and reapplies its formatting,
        ' so a tab always shows the records of the contact selected at that moment.
        Select Case TabControl1.SelectedTab.Name
            Case "tpCOM"
                RefreshIGridCOM(, , , True)
                RefreshNoSeqCOM()
            Case "tpCR"
                RefreshIGridCR(, , , True)
                RefreshNoSeqCR()
        End Select
    End Sub

    Private Sub ComboBox_Rech1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' bFormLoadFini keeps this handler from reloading the contact grid while the form is still
        ' being set up.
        If bFormLoadFini Then
            RefreshIGridCON(False, False, False, True, 0, 0, False)
        End If
    End Sub


    Private Sub SplitContainer1_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        If bFormLoadFini Then
            ' Slot 0 of gTablFichierConfig holds the splitter distance as text; moves made before
            ' loading has finished are not saved, so they do not overwrite the stored value.
            g0PosSplitterFrm_Main = SplitContainer1.SplitterDistance
            gTablFichierConfig(0) = g0PosSplitterFrm_Main.ToString
            WriteFile(sCheminApplicationDataFolder & "\MLMHelper\config.cfg", gTablFichierConfig)
        End If
    End Sub


    Private Sub iGridCON_ColWidthEndChange(ByVal sender As Object, _
    ByVal e As TenTec.Windows.iGridLib.iGColWidthEventArgs) Handles iGridCON.ColWidthEndChange
        Dim i As Integer
        ' The 16 contact columns 0 to 15 map to slots 0 to 15, as read at start.
        For i = 0 To NBColFrm_MainGridCON - 1
            If e.ColIndex = i Then
                g1LColFrm_MainGridCON(i) = iGridCON.Cols(i).Width
                gTablFichierLargCol(IndexDepartFichFrm_MainGridCON + i) = g1LColFrm_MainGridCON(i)
            End If
        Next
        ' The width is saved at the end of the resize for the contact grid, the same way as for
        ' the two detail grids.
        WriteFile(sCheminApplicationDataFolder & "\MLMHelper\cfglargcol.cfg", gTablFichierLargCol)

    End Sub


    ''' <summary>
    ''' One context menu serves all three grids; its SourceControl tells which grid was
    ''' right-clicked, and that grid's name, column count and header texts from header row 0 are
    ''' passed to the column display form.
    ''' </summary>
    Private Sub CacherafficherDesColonnesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CacherafficherDesColonnesToolStripMenuItem.Click
        Dim menuItem As ToolStripMenuItem
        Dim cms As ContextMenuStrip
        Dim i As Integer
        Const RangeeTitres As Integer = 0 'Position de la 1ière col de noms de la col head
        Dim sNomGrid As String = ""
        Dim NbCol As Integer
        '-- Change checked state indicator on menu item.
        menuItem = CType(sender, System.Windows.Forms.ToolStripMenuItem)
        '-- Get menu items container (owner of item).
        cms = CType(menuItem.Owner, System.Windows.Forms.ContextMenuStrip)
        '-- Set data for the column display manager.
        Dim NomsCol As Object() = Nothing
        ' If the menu was opened from none of these three grids, sNomGrid stays empty and NomsCol
        ' stays Nothing, and no refresh case below matches.
        If cms.SourceControl Is iGridCON Then
            sNomGrid = "Frm_MainGridCON"
            NbCol = NBColFrm_MainGridCON
            ReDim NomsCol(NbCol - 1)
            For i = 0 To NbCol - 1
                NomsCol(i) = iGridCON.Header.Cells(RangeeTitres, i).Value
            Next
        ElseIf cms.SourceControl Is IGridCOM Then
            sNomGrid = "Frm_MainGridCOM"
            NbCol = NBColFrm_MainGridCOM
            ReDim NomsCol(NbCol - 1)
            For i = 0 To NbCol - 1
                NomsCol(i) = IGridCOM.Header.Cells(RangeeTitres, i).Value
            Next
        ElseIf cms.SourceControl Is IGridCR Then
            sNomGrid = "Frm_MainGridCR"
            NbCol = NBColFrm_MainGridCR
            ReDim NomsCol(NbCol - 1)
            For i = 0 To NbCol - 1
                NomsCol(i) = IGridCR.Header.Cells(RangeeTitres, i).Value
            Next
        End If

        ' GestionColonnes receives this form as well, then the dialog is shown modally, so the
        ' refresh below runs only after it closes.
        Frm_GestionAffColonnes.GestionColonnes(sNomGrid, NbCol, NomsCol, Me)
        Frm_GestionAffColonnes.ShowDialog()
        '-- Refresh iGrid's of main form.
        Select Case sNomGrid
            ' Each grid is refreshed with RefreshVisuelOnly True, which reapplies headers, widths
            ' and visibility without running its query again.
            Case "Frm_MainGridCON"
                RefreshIGridCON(False, False, False, False, 0, 0, True)
            Case "Frm_MainGridCOM"
                RefreshIGridCOM(, , , , , , True)
            Case "Frm_MainGridCR"
                RefreshIGridCR(, , , , , , True)
        End Select
    End Sub

    Private Sub CheckEtat_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkMontrerInactifs.CheckedChanged, ChkEtat2.CheckedChanged, ChkEtat4.CheckedChanged, ChkEtat3.CheckedChanged, ChkEtat1.CheckedChanged
        ' All five checkboxes share this handler; after load, any change reloads the contact grid
        ' with full formatting.
        If bFormLoadFini Then
            RefreshIGridCON(False, False, False, True, 0, 0, False)
        End If
    End Sub

    ''' <summary>
    ''' Configuration - Langue: Français or English, kept in My.Settings.Langue and applied at the next start.
    ''' </summary>
    Private Sub LangueToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LangueToolStripMenuItem1.Click
        ' The two-button dialog is built in code: Français returns DialogResult.Yes and English
        ' returns DialogResult.No, and these two results carry the choice.
        Dim frm As New Form With {.Text = LangueToolStripMenuItem1.Text, .FormBorderStyle = FormBorderStyle.FixedDialog, .MaximizeBox = False, .MinimizeBox = False, .ShowInTaskbar = False, .StartPosition = FormStartPosition.CenterParent, .ClientSize = New Size(232, 47)}
        Dim btnFr As New Button With {.Text = "Français", .DialogResult = DialogResult.Yes, .Location = New Point(12, 12), .Size = New Size(100, 23)}
        Dim btnEn As New Button With {.Text = "English", .DialogResult = DialogResult.No, .Location = New Point(120, 12), .Size = New Size(100, 23)}
        frm.Controls.AddRange(New Control() {btnFr, btnEn})
        ' The button for the language currently stored is the AcceptButton, so pressing Enter
        ' keeps the current setting.
        frm.AcceptButton = If(My.Settings.Langue = "en", btnEn, btnFr)
        Dim Resultat As DialogResult = frm.ShowDialog(Me)
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here once
        ' the result has been read.
        frm.Dispose()
        ' Closing the window any other way, for example with its close box, gives a result other
        ' than Yes or No and leaves the setting unchanged.
        If Resultat <> DialogResult.Yes And Resultat <> DialogResult.No Then Exit Sub
        ' Yes is stored as "fr" and No as "en", the same codes compared when the AcceptButton is
        ' chosen, and Save writes the setting so that it persists.
        My.Settings.Langue = If(Resultat = DialogResult.Yes, "fr", "en")
        My.Settings.Save()
        MsgBox(ml_string(950, "La langue choisie sera appliquée au prochain démarrage du programme."), MsgBoxStyle.Information, "MLM Network Marketing Helper")
    End Sub

End Class
