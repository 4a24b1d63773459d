' Lists saved email templates (subject, body, sequence number) from the Courriels table in an
' iGrid and shows the selected one's subject and body in two labels. The user can add, edit or
' delete templates, or, in selection mode, pick one and pass its number back through globals.
' RefreshIGridCO reloads the grid and reapplies headers, widths and column visibility, then calls
' RefreshFeuille, which reads the selected record and enables edit and delete only when a sequence
' number is current. NoSeqEnCoursCO is the shared current-record state: RefreshFeuille and
' RefreshNoSeqCO write it, and ModifierCO and OK read it. Add and edit set global action and
' sequence values, then open Frm_CourrielsAjoutModif modally with bProvFrm_Courriels set to True
' around the call.
Imports TenTec.Windows.iGridLib
Imports MySql.Data.MySqlClient
Imports System.Data.OleDb
Imports MySql.Data.Types

Public Class Frm_Courriels


	''' <summary>
	''' When True the form acts as a picker: VisibleChanged shows OK and Cancel instead of the edit
	''' buttons, double-click calls OK, and delete and edit do nothing.
	''' </summary>
	Public bAsFenetreSelection As Boolean = False
	''' <summary>
	''' Filled by LectureFBReader inside RefreshFeuille, which reads one row from it.
	''' </summary>
	Dim FBReader As OleDbDataReader = Nothing

	''' <summary>
	''' Filled by RemplirTabl_iTablSelectedRows. In iTablSelectedRowsCO, first index 0 holds a grid
	''' row position (used to reselect in RefreshIGridCO), and index 1 holds a coNoSeq (used by
	''' delete).
	''' </summary>
	Dim NB_SelectedRowsEnCoursCO As Integer
	Dim iTablSelectedRowsCO(,) As Integer

	'Gestion courriels
	Public NoSeqEnCoursCO As Integer

	''' <summary>
	''' KeyUp, MouseUp and CellMouseUp all call RefreshFeuille so that the labels and button states
	''' follow the selection.
	''' </summary>
	Private Sub iGridCON_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles IGridCO.KeyUp
		RefreshFeuille()
	End Sub

	Private Sub iGridCON_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles IGridCO.MouseUp
		RefreshFeuille()
	End Sub

	Private Sub iGridCON_CellMouseUp(ByVal sender As Object, ByVal e As iGCellMouseUpEventArgs) Handles IGridCO.CellMouseUp
		RefreshFeuille()
	End Sub

	Private Sub btnAjouterCO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAjouterCO.Click
		AjouterCO()
	End Sub
	''' <summary>
	''' A sequence number of 0 with action 2 tells the add/edit dialog to create a new record.
	''' </summary>
	Public Sub AjouterCO()
		'28/10/2006
		gNoSeqCOEnCours = 0
		gActionCOEnCours = 2 '1=Modification, 2=Ajout
		bProvFrm_Courriels = True
		Frm_CourrielsAjoutModif.ShowDialog()
		bProvFrm_Courriels = False
	End Sub
	Private Sub btnSupprimerCO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSupprimerCO.Click
		Dim l_cpt As Integer
		Dim l_Reponse As String
		l_Reponse = ""


		' In selection mode the delete button is hidden and this handler does nothing.
		If Not bAsFenetreSelection Then

			RemplirTabl_iTablSelectedRows(NB_SelectedRowsEnCoursCO, iTablSelectedRowsCO, IGridCO, "coNoSeq")

			If NB_SelectedRowsEnCoursCO > 0 Then
				' The answer is compared by enum name text, and any answer other than No or Cancel
				' goes on to delete.
				l_Reponse = MsgBox(ml_string(396, "Êtes-vous certain de vouloir supprimer l'(les) enregistrement(s) en cours?"), MsgBoxStyle.YesNo, "MLM Network Marketing Helper").ToString
				Select Case l_Reponse
					Case MsgBoxResult.No.ToString
						Exit Sub
					Case MsgBoxResult.Cancel.ToString
						Exit Sub
				End Select
			End If

			' Issues one DELETE per selected row, keyed by the coNoSeq stored in dimension 1.
			For l_cpt = 0 To NB_SelectedRowsEnCoursCO - 1

				ExecuteQuery("DELETE FROM Courriels WHERE coNoSeq = " & iTablSelectedRowsCO(1, l_cpt))

			Next

			' Reloads with visual formatting (fourth argument), then RefreshNoSeqCO selects row 0
			' if the delete left nothing selected.
			RefreshIGridCO(, , , True)
			RefreshNoSeqCO()

		End If

	End Sub

	''' <summary>
	''' Ensures a row is selected when rows exist, then derives NoSeqEnCoursCO and the counter
	''' label. For example, selecting the third of 10 rows gives "Enreg. 3 de 10", and a DBNull key
	''' gives 0.
	''' </summary>
	Sub RefreshNoSeqCO()
		If IGridCO.Rows.Count > 0 And IGridCO.SelectedRows.Count = 0 Then
			IGridCO.Rows(0).Selected = True
		End If
		If IGridCO.SelectedRows.Count > 0 Then
			If IGridCO.SelectedRows.Item(0).Cells("coNoSeq").Value Is DBNull.Value Then
				NoSeqEnCoursCO = 0
			Else
				NoSeqEnCoursCO = CInt(IGridCO.SelectedRows.Item(0).Cells("coNoSeq").Value)
			End If
			lblRecCntCO.Text = ml_string(393, "Enreg. ") & (IGridCO.SelectedRows.Item(0).Index + 1).ToString & ml_string(394, " de ") & IGridCO.Rows.Count.ToString
		Else
			NoSeqEnCoursCO = 0
			lblRecCntCO.Text = ml_string(395, "Aucun")
		End If

	End Sub

	Private Sub iGridCO_CellDoubleClick(ByVal sender As Object, ByVal e As iGCellDoubleClickEventArgs) Handles IGridCO.CellDoubleClick

		If bAsFenetreSelection Then
			OK()
		Else
			' Passes the key of the double-clicked column to the edit dialog through
			' gChampsAModifier.
			gChampsAModifier = IGridCO.Cols(e.ColIndex).Key
			ModifierCO()
		End If

	End Sub
	Private Sub iGridCO_CellMouseUp(ByVal sender As Object, ByVal e As iGCellMouseUpEventArgs) Handles IGridCO.CellMouseUp

		RefreshNoSeqCO()

	End Sub

	Private Sub iGridCO_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles IGridCO.KeyUp

		RefreshNoSeqCO()

	End Sub
	Sub UpdDGVEtatCO()

	End Sub

	''' <summary>
	''' Only the column whose resize ended is stored. Its width goes into g4LColFrm_Courriels and
	''' into the shared width table at IndexDepartFichFrm_Courriels plus the column index (offset
	''' 40, column 0 gives entry 40), and the whole table is then rewritten to cfglargcol.cfg.
	''' </summary>
	Private Sub iGridCO_ColumnWidthChanged(ByVal sender As Object, ByVal e As TenTec.Windows.iGridLib.iGColWidthEventArgs) Handles IGridCO.ColWidthEndChange
		Dim l_Bcl As Integer
		For l_Bcl = 0 To NBColFrm_Courriels - 1
			If e.ColIndex = l_Bcl Then
				g4LColFrm_Courriels(l_Bcl) = IGridCO.Cols(l_Bcl).Width
				gTablFichierLargCol(IndexDepartFichFrm_Courriels + l_Bcl) = CStr(g4LColFrm_Courriels(l_Bcl))
			End If
		Next
		WriteFile(sCheminApplicationDataFolder & "\MLMHelper\" & "cfglargcol" & ".cfg", gTablFichierLargCol)
	End Sub
	''' <summary>
	''' The selection options are applied in order and can combine. NoRowAPointer is clamped to the
	''' last row (with 5 rows, 9 selects row 4), and 0 is ignored, so row 0 is reached only through
	''' bPointeSurPremierEnreg.
	''' </summary>
	Public Sub RefreshIGridCO( _
			Optional ByVal bPointeSurEnregModifie As Boolean = False, _
			Optional ByVal bPointeSurDernierEnreg As Boolean = False, _
			Optional ByVal bPointeSurPremierEnreg As Boolean = False, _
			Optional ByVal bMiseEnFormeVisuelle As Boolean = False, _
			Optional ByVal NoRowAPointer As Integer = 0, _
			Optional ByVal NoSeqAPointer As Integer = 0, _
			Optional ByVal RefreshVisuelOnly As Boolean = False _
			)
		'26-10-2006
		Dim iCpt As Integer
		Dim champIDNoSeq As String = "coNoSeq"
		Dim TableauTemp As DataTable

		' RefreshVisuelOnly reapplies formatting without querying the database again.
		If Not RefreshVisuelOnly Then

			TableauTemp = New DataTable()
			FillDataGrid(TableauTemp, "SELECT " & _
			   "coSujet, coCorps, coNoSeq " & _
			 "FROM Courriels", "")

			IGridCO.FillWithData(TableauTemp)

		End If

		With IGridCO

			.RowMode = True
			.RowSelectionInCellMode = iGRowSelectionInCellModeTypes.MultipleRows
			.ReadOnly = True
			.SelectionMode = iGSelectionMode.MultiExtended

			' Columns 1 and 2 are hidden first, but the loop then sets the visibility of every
			' column from g4AffColFrm_Courriels ("1" means visible), so the saved settings win.
			If bMiseEnFormeVisuelle Or RefreshVisuelOnly Then
				.Header.Cells(0, 0).Value = (ml_string(399, "Objet"))
				.Header.Cells(0, 1).Value = (ml_string(400, "Corps"))
				.Cols(1).Visible = False
				.Cols(2).Visible = False
				For iCpt = 0 To NBColFrm_Courriels - 1
					.Cols(iCpt).Width = g4LColFrm_Courriels(iCpt)
					If g4AffColFrm_Courriels(iCpt) = "1" Then
						.Cols(iCpt).Visible = True
					Else
						.Cols(iCpt).Visible = False
					End If
				Next
			End If

			'Pointe sur les rows sélectionnées avant la mise à jour
			If bPointeSurEnregModifie Then
				' Reselects by row position recorded before the reload, not by sequence number.
				For iCpt = 0 To NB_SelectedRowsEnCoursCO - 1
					.Rows(iTablSelectedRowsCO(0, iCpt)).Selected = True
				Next
			End If
			If bPointeSurDernierEnreg Then
				.Rows(.Rows.Count - 1).Selected = True
			End If

			If bPointeSurPremierEnreg And .Rows.Count > 0 Then
				.Rows(0).Selected = True
			End If
			If NoRowAPointer > 0 And .Rows.Count > 0 Then
				If NoRowAPointer <= .Rows.Count - 1 Then
					.Rows(NoRowAPointer).Selected = True
				Else
					.Rows(.Rows.Count - 1).Selected = True
				End If
			End If
			' Scans only normal rows with a non-null key, then selects and scrolls to the first
			' row whose coNoSeq matches.
			If NoSeqAPointer > 0 And .Rows.Count > 0 Then
				For iCpt = 0 To .Rows.Count - 1
					If .Rows(iCpt).Type = iGRowType.Normal And Not .Rows(iCpt).Cells(champIDNoSeq).Value Is DBNull.Value Then
						If CInt(.Rows(iCpt).Cells(champIDNoSeq).Value) = NoSeqAPointer Then
							.Rows(iCpt).Selected = True
							.Rows(iCpt).EnsureVisible()
							Exit For
						End If
					End If
				Next
			End If

			' Brings the labels, counter and buttons in line with the new selection.
			RefreshFeuille()
			UpdDGVEtatCO()

		End With

	End Sub

	Sub GroupIGridCO()

	End Sub

	Private Sub AdjustSubtotalsCO()

		' Clears existing subtotals before showing them on column 2, so repeated calls do not
		' stack them.
		iGSubtotalManager.HideSubtotals(IGridCO)
		iGSubtotalManager.ShowSubtotalsInCells = True
		iGSubtotalManager.ShowSubtotals(IGridCO, New Integer() {2})

	End Sub

	Sub ModifierCO()

		' RefreshFeuille disables this button when no record is current, so this check also blocks
		' edits from double-click.
		If Not btnModifierCO.Enabled Then
			Exit Sub
		End If

		If Not bAsFenetreSelection Then

			If NoSeqEnCoursCO = 0 Then
				MsgBox(ml_string(401, "Vous devez sélectionner un enregistrement!"), MsgBoxStyle.Exclamation, ml_string(378, "Attention!")).ToString()
				Exit Sub
			End If

			' Takes a snapshot of the selection so that a later RefreshIGridCO(True) can reselect
			' the same rows.
			RemplirTabl_iTablSelectedRows(NB_SelectedRowsEnCoursCO, iTablSelectedRowsCO, IGridCO, "coNoSeq")

			gNoSeqCOEnCours = NoSeqEnCoursCO
			gActionCOEnCours = 1
			If gNoSeqCOEnCours > 0 Then
				bProvFrm_Courriels = True
				Frm_CourrielsAjoutModif.ShowDialog()
				bProvFrm_Courriels = False
			End If

		End If

	End Sub
	Private Sub btnModifierCO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModifierCO.Click

		ModifierCO()

	End Sub

	''' <summary>
	''' Uses the first selected row's coNoSeq to fetch its subject and body. When no row is selected
	''' or the key is DBNull, it clears the labels and sets NoSeqEnCoursCO to 0, and that value
	''' alone decides whether delete and edit are enabled.
	''' </summary>
	Sub RefreshFeuille()
		If IGridCO.SelectedRows.Count > 0 AndAlso Not IGridCO.SelectedRows.Item(0).Cells("coNoSeq").Value Is DBNull.Value Then

			NoSeqEnCoursCO = CInt(IGridCO.SelectedRows.Item(0).Cells("coNoSeq").Value)

			LectureFBReader(FBReader, "SELECT " & _
					  "coSujet, coCorps " & _
				" FROM Courriels" & _
				" WHERE coNoSeq = " & NoSeqEnCoursCO.ToString, _
				mConn)

			FBReader.Read()

			lbl_Objet.Text = CStr(FBReader.Item("coSujet"))
			lbl_Corps.Text = CStr(FBReader.Item("coCorps"))

			lblRecCntCO.Text = ml_string(393, "Enreg. ") & (IGridCO.SelectedRows.Item(0).Index + 1).ToString & ml_string(394, " de ") & IGridCO.Rows.Count.ToString
		Else
			lbl_Objet.Text = ""
			lbl_Corps.Text = ""
			NoSeqEnCoursCO = 0
			lblRecCntCO.Text = ml_string(395, "Aucun")
		End If

		If NoSeqEnCoursCO = 0 Then
			btnSupprimerCO.Enabled = False
			btnModifierCO.Enabled = False
		Else
			btnSupprimerCO.Enabled = True
			btnModifierCO.Enabled = True
		End If

	End Sub
	''' <summary>
	''' Runs on every visibility change, both showing and hiding: it reloads the grid with
	''' formatting and switches the buttons and title to match the mode.
	''' </summary>
	Private Sub Frm_Courriels_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
		RefreshIGridCO(, , , True)

		If bAsFenetreSelection Then
			btnAjouterCO.Visible = False
			btnModifierCO.Visible = False
			btnSupprimerCO.Visible = False
			btnQuitter.Visible = False
			btnOK.Visible = True
			btnAnnuler.Visible = True

			Me.Text = ml_string(402, "Sélection d'un courriel")
		Else
			btnAjouterCO.Visible = True
			btnModifierCO.Visible = True
			btnSupprimerCO.Visible = True
			btnQuitter.Visible = True
			btnOK.Visible = False
			btnAnnuler.Visible = False
			Me.Text = ml_string(93, "Courriels pré-enregistrés")
		End If

	End Sub
	Private Sub Frm_Courriels_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
	End Sub

	Private Sub btnQuitter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuitter.Click
		Me.Close()
		Me.Dispose()
	End Sub

	''' <summary>
	''' Closes without touching gbOKPressed, so the caller sees no selection unless it was set
	''' earlier.
	''' </summary>
	Private Sub btnAnnuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnuler.Click
		Me.Close()
		Me.Dispose()
	End Sub

	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

		OK()

	End Sub

	''' <summary>
	''' Publishes the choice in gNoCOSelEnCours and gbOKPressed only when a record is current;
	''' otherwise it warns and the form stays open.
	''' </summary>
	Sub OK()
		If NoSeqEnCoursCO > 0 Then
			gNoCOSelEnCours = NoSeqEnCoursCO
			gbOKPressed = True
			Me.Close()
			Me.Dispose()
		Else
			MsgBox(ml_string(403, "Vous devez sélectionner un courriel!"), MsgBoxStyle.Exclamation, ml_string(404, "Attention"))
		End If
	End Sub

	Private Sub IGridCO_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles IGridCO.Click

	End Sub

	Private Sub CacherafficherDesColonnesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CacherafficherDesColonnesToolStripMenuItem.Click

		Dim ctx As ContextMenuStrip
		Dim i As Integer
		Dim col As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
		ctx = CType(col.Owner, ContextMenuStrip)

		Dim grid As String = ""
		Dim nbcol As Integer
		Dim tColName() As Object = Nothing

		' The grid name and header texts are set only when the menu was opened over IGridCO.
		' Otherwise the dialog gets an empty name with zero columns, and no refresh follows.
		If ctx.SourceControl Is IGridCO Then
			grid = "Frm_Courriels"
			nbcol = NBColFrm_Courriels
			ReDim tColName(0 To nbcol - 1)
			For i = 0 To nbcol - 1
				tColName(i) = Me.IGridCO.Header.Cells(0, i).Value
			Next
		End If

		Frm_GestionAffColonnes.GestionColonnes(grid, nbcol, tColName, Me)
		Frm_GestionAffColonnes.ShowDialog()

		Select Case grid
			Case "Frm_Courriels"
				' The seventh argument reapplies widths and visibility changed by the dialog
				' without requerying.
				RefreshIGridCO(, , , , , , True)
		End Select

	End Sub
End Class
