' Shows alerts joined to their contact and reminder in an iGrid, filtered by the search fields,
' the acknowledged/unacknowledged check boxes and the four contact-type check boxes.
' RefreshIGridAlertes is the hub: it loads rows from RetQueryGrid (which appends RetClauseWHERE),
' reapplies headings, widths and selection, colours the state column, then calls
' RefreshNoSeqAlertes, which records the current alert, enables the buttons and updates the record
' counter. The actions mark the selected alerts as read or unread, record a performed reminder and
' compute its next due date, or e-mail reminders of types 1 and 2 and then push their dates
' forward. Window size, window state, check boxes and column widths are saved to configuration
' files, and bFormLoadFini keeps the check-box handlers from reloading while VisibleChanged is
' still setting up.
Imports System.Data.OleDb
Imports TenTec.Windows.iGridLib

Public Class Frm_Alertes

    ''' <summary>
    ''' Contact number of the reminder being edited, looked up from crNoContact in
    ''' ModifierEtatAlerte and passed to UpdateAlertes.
    ''' </summary>
    Public lNoContact As Integer
    ''' <summary>
    ''' Reminder sequence number (alProvNoSeq) of the alert being edited; ModifierEtatAlerte sets it
    ''' to 0 once the dates are saved.
    ''' </summary>
    Public pNoSeqAPointer As Integer

    Private bDataBindingEnCours As Boolean = False

    ''' <summary>
    ''' Selection table filled by RemplirTabl_iTablSelectedRows: entry (1, n) is read as the key of
    ''' the nth selected row (alNoSeq or alProvNoSeq, depending on the caller), and entry (0, n) is
    ''' read as a row index when RefreshIGridAlertes reselects rows.
    ''' </summary>
    Private NB_SelectedRowsEnCours As Integer
    Private sTablSelectedRows(,) As Integer
    ''' <summary>
    ''' False while VisibleChanged prepares the search arrays and restores the check boxes, so the
    ''' check-box handlers do not reload the grid early. It becomes True only after the first full
    ''' refresh.
    ''' </summary>
    Private bFormLoadFini As Boolean = False
    Private j As Integer
    ''' <summary>
    ''' Used only by VisibleChanged to read the sponsor list; ModifierEtatAlerte and
    ''' btnEnvoiCourriel declare their own local readers under the same name.
    ''' </summary>
    Private FBReader As OleDbDataReader

    'Variables pour la DataGridView principale
    Private NB_SelectedRowsEnCoursAlertes As Integer
    Private sTablSelectedRowsAlertes(,) As Integer
    ''' <summary>
    ''' alNoSeq of the first selected grid row, or 0 when nothing is selected. ModifierEtatAlerte
    ''' does nothing while it is 0.
    ''' </summary>
    Public NoSeqEnCoursAlertes As Integer

    ''' <summary>
    ''' One search text per search slot, filled from the form's controls by RetTexteRech and read by
    ''' RetClauseWHERESelonRech.
    ''' </summary>
    Public sTxt_Rech() As String
    'Declaration necessaires a la recherche multiple.
    Public NB_ComboBox As Integer = 0
    ''' <summary>
    ''' Sized from NB_ComboBox in VisibleChanged; with NB_ComboBox at 0, the bounds are 0 To -1, so
    ''' the arrays have no rows.
    ''' </summary>
    Public sTableComboBox(,) As String
    Public sChampsComboBox(,) As String
    ''' <summary>
    ''' Sizes every search array. VisibleChanged assigns indexes 0 to 9 explicitly, so changing this
    ''' count also means changing those assignments.
    ''' </summary>
    Public Const NB_ChampsRecherche As Integer = 10
    ''' <summary>
    ''' SQL expressions searched by each slot; VisibleChanged wraps each one in UPPER().
    ''' </summary>
    Dim sChampsRecherche() As String
    Dim sTitreChampsRecherche() As String
    Dim sTypeChampsRecherche() As String
    ''' <summary>
    ''' Passed to FormKeyDown and FormKeyUp; a True result from FormKeyUp is what triggers a grid
    ''' reload after a search edit.
    ''' </summary>
    Dim sMemChampsRecherche() As String
    ''' <summary>
    ''' Passed unchanged to RetClauseWHERESelonRech; nothing in this form sets it.
    ''' </summary>
    Public sClauseGroupBy As String = ""
    'Fin des declations necessaires a la recherche multiple
    Dim Ctl As Control 'Variable qui servira a lister tous les controles (Dans mon lisage de combobox)
    ''' <summary>
    ''' Rebuilt from scratch by FillListeControles each time the form becomes visible.
    ''' </summary>
    Public ComboBoxes As New List(Of ComboBox)
    Dim ComboBox As ComboBox

    ''' <summary>
    ''' Guarantees a current alert whenever the grid has rows by selecting row 0 when nothing is
    ''' selected, then enables the action buttons only for a real alert. Because Enabled is a
    ''' Boolean, the assigned 0 becomes False and 1 becomes True.
    ''' </summary>
    Public Sub RefreshNoSeqAlertes()

        'Récupéres les numéros de séquence du contact en cours, de la fiche
        If (IGridAlertes.Rows.Count > 0 And IGridAlertes.SelectedRows.Count = 0) Then
            IGridAlertes.Rows(0).Selected = True
        End If
        If (IGridAlertes.SelectedRows.Count > 0) Then
            NoSeqEnCoursAlertes = IGridAlertes.SelectedRows(0).Cells("alNoSeq").Value
        Else
            NoSeqEnCoursAlertes = 0
        End If

        If NoSeqEnCoursAlertes = 0 Then
            btnShowProvAlerte.Enabled = 0
            btnMarquerNonVerifie.Enabled = 0
            btnMarquerVerifie.Enabled = 0
            btnEnvoiCourriel.Enabled = 0
        Else
            btnShowProvAlerte.Enabled = 1
            btnMarquerNonVerifie.Enabled = 1
            btnMarquerVerifie.Enabled = 1
            ' The alert's reminder is reached through alProvNoSeq = crNoSeq. The e-mail button is
            ' enabled only for reminder types 1 and 2, the same two types btnEnvoiCourriel can
            ' send; the lookup runs once for each side of the Or.
            If RetUneValeurDBase("crTypeRappel", "Alertes JOIN ContactRappel ON alProvNoSeq = crNoSeq", "WHERE alNoSeq = " & NoSeqEnCoursAlertes.ToString, "INT") = 2 Or RetUneValeurDBase("crTypeRappel", "Alertes JOIN ContactRappel ON alProvNoSeq = crNoSeq", "WHERE alNoSeq = " & NoSeqEnCoursAlertes.ToString, "INT") = 1 Then
                btnEnvoiCourriel.Enabled = 1
            Else
                btnEnvoiCourriel.Enabled = 0
            End If
        End If

        ' Runs last so the "n of m" counter reflects any row that was just auto-selected.
        RefreshFeuille()
    End Sub

    ''' <summary>
    ''' Saves a resized width only if the column index falls in the first NBColFrm_Alertes columns.
    ''' The width goes to the per-form array and to the shared width table at offset
    ''' IndexDepartFichFrm_Alertes + q; with an offset of 20, resizing column 3 writes slot 23.
    ''' </summary>
    Private Sub IGridAlertes_ColWidthEndChange(ByVal sender As System.Object, ByVal e As TenTec.Windows.iGridLib.iGColWidthEventArgs) Handles IGridAlertes.ColWidthEndChange

        Dim q As Integer

        For q = 0 To NBColFrm_Alertes - 1
            If e.ColIndex = q Then

                g8LColFrm_Alertes(q) = IGridAlertes.Cols(q).Width
                gTablFichierLargCol(IndexDepartFichFrm_Alertes + q) = g8LColFrm_Alertes(q)
                Exit For
            End If
        Next

        ' The whole width table is rewritten to cfglargcol.cfg at the end of every resize, whether
        ' or not a slot was changed.
        WriteFile(sCheminApplicationDataFolder & "\MLMHelper\" & "cfglargcol.cfg", gTablFichierLargCol)

    End Sub

    ''' <summary>
    ''' Keyboard navigation changes the selection, so the current alert and button states are
    ''' re-read on key release.
    ''' </summary>
    Private Sub igridAlertes_KeyUp(ByVal sender As Object,
                         ByVal e As System.Windows.Forms.KeyEventArgs) Handles IGridAlertes.KeyUp
        RefreshNoSeqAlertes()
    End Sub

    ''' <summary>
    ''' FillWithData rebuilds the rows, so colouring is reapplied after every refresh. An alLu of 1
    ''' makes the Etat cell green and 0 makes it red; any other value leaves the cell's colour
    ''' unchanged.
    ''' </summary>
    Public Sub UpdDGVEtatAlertes()
        Dim i As Integer

        'Colorer les alertes non Lues
        If IGridAlertes.Rows.Count > 0 Then


            For i = 0 To IGridAlertes.Rows.Count - 1
                If (CInt(IGridAlertes.Rows(i).Cells("alLu").Value) = 1) Then
                    IGridAlertes.Rows(i).Cells("Etat").BackColor = Color.LawnGreen
                ElseIf (CInt(IGridAlertes.Rows(i).Cells("alLu").Value) = 0) Then
                    IGridAlertes.Rows(i).Cells("Etat").BackColor = Color.Tomato
                End If
            Next

        End If

    End Sub

    ''' <summary>
    ''' The clicked column's key is stored, but ModifierEtatAlerte replaces gChampsAModifier with
    ''' the row's alTypeAlerte whenever an alert is current.
    ''' </summary>
    Private Sub IGridAlertes_CellDoubleClick(ByVal sender As Object, ByVal e As TenTec.Windows.iGridLib.iGCellDoubleClickEventArgs) Handles IGridAlertes.CellDoubleClick
        gChampsAModifier = IGridAlertes.Cols(e.ColIndex).Key
        ModifierEtatAlerte()
    End Sub

    ''' <summary>
    ''' Re-reads the current alert after a click so the buttons and the counter follow the mouse
    ''' selection.
    ''' </summary>
    Private Sub IGridAlertes_CellMouseUp(ByVal sender As Object, ByVal e As TenTec.Windows.iGridLib.iGCellMouseUpEventArgs) Handles IGridAlertes.CellMouseUp
        RefreshNoSeqAlertes()
    End Sub

    Private Sub iGridCOM_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles IGridAlertes.KeyUp
        RefreshNoSeqAlertes()
    End Sub

    ''' <summary>
    ''' Sets alLu = 1 with one UPDATE per selected alert, then reloads the grid with formatting. It
    ''' tries to keep the position: with rows 0–4 and row 2 selected, index 2 is passed and
    ''' reselected; if the reload returns only 2 rows, the last row is chosen instead.
    ''' </summary>
    Public Sub MarquerReconnues()

        Dim xp As Integer

        'Récupère le numéro de séquence des sélections en cours et rempli la table des sélections en cours
        RemplirTabl_iTablSelectedRows(NB_SelectedRowsEnCours, sTablSelectedRows, IGridAlertes, "alNoSeq")

        'Met les alertes sélectionnées comme vérifiées
        For xp = 0 To NB_SelectedRowsEnCours - 1
            ExecuteQuery("UPDATE Alertes SET alLu = 1 WHERE alNoSeq = " & sTablSelectedRows(1, xp))
        Next

        'Rafraichit la datagrid
        If (IGridAlertes.Rows.Count > 1) Then
            RefreshIGridAlertes(False, False, False, True, IGridAlertes.SelectedRows(0).Index, 0, False)
        Else
            RefreshIGridAlertes(False, False, False, True, 0, 0, False)
        End If

    End Sub

    ''' <summary>
    ''' Same flow as MarquerReconnues but writes alLu = 0. When the read-state filter excludes
    ''' unread alerts, the marked rows disappear from the grid after the reload.
    ''' </summary>
    Public Sub MarquerNonReconnues()

        Dim xp As Integer

        'Récupère le numéro de séquence des sélections en cours et rempli la table des sélections en cours
        RemplirTabl_iTablSelectedRows(NB_SelectedRowsEnCours, sTablSelectedRows, IGridAlertes, "alNoSeq")

        'Met les alertes sélectionnées comme non vérifiées
        For xp = 0 To NB_SelectedRowsEnCours - 1
            ExecuteQuery("UPDATE Alertes SET alLu = 0 WHERE alNoSeq = " & sTablSelectedRows(1, xp))
        Next

        'Rafraichit la datagrid
        If (IGridAlertes.Rows.Count > 1) Then
            RefreshIGridAlertes(False, False, False, True, IGridAlertes.SelectedRows(0).Index, 0, False)
        Else
            RefreshIGridAlertes(False, False, False, True, 0, 0, False)
        End If

    End Sub

    ''' <summary>
    ''' Opens Frm_RappelEffectue for the current alert's reminder and continues only if the dialog
    ''' sets gbOKPressed. It then records the performed date and a next due date computed from the
    ''' reminder's frequency, refreshes that contact's alerts through UpdateAlertes, and reloads the
    ''' grid.
    ''' </summary>
    Public Sub ModifierEtatAlerte()
        Dim FBReader As OleDbDataReader = Nothing
        Dim ConnectionMode As Boolean = False
        Dim CRNextDueDate As DateTime
        Dim CountEntretien As Integer = 0

        If (NoSeqEnCoursAlertes > 0) Then

            gChampsAModifier = IGridAlertes.SelectedRows(0).Cells("alTypeAlerte").Value.ToString
            pNoSeqAPointer = IGridAlertes.SelectedRows(0).Cells("alProvNoSeq").Value
            lNoContact = RetUneValeurDBase("crNoContact", "ContactRappel", "WHERE crNoSeq = " & pNoSeqAPointer.ToString, "INT")

            gbOKPressed = False
            ' Raised only while the dialog is open, so the dialog can see it was opened from this
            ' form.
            bProvFrm_Alertes = True
            Frm_RappelEffectue.ShowDialog()
            bProvFrm_Alertes = False
            If (gbOKPressed = False) Then
                Exit Sub
            End If

            ' Reads crFreqNB (index 0) and crFreqType (index 1) over mConn2. Types 1 to 4 add that
            ' many days, weeks, months or years to the date entered in the dialog; for example, 3
            ' with type 3 turns a date of 15 January into 15 April. Only these four types set the
            ' date.
            LectureFBReader(FBReader, "SELECT crFreqNB, crFreqType FROM ContactRappel WHERE crNoSeq = " & pNoSeqAPointer.ToString, mConn2)

            FBReader.Read()
            'Détermine la prochaine date de rappel
            If FBReader.GetValue(1) = 1 Then
                CRNextDueDate = DateAdd(DateInterval.Day, FBReader.GetValue(0), Frm_RappelEffectue.DateEntretien)
            ElseIf FBReader.GetValue(1) = 2 Then
                CRNextDueDate = DateAdd(DateInterval.WeekOfYear, FBReader.GetValue(0), Frm_RappelEffectue.DateEntretien)
            ElseIf FBReader.GetValue(1) = 3 Then
                CRNextDueDate = DateAdd(DateInterval.Month, FBReader.GetValue(0), Frm_RappelEffectue.DateEntretien)
            ElseIf FBReader.GetValue(1) = 4 Then
                CRNextDueDate = DateAdd(DateInterval.Year, FBReader.GetValue(0), Frm_RappelEffectue.DateEntretien)
            End If
            ' The reader and mConn2 are closed before ExecuteQuery writes the new dates.
            FBReader.Close()
            mConn2.Close()

            'Enregistre la date du dernier réappel et la date prévue du prochain réappel
            ExecuteQuery("UPDATE ContactRappel SET crLastPerformed = " & FormatDateDBase(Frm_RappelEffectue.DateEntretien, "d") & ", crNextDueDate = " & FormatDateDBase(CRNextDueDate, "d") & "  WHERE crNoSeq = " & pNoSeqAPointer.ToString)

            'Update Alertes
            UpdateAlertes(lNoContact)

            pNoSeqAPointer = 0

            'Rafraichit la datagrid
            RefreshIGridAlertes(False, False, False, True, 0, 0, False)
        End If

    End Sub

    Private Sub btnShowProvAlerte_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowProvAlerte.Click
        ModifierEtatAlerte()
    End Sub

    ''' <summary>
    ''' Builds the grid query. Column order matters: RefreshIGridAlertes titles and formats columns
    ''' 0–9 by position and hides 10–13, and other methods read the cells named alNoSeq,
    ''' alProvNoSeq, alTypeAlerte and alLu. Adding a column before position 10 shifts all of them.
    ''' The LEFT JOINs keep alerts that have no matching contact or reminder.
    ''' </summary>
    Public Function RetQueryGrid() As String
        Dim sQuery As String

        sQuery = "SELECT alDateCree, ctLevel, " & _
        "(CASE WHEN ctType = 1 THEN '" & sSTR_Prospect & "' " & _
        "WHEN ctType = 2 THEN '" & sSTR_Downline & "' " & _
        "WHEN ctType = 3 THEN '" & sSTR_Upline & "' " & _
        "WHEN ctType = 4 THEN '" & sSTR_Autres & "' " & _
        "end) AS TypeContact, " & _
        "ctNomCIE, ctPrenom1, ctNom1, CTNOMUSAGER, " & _
        gsTypeRappel & " AS TypeAlerte, CRNEXTDUEDATE, " & _
        "(CASE alLu " & _
        "WHEN 1 THEN '" & sSTR_Reconnue & "' " & _
        "WHEN 0 THEN '" & sSTR_NonReconnue & "' " & _
        "END) AS Etat, " & _
        "alNoSeq, alProvNoSeq, alTypeAlerte, alLu " & _
        "FROM Alertes LEFT JOIN Contact ON ctNoSeq = ALNOCONTACT " & _
        "LEFT JOIN ContactRappel ON crNoSeq = alProvNoSeq AND crNoContact = ctNoSeq"

        ' No WHERE keyword is written here, so the search clause from RetClauseWHERESelonRech must
        ' provide it; the read-state and type parts that follow begin with AND.
        sQuery = sQuery & RetClauseWHERE()

        Return sQuery

    End Function

    ''' <summary>
    ''' Combines the search-field clause with a read-state filter and a contact-type filter. The
    ''' print buttons reuse it, so printed alerts match the grid's filter.
    ''' </summary>
    Public Function RetClauseWHERE() As String
        Dim sQuery As String
        Dim PARTIE_QUERY_CAT_TYPE As String
        Dim PARTIE_QUERY_LU As String

        RetTexteRech(Me, sTxt_Rech, NB_ChampsRecherche, sChampsRecherche, True, GroupBox1)
        sQuery = RetClauseWHERESelonRech(sTxt_Rech, NB_ChampsRecherche, sChampsRecherche, sClauseGroupBy)

        ' Unread only gives alLu = 0, both boxes give 0 or 1, and read only gives 1. With neither
        ' box checked, alLu = 999 is used, a value this form never writes, so the grid comes back
        ' empty.
        If (ChkBox_NonReconnues.Checked = True And ChkBox_Reconnues.Checked = False) Then
            PARTIE_QUERY_LU = " AND (alLu = 0) "
        ElseIf (ChkBox_NonReconnues.Checked = True And ChkBox_Reconnues.Checked = True) Then
            PARTIE_QUERY_LU = " AND (alLu = 1 OR alLu = 0) "
        ElseIf (ChkBox_NonReconnues.Checked = False And ChkBox_Reconnues.Checked = True) Then
            PARTIE_QUERY_LU = " AND (alLu = 1) "
        ElseIf (ChkBox_NonReconnues.Checked = False And ChkBox_Reconnues.Checked = False) Then
            PARTIE_QUERY_LU = " AND (alLu = 999) "
        Else

            PARTIE_QUERY_LU = " AND (alLu = 999) "

        End If

        Dim Type1 As String
        Dim Type2 As String
        Dim Type3 As String
        Dim Type4 As String

        ' Each checked type box adds " OR ctType = n ". With boxes 2 and 4 checked the result is "
        ' AND ( OR ctType = 2  OR ctType = 4 ) ", and the Replace removes the leading OR to leave
        ' " AND (  ctType = 2  OR ctType = 4 ) ".
        If (ChkEtat1.Checked = True) Then
            Type1 = " OR ctType = 1 "
        Else
            Type1 = ""
        End If
        If (ChkEtat2.Checked = True) Then
            Type2 = " OR ctType = 2 "
        Else
            Type2 = ""
        End If
        If (ChkEtat3.Checked = True) Then
            Type3 = " OR ctType = 3 "
        Else
            Type3 = ""
        End If
        If (ChkEtat4.Checked = True) Then
            Type4 = " OR ctType = 4 "
        Else
            Type4 = ""
        End If

        If (Type1 <> "" Or Type2 <> "" Or Type3 <> "" Or Type4 <> "") Then
            PARTIE_QUERY_CAT_TYPE = " AND (" & (Type1 & Type2 & Type3 & Type4) & ") "
            PARTIE_QUERY_CAT_TYPE = Replace(PARTIE_QUERY_CAT_TYPE, " ( OR", " ( ")
        Else
            ' With no type checked, ctType = 999 empties the grid. Alerts whose contact is missing
            ' have a null ctType and fail every type test.
            PARTIE_QUERY_CAT_TYPE = " AND ctType = 999"
        End If

        sQuery = sQuery & PARTIE_QUERY_LU & PARTIE_QUERY_CAT_TYPE

        Return sQuery

    End Function

    ''' <summary>
    ''' Shows the 1-based position of the first selected row out of the total, for example "Enreg. 3
    ''' de 10" for index 2 of ten rows, or the "none" text when nothing is selected.
    ''' </summary>
    Public Sub RefreshFeuille()
        If (IGridAlertes.SelectedRows.Count > 0) Then
            Me.Lbl_RecCnt.Text = MLString.ml_string(393, "Enreg. ") & (IGridAlertes.SelectedRows(0).Index + 1).ToString & MLString.ml_string(394, " de ") & (IGridAlertes.Rows.Count).ToString
        Else
            Me.Lbl_RecCnt.Text = MLString.ml_string(395, "Aucun")
        End If
    End Sub

    ''' <summary>
    ''' Reloads the alerts unless RefreshVisuelOnly is set, then applies the selection options in
    ''' order: saved selection rows, last row, first row, clamped row index, and sequence number. It
    ''' finishes by colouring the state column and re-reading the current alert.
    ''' </summary>
    Public Sub RefreshIGridAlertes(Optional ByVal bPointeSurEnregModifie As Boolean = False, Optional ByVal bPointeSurDernierEnreg As Boolean = False, Optional ByVal bPointeSurPremierEnreg As Boolean = False, Optional ByVal bMiseEnFormeVisuelle As Boolean = False, Optional ByVal NoRowAPointer As Integer = 0, Optional ByVal NoSeqAPointer As Integer = 0, Optional ByVal RefreshVisuelOnly As Boolean = False)

        Dim xp As Integer
        Dim sChampNoSeq As String = "crNoSeq"
        Dim LBLUPD As String = ""
        Dim sChampLBLUPD As String = ""
        Dim sChampLBLUPDTitle As String = ""
        Dim LBLUPDTitle As String = ""

        'Déclaration de variables propres au datagridview
        Dim dt As System.Data.DataTable

        ' With RefreshVisuelOnly the existing rows are kept and only headings, formats, widths and
        ' visibility are reapplied.
        If (RefreshVisuelOnly = False) Then
            dt = New System.Data.DataTable
            FillDataGrid(dt, RetQueryGrid, "")

            'Rempli le Datagrid avec le recordset
            IGridAlertes.FillWithData(dt)
        End If

        With IGridAlertes

            .RowMode = True

            .RowSelectionInCellMode = TenTec.Windows.iGridLib.iGRowSelectionInCellModeTypes.MultipleRows
            .ReadOnly = True
            .SelectionMode = TenTec.Windows.iGridLib.iGSelectionMode.MultiExtended

            ' Headings are set by column position and must follow the SELECT order in
            ' RetQueryGrid.
            If (bMiseEnFormeVisuelle = True Or RefreshVisuelOnly = True) Then

                .Header.Cells(0, 0).Value = MLString.ml_string(386, "Créé le") 'Redéfini le titre du champ ds la datagridview
                .Header.Cells(0, 1).Value = MLString.ml_string(306, "Niveau") 'Redéfini le titre du champ ds la datagridview
                .Header.Cells(0, 2).Value = MLString.ml_string(387, "Type contact") 'Redéfini le titre du champ ds la datagridview
                .Header.Cells(0, 3).Value = MLString.ml_string(388, "Nom d'entreprise") 'Redéfini le titre du champ ds la datagridview
                .Header.Cells(0, 4).Value = MLString.ml_string(389, "Prénom") 'Redéfini le titre du champ ds la datagridview
                .Header.Cells(0, 5).Value = MLString.ml_string(390, "Nom") 'Redéfini le titre du champ ds la datagridview
                .Header.Cells(0, 6).Value = MLString.ml_string(448, "Nom d'usager") 'Redéfini le titre du champ ds la datagridview
                .Header.Cells(0, 7).Value = MLString.ml_string(307, "Type d'alerte") 'Redéfini le titre du champ ds la datagridview
                .Header.Cells(0, 8).Value = MLString.ml_string(302, "Date dù") 'Redéfini le titre du champ ds la datagridview
                .Header.Cells(0, 9).Value = MLString.ml_string(305, "État") 'Redéfini le titre du champ ds la datagridview

                .Cols(0).CellStyle.FormatString = "{0:d}"
                .Cols(0).CellStyle.TextAlign = iGContentAlignment.MiddleLeft

                .Cols(1).CellStyle.FormatString = "{0:n0}"
                .Cols(1).CellStyle.TextAlign = iGContentAlignment.MiddleCenter

                .Cols(8).CellStyle.FormatString = "{0:d}"
                .Cols(8).CellStyle.TextAlign = iGContentAlignment.MiddleLeft

                ' Hides the four key columns; only columns below NBColFrm_Alertes are then shown
                ' or hidden from the saved settings in the loop below.
                .Cols(10).Visible = False
                .Cols(11).Visible = False
                .Cols(12).Visible = False
                .Cols(13).Visible = False

                ' Widths come from g8LColFrm_Alertes and visibility from g8AffColFrm_Alertes,
                ' where "1" means visible and any other value means hidden.
                For xp = 0 To NBColFrm_Alertes - 1
                    .Cols(xp).Width = g8LColFrm_Alertes(xp)
                    If (g8AffColFrm_Alertes(xp) = "1") Then
                        .Cols(xp).Visible = True
                    Else
                        .Cols(xp).Visible = False
                    End If

                Next

            End If

            If (bPointeSurEnregModifie = True) Then
                ' Reselects rows by the row indexes stored at (0, n) of the selection table.
                For xp = 0 To NB_SelectedRowsEnCours - 1
                    .Rows(sTablSelectedRows(0, xp)).Selected = True
                Next
            End If

            If (bPointeSurDernierEnreg = True) Then
                .Rows(.Rows.Count - 1).Selected = True
            End If

            If (bPointeSurPremierEnreg = True And .Rows.Count > 0) Then
                .Rows(0).Selected = True
            End If

            ' Index 0 is never handled here because the test requires more than 0. An index past
            ' the end is clamped: asking for 7 with 5 rows selects row 4.
            If (NoRowAPointer > 0 And .Rows.Count > 0) Then
                If NoRowAPointer <= (.Rows.Count - 1) Then
                    .Rows(NoRowAPointer).Selected = True
                Else
                    .Rows(.Rows.Count - 1).Selected = True
                End If
            End If

            If (NoSeqAPointer > 0 And .Rows.Count > 0) Then
                For xp = 0 To .Rows.Count - 1
                    ' Skips non-normal rows and null keys before comparing with NoSeqAPointer, and
                    ' stops at the first match after scrolling it into view.
                    If .Rows(xp).Type = iGRowType.Normal And Not .Rows(xp).Cells(sChampNoSeq).Value Is DBNull.Value Then
                        If CInt(.Rows(xp).Cells(sChampNoSeq).Value) = NoSeqAPointer Then
                            .Rows(xp).Selected = True
                            .Rows(xp).EnsureVisible()
                            Exit For
                        End If
                    End If
                Next
            End If

            UpdDGVEtatAlertes()
            ' If none of the options above selected a row, this call selects row 0.
            RefreshNoSeqAlertes()
        End With
    End Sub

    Private Sub Frm_Alertes_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Cleared so check-box events raised before the next showing's setup finishes do not
        ' reload the grid.
        bFormLoadFini = False
    End Sub

    ''' <summary>
    ''' Saves the window size, the maximized flag and both read-state check boxes into slots 10–14
    ''' of the config table, then rewrites config.cfg. When the window is maximized, the maximized
    ''' size is what gets stored.
    ''' </summary>
    Private Sub Frm_Alertes_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        g12LargFenetreAlertes = Me.Width
        g13HautFenetreAlertes = Me.Height

        If Me.WindowState = FormWindowState.Maximized Then
            g14EtatFenetreAlertes = 1
        Else
            g14EtatFenetreAlertes = 0
        End If

        gTablFichierConfig(12) = g12LargFenetreAlertes.ToString
        gTablFichierConfig(13) = g13HautFenetreAlertes.ToString
        gTablFichierConfig(14) = g14EtatFenetreAlertes.ToString

        If ChkBox_NonReconnues.Checked = True Then
            g11FenetreAlertesChkBox_NonReconnues = 1
        Else
            g11FenetreAlertesChkBox_NonReconnues = 0
        End If

        If ChkBox_Reconnues.Checked = True Then
            g10FenetreAlertesChkBox_Reconnues = 1
        Else
            g10FenetreAlertesChkBox_Reconnues = 0
        End If

        gTablFichierConfig(11) = g11FenetreAlertesChkBox_NonReconnues.ToString
        gTablFichierConfig(10) = g10FenetreAlertesChkBox_Reconnues.ToString



        'Écrire le fichier de config (config.cfg)
        WriteFile(sCheminApplicationDataFolder & "\MLMHelper\" & "config.cfg", gTablFichierConfig)

    End Sub

    ''' <summary>
    ''' Collects combo boxes whose names start with "ComboBox" among the form's direct children and
    ''' GroupBox1's direct children only; controls nested deeper are not found.
    ''' </summary>
    Public Sub FillListeControles()

        ComboBoxes.Clear()

        For Each Ctl In Me.Controls
            If TypeOf Ctl Is ComboBox And Ctl.Name Like "ComboBox*" Then
                ComboBoxes.Add(Ctl)

            End If
        Next

        For Each Ctl In GroupBox1.Controls
            If TypeOf Ctl Is ComboBox And Ctl.Name Like "ComboBox*" Then
                ComboBoxes.Add(Ctl)

            End If
        Next

    End Sub

    Private Sub Frm_Alertes_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Hands the key press to the shared search helper along with the memorized search values.
        FormKeyDown(Me.Controls, NB_ChampsRecherche, sMemChampsRecherche)
    End Sub

    Private Sub Frm_Alertes_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        'Code pour faire un requery du form apres un changement d'une des recherche.

        If FormKeyUp(Me.Controls, NB_ChampsRecherche, sMemChampsRecherche) = True Then
            ' Reloads with formatting only when the helper reports a changed search.
            RefreshIGridAlertes(, , , True)
        End If

    End Sub

    ''' <summary>
    ''' Runs each time the form becomes visible, not only on the first load. It rebuilds the search
    ''' arrays, restores the window size and state, defines the ten search expressions, restores the
    ''' check boxes, fills the sponsor list and UDF labels, then does one full refresh before
    ''' setting bFormLoadFini.
    ''' </summary>
    Private Sub Frm_Alertes_VisibleChanged(sender As Object, e As System.EventArgs) Handles MyBase.VisibleChanged

        If (Me.Visible = True) Then

            Me.Cursor = Cursors.WaitCursor

            ' Must be False before the check boxes are restored below, so their shared handler
            ' skips the reload until the single refresh at the end.
            bFormLoadFini = False

            Dim i As Integer
            Dim sWhere As String = ""

            'Disablage de la recherche multiple en attendant que toute soit pret
            ReDim sChampsRecherche(0 To NB_ChampsRecherche - 1)
            ReDim sTitreChampsRecherche(0 To NB_ChampsRecherche - 1)
            ReDim sTypeChampsRecherche(0 To NB_ChampsRecherche - 1)
            ReDim sMemChampsRecherche(0 To NB_ChampsRecherche - 1)
            ReDim sTxt_Rech(0 To NB_ChampsRecherche - 1)


            ReDim sTableComboBox(0 To NB_ComboBox - 1, 0 To 1)
            ReDim sChampsComboBox(0 To NB_ComboBox - 1, 0 To 1)

            FillListeControles()

            'Met la largeur et hauteur de la fenêtre
            Me.Width = g12LargFenetreAlertes
            Me.Height = g13HautFenetreAlertes

            'Réouvre la fenêtre en fonction de l'état de la fenêtre
            If (g14EtatFenetreAlertes = 1) Then
                Me.WindowState = FormWindowState.Maximized
            Else
                Me.WindowState = FormWindowState.Normal
            End If

            If NB_ComboBox > 0 Then

            End If

            sChampsRecherche(0) = "CTNOMUSAGER"
            sChampsRecherche(1) = "ctPrenom1 || ' ' || ctNom1"
            sChampsRecherche(2) = "ctPrenom2 || ' ' || ctNom2"
            sChampsRecherche(3) = "ctVille"
            sChampsRecherche(4) = "ctTelephone1"
            ' Slot 5 searches the same gsParrain expression that fills ComboBoxRech5 below.
            sChampsRecherche(5) = gsParrain
            sChampsRecherche(6) = "ctUDF1"
            sChampsRecherche(7) = "ctUDF2"
            sChampsRecherche(8) = "ctUDF3"
            sChampsRecherche(9) = "ctUDF4"

            'Modification pour que la recherche ne tienne pas compte des accents - RECHERCHE UPPER

            For i = 0 To NB_ChampsRecherche - 1
                ' For example, ctVille becomes UPPER(ctVille).
                sChampsRecherche(i) = "UPPER(" & sChampsRecherche(i) & ")"

            Next

            sTypeChampsRecherche(0) = "texte"
            sTypeChampsRecherche(1) = "texte"
            sTypeChampsRecherche(2) = "texte"
            sTypeChampsRecherche(3) = "texte"
            sTypeChampsRecherche(4) = "texte"
            sTypeChampsRecherche(5) = "texte"
            sTypeChampsRecherche(6) = "texte"
            sTypeChampsRecherche(7) = "texte"
            sTypeChampsRecherche(8) = "texte"
            sTypeChampsRecherche(9) = "texte"

            ' Only the values 0 and 1 change a box; any other saved value leaves it as it is.
            If (g10FenetreAlertesChkBox_Reconnues = 0) Then
                ChkBox_Reconnues.Checked = False
            ElseIf (g10FenetreAlertesChkBox_Reconnues = 1) Then
                ChkBox_Reconnues.Checked = True
            End If

            If (g11FenetreAlertesChkBox_NonReconnues = 0) Then
                ChkBox_NonReconnues.Checked = False
            ElseIf (g11FenetreAlertesChkBox_NonReconnues = 1) Then
                ChkBox_NonReconnues.Checked = True
            End If

            ' Lists gsParrain values for contacts whose sponsor number points to an existing
            ' contact, who are active and whose sponsor number is zero or more, plus contacts
            ' whose sponsor number is 0, grouped to one entry per sponsor number.
            LectureFBReader(FBReader, "SELECT " & gsParrain & _
                            " FROM Contact WHERE " & _
                            "((SELECT COUNT(Contact3.ctNoSeq) FROM Contact as Contact3 WHERE Contact3.ctNoSeq = Contact.ctNoParrain) > 0 AND ctInactif = 0 AND ctNoParrain >= 0)" & _
                            " OR ctNoParrain = 0" & " GROUP BY ctNoParrain", Nothing)

            ComboBoxRech5.Items.Clear()
            ' "*" is placed first and selected, so the list starts without a sponsor filter.
            ComboBoxRech5.Items.Add("*")


            Do While FBReader.Read

                ComboBoxRech5.Items.Add(FBReader.GetString(0))

            Loop
            If ComboBoxRech5.Items.Count > 0 Then
                ComboBoxRech5.SelectedIndex = 0
            End If
            FBReader.Close()


            ' An empty user-defined label name shows the "(N/A)" text instead.
            If glblUDF1 = "" Then
                lblRechUDF1.Text = MLString.ml_string(375, "(N/A) :")
            Else
                lblRechUDF1.Text = glblUDF1 & " :"
            End If

            If glblUDF2 = "" Then
                lblRechUDF2.Text = MLString.ml_string(375, "(N/A) :")
            Else
                lblRechUDF2.Text = glblUDF2 & " :"
            End If

            If glblUDF3 = "" Then
                lblRechUDF3.Text = MLString.ml_string(375, "(N/A) :")
            Else
                lblRechUDF3.Text = glblUDF3 & " :"
            End If

            If glblUDF4 = "" Then
                lblRechUDF4.Text = MLString.ml_string(375, "(N/A) :")
            Else
                lblRechUDF4.Text = glblUDF4 & " :"
            End If

            RefreshIGridAlertes(, , , True)

            bFormLoadFini = True
            Me.Cursor = Cursors.Default

        End If
    End Sub

    ''' <summary>
    ''' Renames user-defined field 1. InputBox returns an empty string on Cancel, so Cancel, an
    ''' empty entry or an unchanged name does nothing. Otherwise the name is written to every
    ''' REGLESCOMPIL row and read back, so the label shows the stored value.
    ''' </summary>
    Private Sub lblRechUDF1_Click(sender As System.Object, e As System.EventArgs) Handles lblRechUDF1.Click
        Dim response As String
        response = InputBox(MLString.ml_string(376, "Inscrivez le nom du champs pré-défini :"), "MLM Network Marketing Helper", glblUDF1)
        If glblUDF1 <> response And response <> "" Then
            ExecuteQuery("UPDATE REGLESCOMPIL SET rcCON_UDF1 = '" & CheckApos(response) & "'")

            glblUDF1 = RetUneValeurDBase("rcCON_UDF1", "REGLESCOMPIL", "", "String")

            If glblUDF1 = "" Then
                lblRechUDF1.Text = MLString.ml_string(375, "(N/A) :")
            Else
                lblRechUDF1.Text = glblUDF1 & " :"
            End If
        End If

    End Sub
    ''' <summary>
    ''' Same flow as lblRechUDF1_Click, for user-defined field 2 (rcCON_UDF2).
    ''' </summary>
    Private Sub lblRechUDF2_Click(sender As System.Object, e As System.EventArgs) Handles lblRechUDF2.Click
        Dim response As String
        response = InputBox(MLString.ml_string(376, "Inscrivez le nom du champs pré-défini :"), "MLM Network Marketing Helper", glblUDF2)
        If glblUDF2 <> response And response <> "" Then
            ExecuteQuery("UPDATE REGLESCOMPIL SET rcCON_UDF2 = '" & CheckApos(response) & "'")

            glblUDF2 = RetUneValeurDBase("rcCON_UDF2", "REGLESCOMPIL", "", "String")

            If glblUDF2 = "" Then
                lblRechUDF2.Text = MLString.ml_string(375, "(N/A) :")
            Else
                lblRechUDF2.Text = glblUDF2 & " :"
            End If

        End If
    End Sub
    ''' <summary>
    ''' Same flow as lblRechUDF1_Click, for user-defined field 3 (rcCON_UDF3).
    ''' </summary>
    Private Sub lblRechUDF3_Click(sender As System.Object, e As System.EventArgs) Handles lblRechUDF3.Click
        Dim response As String
        response = InputBox(MLString.ml_string(376, "Inscrivez le nom du champs pré-défini :"), "MLM Network Marketing Helper", glblUDF3)
        If glblUDF3 <> response And response <> "" Then
            ExecuteQuery("UPDATE REGLESCOMPIL SET rcCON_UDF3 = '" & CheckApos(response) & "'")

            glblUDF3 = RetUneValeurDBase("rcCON_UDF3", "REGLESCOMPIL", "", "String")

            If glblUDF3 = "" Then
                lblRechUDF3.Text = MLString.ml_string(375, "(N/A) :")
            Else
                lblRechUDF3.Text = glblUDF3 & " :"
            End If

        End If
    End Sub
    ''' <summary>
    ''' Same flow as lblRechUDF1_Click, for user-defined field 4 (rcCON_UDF4).
    ''' </summary>
    Private Sub lblRechUDF4_Click(sender As System.Object, e As System.EventArgs) Handles lblRechUDF4.Click
        Dim response As String
        response = InputBox(MLString.ml_string(376, "Inscrivez le nom du champs pré-défini :"), "MLM Network Marketing Helper", glblUDF4)
        If glblUDF4 <> response And response <> "" Then
            ExecuteQuery("UPDATE REGLESCOMPIL SET rcCON_UDF4 = '" & CheckApos(response) & "'")

            glblUDF4 = RetUneValeurDBase("rcCON_UDF4", "REGLESCOMPIL", "", "String")

            If glblUDF4 = "" Then
                lblRechUDF4.Text = MLString.ml_string(375, "(N/A) :")
            Else
                lblRechUDF4.Text = glblUDF4 & " :"
            End If

        End If
    End Sub

    ''' <summary>
    ''' Not gated by bFormLoadFini, so it also fires while VisibleChanged clears and fills the
    ''' sponsor list.
    ''' </summary>
    Private Sub ComboBoxRech5_TextChanged(sender As Object, e As System.EventArgs) Handles ComboBoxRech5.TextChanged
        RefreshIGridAlertes(, , , True)
    End Sub
    Private Sub ChkBox_NonReconnues_CheckStateChanged(sender As Object, e As System.EventArgs) Handles ChkBox_NonReconnues.CheckStateChanged
        ' Only changes made while the form is visible are written back to the global that
        ' FormClosing saves.
        If Me.Visible = True Then
            If (ChkBox_NonReconnues.Checked = True) Then
                g11FenetreAlertesChkBox_NonReconnues = 1
            Else
                g11FenetreAlertesChkBox_NonReconnues = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shared reload handler for both read-state boxes; it runs alongside the per-box handlers that
    ''' record the globals.
    ''' </summary>
    Private Sub ChkBox_CheckStateChanged(sender As Object, e As System.EventArgs) Handles ChkBox_NonReconnues.CheckStateChanged, ChkBox_Reconnues.CheckStateChanged
        If (bFormLoadFini = True) Then
            RefreshIGridAlertes(, , , True)
        End If
    End Sub
    Private Sub ChkBox_Reconnues_CheckStateChanged(sender As Object, e As System.EventArgs) Handles ChkBox_Reconnues.CheckStateChanged
        If Me.Visible = True Then
            If (ChkBox_Reconnues.Checked = True) Then
                g10FenetreAlertesChkBox_Reconnues = 1
            Else
                g10FenetreAlertesChkBox_Reconnues = 0
            End If
        End If

    End Sub
    Private Sub btnQuitter_Click(sender As System.Object, e As System.EventArgs) Handles btnQuitter.Click
        ' Close raises FormClosing, which saves the configuration before the form is disposed.
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs)
    End Sub

    Private Sub btnMarquerVerifie_Click(sender As System.Object, e As System.EventArgs) Handles btnMarquerVerifie.Click
        Dim sReponse As String
        ' The MsgBox result is turned into its enum name and compared with the names of Yes and
        ' No; only Yes changes anything.
        sReponse = MsgBox(MLString.ml_string(377, "Êtes-vous certain de vouloir marquer les alertes sélectionnées comme étant 'Reconnues'?"), MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, MLString.ml_string(378, "Attention!")).ToString

        Select Case sReponse
            Case MsgBoxResult.Yes.ToString
                MarquerReconnues()

            Case MsgBoxResult.No.ToString

                Exit Sub


        End Select
    End Sub

    Private Sub btnMarquerNonVerifie_Click(sender As System.Object, e As System.EventArgs) Handles btnMarquerNonVerifie.Click
        Dim sReponse As String
        ' Same confirmation flow as btnMarquerVerifie_Click, leading to MarquerNonReconnues.
        sReponse = MsgBox(MLString.ml_string(379, "Êtes-vous certain de vouloir marquer les alertes sélectionnées comme étant 'Non reconnues'?"), MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, MLString.ml_string(378, "Attention!")).ToString

        Select Case sReponse
            Case MsgBoxResult.Yes.ToString
                MarquerNonReconnues()

            Case MsgBoxResult.No.ToString

                Exit Sub


        End Select
    End Sub

    Private Sub MarquéCommeÉtantVérifiéToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles MarquéCommeÉtantVérifiéToolStripMenuItem.Click
        ' The context-menu items mark the alerts directly, without the confirmation shown by the
        ' buttons.
        MarquerReconnues()
    End Sub
    Private Sub MarquéLesAvertissementsSélectionnésCommeÉtantNONVÉRIFIÉSToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles MarquéLesAvertissementsSélectionnésCommeÉtantNONVÉRIFIÉSToolStripMenuItem.Click
        MarquerNonReconnues()
    End Sub

    Private Sub IGridAlertes_CellMouseDown(ByVal sender As Object, ByVal e As TenTec.Windows.iGridLib.iGCellMouseDownEventArgs) Handles IGridAlertes.CellMouseDown
        ' Passes every cell mouse-down to iGridRightClickSel together with the grid.
        iGridRightClickSel(e, IGridAlertes)
    End Sub

    Private Sub ModifierLétatDeLalerteToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ModifierLétatDeLalerteToolStripMenuItem.Click
        ModifierEtatAlerte()
    End Sub

    Private Sub btnShow_Click(sender As System.Object, e As System.EventArgs) Handles btnShow.Click
        ' Uses the grid's current filter, so the previewed alerts match what is shown; it differs
        ' from btnPrint only in the second argument.
        PrintAlertes(RetClauseWHERE(), True, False, True, "")
    End Sub
    Public Sub LanceImpression(ByVal bShowOnly As Boolean, Optional ByVal bAffPreviewFeuilleSeulement As Boolean = False)

    End Sub
    Private Sub IGridAlertes_Click(sender As System.Object, e As System.EventArgs) Handles IGridAlertes.Click

    End Sub

    ''' <summary>
    ''' Sends the grid's current headings to Frm_GestionAffColonnes and reapplies the column
    ''' settings after the dialog closes. If the menu's source control is not IGridAlertes, the name
    ''' stays empty, the column count stays 0 and no refresh follows.
    ''' </summary>
    Private Sub CacherafficherDesColonnesToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CacherafficherDesColonnesToolStripMenuItem.Click
        Dim sNomFormDeColonne As String = ""
        Dim nbColonnes As Integer
        Dim iDerniereColonne As Integer
        Dim ChampTitleATransmettreAuFormColonne() As Object = Nothing
        Dim tsmi As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
        Dim cms As ContextMenuStrip = DirectCast(tsmi.Owner, ContextMenuStrip)
        Dim xp As Integer
        If cms.SourceControl Is IGridAlertes Then

            sNomFormDeColonne = "Frm_Alertes"
            ' Columns 0 to 9 can be shown or hidden.
            nbColonnes = NBColFrm_Alertes
            iDerniereColonne = nbColonnes - 1

            ReDim ChampTitleATransmettreAuFormColonne(0 To iDerniereColonne)
            For xp = 0 To iDerniereColonne
                ChampTitleATransmettreAuFormColonne(xp) = IGridAlertes.Header.Cells(0, xp).Value
            Next

        End If

        Frm_GestionAffColonnes.GestionColonnes(sNomFormDeColonne, nbColonnes, ChampTitleATransmettreAuFormColonne, Me)
        Frm_GestionAffColonnes.ShowDialog()

        Select Case (sNomFormDeColonne)
            Case "Frm_Alertes"
                RefreshIGridAlertes(, , , True)

        End Select

    End Sub

    Private Sub CheckEtat_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles ChkEtat1.CheckedChanged, ChkEtat2.CheckedChanged, ChkEtat3.CheckedChanged, ChkEtat4.CheckedChanged
        ' Reloads only after setup has finished, like the read-state boxes.
        If (bFormLoadFini = True) Then
            RefreshIGridAlertes(, , , True)
        End If
    End Sub

    Private Sub Frm_Alertes_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btnPrint_Click(sender As System.Object, e As System.EventArgs) Handles btnPrint.Click
        ' Same filter as the grid, with the second argument False.
        PrintAlertes(RetClauseWHERE, False, False, True, "")
    End Sub

    ''' <summary>
    ''' Sends the configured message for each selected alert whose reminder has type 1 or 2, and
    ''' after each successful send records today as performed and moves the next due date forward.
    ''' Type 1 takes its subject and body from the Courriels template linked by crNoCourriels, and
    ''' type 2 from the reminder's own fields.
    ''' </summary>
    Private Sub btnEnvoiCourriel_Click(sender As System.Object, e As System.EventArgs) Handles btnEnvoiCourriel.Click
        Dim FBReader As OleDbDataReader = Nothing
        Dim CRNextDueDate As DateTime
        'Section pour envoi et MAJ de la prochaine date de Rappel
        Dim NoContactProspect As Integer
        Dim i As Integer
        Dim sMsgBox As String = ""


        'Récupère le numéro de séquence des sélections en cours et rempli la table des sélections en cours
        RemplirTabl_iTablSelectedRows(NB_SelectedRowsEnCours, sTablSelectedRows, IGridAlertes, "alProvNoSeq")

        ' Confirmation is asked only when rows are selected. With no selection, the loop is
        ' skipped but the grid is still reloaded and the "done" message still appears.
        If (NB_SelectedRowsEnCours > 0) Then
            sMsgBox = MsgBox(MLString.ml_string(380, "Êtes-vous certain de vouloir envoyer le(s) courriel(s) en cours?"), vbYesNo, "MLM Network Marketing Helper").ToString
            Select Case sMsgBox
                Case MsgBoxResult.No.ToString
                    Exit Sub
                Case MsgBoxResult.Cancel.ToString
                    Exit Sub
            End Select
        End If


        For i = 0 To NB_SelectedRowsEnCours - 1
            Dim iTypeRappel As Integer = RetUneValeurDBase("crTypeRappel", "ContactRappel", "WHERE crNoSeq = " & sTablSelectedRows(1, i), "INT")
            If (iTypeRappel = 2 Or iTypeRappel = 1) Then
                NoContactProspect = RetUneValeurDBase("crNoContact", "ContactRappel", "WHERE crNoSeq = " & sTablSelectedRows(1, i).ToString, "INT")
                Dim sFromSMS As String
                Dim sServeurCourriel As String
                Dim sToSMS As String = RetUneValeurDBase("CTCOURRIEL", _
                                "Contact JOIN ContactRappel ON ctNoSeq = crNoContact", _
                                      "WHERE crNoSeq = " & sTablSelectedRows(1, i), "String")
                Dim sSujet As String
                Dim sMsg As String
                Dim bResultatEnvoi As Boolean

                ' The sender address and mail server are read from REGLESCOMPIL for each reminder
                ' sent.
                sFromSMS = RetUneValeurDBase("rcSMS_Sender", "REGLESCOMPIL", "", "String")
                sServeurCourriel = RetUneValeurDBase("rcSMS_MailServer", "REGLESCOMPIL", "", "String")

                If (iTypeRappel = 1) Then
                    sSujet = RetUneValeurDBase("coSujet", _
                                                 "Courriels JOIN ContactRappel ON coNoSeq = crNoCourriels", _
                                                       "WHERE crNoSeq = " & sTablSelectedRows(1, i), "String")
                    sMsg = RetUneValeurDBase("coCorps", _
                                                 "Courriels JOIN ContactRappel ON coNoSeq = crNoCourriels", _
                                                       "WHERE crNoSeq = " & sTablSelectedRows(1, i), "String")
                ElseIf (iTypeRappel = 2) Then
                    sSujet = RetUneValeurDBase("crSujetCourriel", _
                                                "ContactRappel", _
                                                       "WHERE crNoSeq = " & sTablSelectedRows(1, i), "String")
                    sMsg = RetUneValeurDBase("crCorpsCourriel", _
                                                "ContactRappel", _
                                                       "WHERE crNoSeq = " & sTablSelectedRows(1, i), "String")
                End If

                bResultatEnvoi = SendSMS(sToSMS, sFromSMS, sSujet, sServeurCourriel, sMsg, 0)

                ' A failed send leaves that reminder's dates unchanged and shows no message for
                ' it.
                If (bResultatEnvoi = True) Then
                    'Calcul de la prochaine date de Rappel
                    LectureFBReader(FBReader, "SELECT crFreqNB, crFreqType FROM ContactRappel WHERE crNoSeq = " & sTablSelectedRows(1, i), mConn2)

                    FBReader.Read()
                    ' Same frequency rule as ModifierEtatAlerte but counted from today; for
                    ' example, crFreqNB 2 with type 2 gives today plus 14 days.
                    If FBReader.GetValue(1) = 1 Then
                        CRNextDueDate = DateAdd(DateInterval.Day, FBReader.GetValue(0), Today.Date)
                    ElseIf FBReader.GetValue(1) = 2 Then
                        CRNextDueDate = DateAdd(DateInterval.WeekOfYear, FBReader.GetValue(0), Today.Date)
                    ElseIf FBReader.GetValue(1) = 3 Then
                        CRNextDueDate = DateAdd(DateInterval.Month, FBReader.GetValue(0), Today.Date)
                    ElseIf FBReader.GetValue(1) = 4 Then
                        CRNextDueDate = DateAdd(DateInterval.Year, FBReader.GetValue(0), Today.Date)
                    End If

                    'Fin Calcul de la prochaine date de Rappel

                    FBReader.Close()
                    ' Closed inside the loop so the reader and mConn2 can be reopened for the next
                    ' selected reminder.
                    mConn2.Close()

                    'Enregistre la date du dernier réappel et la date prévue du prochain réappel
                    ExecuteQuery("UPDATE ContactRappel SET crLastPerformed = " & FormatDateDBase(Today.Date, "d") & ", crNextDueDate = " & FormatDateDBase(CRNextDueDate, "d") & "  WHERE crNoSeq = " & sTablSelectedRows(1, i))

                    'Update Alertes
                    UpdateAlertes(NoContactProspect)

                End If
            End If
        Next

        ' One reload with formatting after all sends, followed by a single completion message.
        RefreshIGridAlertes(, , , True)

        MsgBox(MLString.ml_string(381, "Envoi terminé!"), vbInformation, "MLM Network Marketing Helper")

    End Sub
End Class
