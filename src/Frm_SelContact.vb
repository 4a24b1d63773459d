Imports System.Data.OleDb
Imports TenTec.Windows.iGridLib
''' <summary>
''' Lets the user pick one contact from the Contact table, shown in an iGrid grouped by contact type
''' and narrowed by ten search fields, four type checkboxes, an inactive-contacts checkbox and an
''' optional downline-only flag. Each time the form becomes visible it rebuilds the search-field
''' tables and the sponsor combo, then calls RefreshIGridCON. That method requeries through
''' RetClauseWHERE, refills and groups the grid, restores a selection, then calls RefreshFeuille and
''' UpdDGVEtatCON. Grid clicks and key presses rerun RefreshFeuille, which through RefreshNoSeqCON
''' keeps NoSeqEnCoursCON equal to the ctNoSeq of the first selected row, or 0. OK, reached by the
''' button or a double-click, copies that value into gNoCONSelEnCours and closes the form, so the
''' caller reads the chosen contact from that global afterwards.
''' </summary>
Public Class Frm_SelContact

    ''' <summary>
    ''' Stays False until the first VisibleChanged pass has built the search arrays and loaded the
    ''' grid. CheckEtat_CheckedChanged tests it so that checkbox events raised during setup do not
    ''' run a query against arrays that are not ready.
    ''' </summary>
    Dim bFormLoadFini As Boolean = False
    ''' <summary>
    ''' When True, RetClauseWHERE appends ctLevel &gt; 0, so level-0 contacts are left out of the
    ''' list.
    ''' </summary>
    Public bShowOnlyDownline As Boolean
    Public bAsFenetreSelection As Boolean
    ''' <summary>
    ''' Read and cleared by RefreshNoSeqCON. While True, it stops the automatic selection of row 0
    ''' for exactly one pass.
    ''' </summary>
    Public bHeadClickEnCours As Boolean
    Public bAllowMultiSelect As Boolean

    ''' <summary>
    ''' Used only when RefreshIGridCON gets bPointeSurEnregModifie. It reselects rows
    ''' iTablSelectedRowsCON(0, i) for i from 0 up to this count minus one.
    ''' </summary>
    Private NB_SelectedRowsEnCoursCON As Integer
    Private iTablSelectedRowsCON(,) As Integer
    ''' <summary>
    ''' Holds the ctNoSeq of the first selected row, or 0 when nothing is selected or the cell is
    ''' DBNull. OK refuses to close the form while this is 0 or less.
    ''' </summary>
    Public NoSeqEnCoursCON As Integer
    Public bCONEnModeAjout As Boolean = False
    Private bUndoChange As Boolean      'Quand le user efface un enregistrement, pour éviter l'exec de certains codes du DGV_SelectionChanged, on met à True cet Boolean

    Public sTxt_Rech() As String        '1 élément pour chaque DGV de cette forme.  par ex.: sTxt_Rech(x,0)= contenu de la recherch sur le premier Field du DGVx
    ''' <summary>
    ''' Sizes sTxt_Rech and the four search arrays in VisibleChanged. The hard-coded indexes 0 to 9
    ''' filled there must stay within it.
    ''' </summary>
    Public Const NB_ChampsRechercheCON As Integer = 10     'Nombre de champ de recherche dans le Gabarit (donc dans chaque DGV)
    Private sChampsRechercheCON() As String      'Champs SQL pour les recherches puisque dans les sub de Binding, on ne sait pas quels textbox va avec quel champs SQL.  Ceci est utilisé à la FIN des sub de binding, après que la source de données ai été rechargée par une query SQL, pour refaire la recherche selon le contenu d'un textbox
    Private sTitreChampsRechercheCON() As String
    Private sTypeChampsRechercheCON() As String
    ''' <summary>
    ''' Handed with the form's controls to FormKeyDown and FormKeyUp. A True result from FormKeyUp
    ''' is what triggers a requery.
    ''' </summary>
    Private sMemChampsRechercheCON() As String

    Public Const NB_GroupeOptionsCON As Integer = 0
    Private NB_TotalRadioButtonsFeuilleCON As Integer
    Public sListeRadioButtonsCON(,) As String           'Doit avoir 0 à nb_champsrecherche + nb_TotalRadioButonsFeuille

    Public sListeGroupeOptionsCON(,) As String

    Public sTableCON As String = "Contact"
    Public sTableSeuleCON As String = "Contact"     'pareil que sTableCON, mais sans les jointures, au cas où il y’en aurait dans sTableCON

    ''' <summary>
    ''' RefreshFeuille reads this column of the first selected row to decide between showing a
    ''' position and showing the none text.
    ''' </summary>
    Public sChampsRefCON As String = "ctNoSeq"     'Champs qui permet de refaire pointeur sur un enreg
    Public sClauseGroupByCON As String = ""
    Public bPremiereOuverture As Boolean 'Sert dans le formactivate

    ''' <summary>
    ''' Filled by LectureFBReader in VisibleChanged and closed there once the sponsor combo has been
    ''' loaded.
    ''' </summary>
    Dim FBReader As OleDbDataReader
    Dim FbComm As New OleDbCommand

    ''' <summary>
    ''' The key and mouse handlers on the grid all rerun RefreshFeuille, so the counter label and
    ''' NoSeqEnCoursCON follow the user's selection.
    ''' </summary>
    Private Sub iGridCON_KeyUp(sender As Object, e As KeyEventArgs) Handles iGridCON.KeyUp
        RefreshFeuille()
    End Sub

    Private Sub iGridCON_MouseUp(sender As Object, e As MouseEventArgs) Handles iGridCON.MouseUp
        RefreshFeuille()
    End Sub

    Private Sub iGridCON_CellMouseUp(sender As Object, e As iGCellMouseUpEventArgs) Handles iGridCON.CellMouseUp
        RefreshFeuille()
    End Sub

    ''' <summary>
    ''' Shows the 1-based position of the first selected row against the grid's row count. For
    ''' example, a selected row at index 4 in a 20-row grid gives "Enreg. 5 de 20" with the default
    ''' strings. The label is built before RefreshNoSeqCON runs, and that call may still select row
    ''' 0 when nothing was selected.
    ''' </summary>
    Public Sub RefreshFeuille()
        If iGridCON.SelectedRows.Count > 0 Then
            If iGridCON.SelectedRows.Item(0).Cells(sChampsRefCON).Value Is DBNull.Value Then
                lblRecCntCON.Text = MLString.ml_string(395, "Aucun")
            Else
                lblRecCntCON.Text = MLString.ml_string(393, "Enreg. ") & CStr(iGridCON.SelectedRows.Item(0).Index + 1) & MLString.ml_string(394, " de ") & iGridCON.Rows.Count.ToString
            End If
        Else
            lblRecCntCON.Text = MLString.ml_string(395, "Aucun")
        End If
        RefreshNoSeqCON()
    End Sub

    ''' <summary>
    ''' Setup happens in VisibleChanged instead, so it runs each time the form is shown.
    ''' </summary>
    Private Sub Frm_SelContact_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    'Changement par rapport au code dans Form1_KeyDown pour ajouter l'action faite par l'enfoncement des touches fleches pour permettre à l'utilisateur de se déplacer avec les fleches à l'intérieur de la feuille.  Il n'y avait pas de problème à le faire sur certaines fiches, et sur d'autre oui à cause de cet action de ces flêches
    Private Sub Frm_SelContact_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        ' Return is kept out of FormKeyDown. Every other key is passed on with the search-field
        ' memory.
        If e.KeyData <> Keys.Return Then
            Call FormKeyDown(Me.Controls, NB_ChampsRechercheCON, sMemChampsRechercheCON)
        End If
    End Sub

    Private Sub Frm_SelContact_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp

        ' Requeries with formatting on but without repositioning: the fourth argument is
        ' bMiseEnFormeVisuelle.
        If FormKeyUp(Me.Controls, NB_ChampsRechercheCON, sMemChampsRechercheCON) Then
            Call RefreshIGridCON(False, False, False, True)
        End If

    End Sub

    'Voir le commentaire à rechArticle
    Public Sub RefreshNoSeqCON()

        ' Selects row 0 when the grid has rows but no selection, unless a header click is in
        ' progress. This keeps a current contact available for OK.
        If iGridCON.Rows.Count > 0 And iGridCON.SelectedRows.Count = 0 And bHeadClickEnCours = False Then
            iGridCON.Rows.Item(0).Selected = True
        End If
        ' Reset here, so a header click suppresses auto-selection only for this one call.
        bHeadClickEnCours = False

        If iGridCON.SelectedRows.Count > 0 Then

            ' Uses the literal column name, which matches the current value of sChampsRefCON. A
            ' DBNull key gives 0, which OK treats as no selection.
            If iGridCON.SelectedRows.Item(0).Cells("ctNoSeq").Value Is DBNull.Value Then
                NoSeqEnCoursCON = 0
            Else
                NoSeqEnCoursCON = CInt(iGridCON.SelectedRows.Item(0).Cells("ctNoSeq").Value)
            End If


        Else
            NoSeqEnCoursCON = 0
        End If

    End Sub

    Private Sub iGridCON_CellDoubleClick(sender As Object, e As iGCellDoubleClickEventArgs) Handles iGridCON.CellDoubleClick
        OK()
    End Sub

    ''' <summary>
    ''' Colours each row by its ctType value: 1 LightSteelBlue, 2 White, 3 LawnGreen, 4 Yellow. A
    ''' DBNull or any other value leaves the row's colour as it was. Subtotal rows are handled by
    ''' iGrid itself.
    ''' </summary>
    Public Sub UpdDGVEtatCON()
        Dim i As Integer
        'subtotals gérés par igrid

        If iGridCON.Rows.Count > 0 Then
            For i = 0 To iGridCON.Rows.Count - 1
                If iGridCON.Rows(i).Cells("ctType").Value Is DBNull.Value Then
                Else
                    Select Case iGridCON.Rows(i).Cells("ctType").Value
                        Case 1
                            iGridCON.Rows(i).BackColor = Color.LightSteelBlue
                        Case 2
                            iGridCON.Rows(i).BackColor = Color.White
                        Case 3
                            iGridCON.Rows(i).BackColor = Color.LawnGreen
                        Case 4
                            iGridCON.Rows(i).BackColor = Color.Yellow
                    End Select
                End If

            Next i
        End If


    End Sub


    ''' <summary>
    ''' Updates the saved width only for the resized column, and only if its index is below
    ''' NBColFrm_MainGridCON. For example, with IndexDepartFichFrm_MainGridCON = 20, resizing column
    ''' 3 writes slot 23. The whole width array is then rewritten to cfglargcol.cfg after each
    ''' resize.
    ''' </summary>
    Private Sub iGridCON_ColumnWidthChanged(sender As Object, e As TenTec.Windows.iGridLib.iGColWidthEventArgs) Handles iGridCON.ColWidthEndChange
        Dim i As Integer
        For i = 0 To NBColFrm_MainGridCON - 1
            If e.ColIndex = i Then
                g1LColFrm_MainGridCON(i) = iGridCON.Cols(i).Width
                gTablFichierLargCol(IndexDepartFichFrm_MainGridCON + i) = CStr(g1LColFrm_MainGridCON(i))
            End If

        Next
        WriteFile(sCheminApplicationDataFolder & "\MLMHelper\cfglargcol.cfg", gTablFichierLargCol)
    End Sub

    ''' <summary>
    ''' Rebuilds the grid. With RefreshVisuelOnly, the query is skipped and only formatting,
    ''' grouping and selection are redone. The positioning options are applied in turn, so a later
    ''' one can add to the selection made by an earlier one.
    ''' </summary>
    Public Sub RefreshIGridCON(Optional ByVal bPointeSurEnregModifie As Boolean = False, Optional ByVal bPointeSurDernierEnreg As Boolean = False, Optional ByVal bPointeSurPremierEnreg As Boolean = False, Optional ByVal bMiseEnFormeVisuelle As Boolean = False, Optional ByVal NoRowAPointer As Integer = 0, Optional ByVal NoSeqAPointer As Integer = 0, Optional ByVal RefreshVisuelOnly As Boolean = False)
        Dim i As Integer
        Dim sChampsRef As String = "ctNoSeq"
        Dim sClauseSELECT As String
        Dim sJointures As String = ""
        Dim sClauseSELECTSansAsCourt As String = ""
        Dim sRechRapide As String = ""
        Dim sIDGrp As String = ""
        Dim sNomGrp As String = ""

        If Not RefreshVisuelOnly Then

            Dim sClauseORDERBY As String = ""
            Dim sReqSQL As String
            Dim dt0 As New DataTable


            ' The column order fixed here is used by index further down: 0 is ctLevel, 1 is
            ' TypeContact, 8 is the gsParrain expression, 9 is the join date, 16 is ctType and 17
            ' is ctNoSeq. The CASE turns ctType into the localized label that is later used for
            ' grouping.
            FillDataGrid(dt0, "SELECT ctLevel, " & _
                          "(CASE " & _
                          "WHEN ctType = 1 THEN '" & sSTR_Prospect & "' " & _
                          "WHEN ctType = 2 THEN '" & sSTR_Downline & "' " & _
                          "WHEN ctType = 3 THEN '" & sSTR_Upline & "' " & _
                          "WHEN ctType = 4 THEN '" & sSTR_Autres & "' " & _
                          "end) AS TypeContact, ctNomCIE, ctPrenom1, ctNom1, ctPrenom2, ctNom2, ctNomUsager, " & gsParrain & ", CTDATEADHESION, ctTelephone1, ctPays, ctProvince, ctVille, ctAdresse1, ctCourriel, ctType, ctNoSeq FROM Contact " & RetClauseWHERE(), "")

            iGridCON.FillWithData(dt0)

        End If

        ' Row mode, multiple selection and read-only are reapplied on every call, including
        ' visual-only refreshes.
        With iGridCON
            .RowMode = True
            .RowSelectionInCellMode = iGRowSelectionInCellModeTypes.MultipleRows
            .ReadOnly = True

            .SelectionMode = iGSelectionMode.MultiExtended

        End With

        ' Column headers are set by index, so they must follow the SELECT column order. Column 0
        ' is formatted as a whole number and column 9 as a short date.
        If bMiseEnFormeVisuelle Or RefreshVisuelOnly Then
            With iGridCON
                .Header.Cells(0, 0).Value = MLString.ml_string(306, "Niveau")
                .Header.Cells(0, 1).Value = MLString.ml_string(387, "Type contact")
                .Header.Cells(0, 2).Value = MLString.ml_string(388, "Nom d'entreprise")
                .Header.Cells(0, 3).Value = MLString.ml_string(389, "Prénom")
                .Header.Cells(0, 4).Value = MLString.ml_string(390, "Nom")
                .Header.Cells(0, 5).Value = MLString.ml_string(417, "Prénom (conjoint(e))")
                .Header.Cells(0, 6).Value = MLString.ml_string(418, "Nom (conjoint(e))")
                .Header.Cells(0, 7).Value = MLString.ml_string(367, "Id. contact")
                .Header.Cells(0, 8).Value = MLString.ml_string(366, "Parrain")
                .Header.Cells(0, 9).Value = MLString.ml_string(365, "Date d'adhésion")
                .Header.Cells(0, 10).Value = MLString.ml_string(364, "Téléphone")
                .Header.Cells(0, 11).Value = MLString.ml_string(419, "Pays")
                .Header.Cells(0, 12).Value = MLString.ml_string(420, "Province/État")
                .Header.Cells(0, 13).Value = MLString.ml_string(421, "Ville")
                .Header.Cells(0, 14).Value = MLString.ml_string(72, "Adresse")
                .Header.Cells(0, 15).Value = MLString.ml_string(95, "Courriel")

                With .Cols(0).CellStyle
                    .FormatString = "{0:n0}"
                    .TextAlign = iGContentAlignment.MiddleCenter
                End With

                With .Cols(9).CellStyle
                    .FormatString = "{0:d}"
                    .TextAlign = iGContentAlignment.MiddleCenter
                End With

                ' Hides ctType and ctNoSeq; code still reads their cell values by name. The loop
                ' that follows may change their visibility again if NBColFrm_MainGridCON reaches
                ' them.
                .Cols(16).Visible = False
                .Cols(17).Visible = False

                ' Applies the saved width and visibility for each configured column. Only the
                ' value "1" makes a column visible; any other value hides it.
                For i = 0 To NBColFrm_MainGridCON - 1
                    .Cols(i).Width = g1LColFrm_MainGridCON(i)
                    If g1AffColFrm_MainGridCON(i) = "1" Then
                        iGridCON.Cols(i).Visible = True
                    Else
                        iGridCON.Cols(i).Visible = False
                    End If
                Next
            End With
        End If

        ' Grouping by TypeContact is redone after each fill, because FillWithData replaces the
        ' rows.
        GroupIGridCON()   'pour subtotal

        'Si on ne refresh que visuellement, c'est pcq il n'y a pas eut de modif (pas détruit, pas modifié...).
        'Sinon, il faut re-positionner le pointeur sur l'enreg courant parce qu'il y a eut une modif qui a amené le refresh visuel.
        If bPointeSurEnregModifie Then
            With iGridCON
                ' Row indexes are applied to the freshly filled grid, so they select whatever rows
                ' now sit at those positions.
                For i = 0 To NB_SelectedRowsEnCoursCON - 1
                    .Rows(iTablSelectedRowsCON(0, i)).Selected = True
                Next
            End With
        End If

        If bPointeSurDernierEnreg Then
            iGridCON.Rows(iGridCON.Rows.Count - 1).Selected = True
        End If

        If bPointeSurPremierEnreg Then
            If iGridCON.Rows.Count > 0 Then
                iGridCON.Rows(0).Selected = True
            End If
        End If

        ' A value of 0 means no request, so row 0 cannot be targeted this way. An index past the
        ' end is clamped to the last row: with 12 rows, a request for 15 selects row 11.
        If NoRowAPointer > 0 Then
            If iGridCON.Rows.Count > 0 Then
                If NoRowAPointer <= iGridCON.Rows.Count - 1 Then
                    iGridCON.Rows(NoRowAPointer).Selected = True
                Else
                    iGridCON.Rows(iGridCON.Rows.Count - 1).Selected = True
                End If
            End If
        End If

        ' Skips group rows and null keys. The first row whose ctNoSeq matches is selected and
        ' scrolled into view.
        If NoSeqAPointer > 0 Then
            If iGridCON.Rows.Count > 0 Then
                For i = 0 To iGridCON.Rows.Count - 1
                    If iGridCON.Rows(i).Type = iGRowType.Normal And iGridCON.Rows(i).Cells(sChampsRef).Value IsNot DBNull.Value Then
                        If CInt(iGridCON.Rows(i).Cells(sChampsRef).Value) = NoSeqAPointer Then
                            iGridCON.Rows(i).Selected = True
                            iGridCON.Rows(i).EnsureVisible()
                            Exit For
                        End If
                    End If
                Next
            End If
        End If

        ' Runs after all positioning, so the label and NoSeqEnCoursCON reflect the final
        ' selection. Colouring comes last.
        Call RefreshFeuille()
        Call UpdDGVEtatCON()

    End Sub


    'Mise en forme subtotal
    Public Sub GroupIGridCON()

        ' Groups on the TypeContact text column produced by the CASE in the query.
        iGridCON.GroupObject.Add("TypeContact")
        iGridCON.Group()

    End Sub


    ''' <summary>
    ''' Removes any existing subtotals, then shows them inside cells for columns 1 through 17.
    ''' </summary>
    Private Sub AdjustSubtotalsCON()
        iGSubtotalManager.HideSubtotals(iGridCON)
        iGSubtotalManager.ShowSubtotalsInCells = True

        iGSubtotalManager.ShowSubtotals(iGridCON, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17)
    End Sub

    ''' <summary>
    ''' Builds the filter text that RefreshIGridCON appends right after FROM Contact. The search
    ''' clause comes first and the AND conditions extend it.
    ''' </summary>
    Public Function RetClauseWHERE() As String
        Dim sClauseWHERE As String
        Dim sTypeContact As String = ""
        Dim sChoixType As String
        Dim sChoixTypeP, sChoixTypeD, sChoixTypeU, sChoixTypeA As String
        Dim sEtats As String = ""
        Dim sENiveau0 As String = ""

        ' Gathers the search text from the controls in GroupBox1 into sTxt_Rech, paired with
        ' sChampsRechercheCON.
        Call RetTexteRech(Me, sTxt_Rech, NB_ChampsRechercheCON, sChampsRechercheCON, True, GroupBox1)

        'Filtre par types
        If ChkEtat1.Checked Then
            ' Each checked type box adds an OR term. This builds a clause like the one traced
            ' below.
            sChoixTypeP = " OR ctType = 1 "
        Else
            sChoixTypeP = ""
        End If
        If ChkEtat2.Checked Then
            sChoixTypeD = " OR ctType = 2 "
        Else
            sChoixTypeD = ""
        End If
        If ChkEtat3.Checked Then
            sChoixTypeU = " OR ctType = 3 "
        Else
            sChoixTypeU = ""
        End If


        If ChkEtat4.Checked Then
            sChoixTypeA = " OR ctType = 4 "
        Else
            sChoixTypeA = ""
        End If

        If sChoixTypeP <> "" Or sChoixTypeD <> "" Or sChoixTypeU <> "" Or sChoixTypeA <> "" Then
            ' With boxes 1 and 3 checked, this gives " AND ( OR ctType = 1  OR ctType = 3 ) ". The
            ' Replace then removes the leading OR: " AND (  ctType = 1  OR ctType = 3 ) ".
            sChoixType = " AND (" & sChoixTypeP & sChoixTypeD & sChoixTypeU & sChoixTypeA & ") "
            sChoixType = Replace(sChoixType, " ( OR", " ( ")
        Else
            sChoixType = " AND ctType = 999" 'ajouté ctType = 999 pour que le filtre donne le résultat que RECUP NE RETOURNE aucun enregistrement en tant que contact si on ne veut aucun type de contact
        End If


        'Ajout filtre downline
        If ChkMontrerInactifs.Checked Then
            ' When the box is unchecked, only contacts with ctInactif = 0 are listed.
            sEtats = ""
        Else
            sEtats = " AND ctInactif = 0 "
        End If

        If bShowOnlyDownline Then
            sENiveau0 = " AND ctLevel > 0 "
        End If

        ' The pieces are joined in a fixed order: search, types, inactive state, level.
        ' sTypeContact is passed as an empty string.
        RetClauseWHERE = RetClauseWHERESelonRech(sTxt_Rech, NB_ChampsRechercheCON, sChampsRechercheCON, sTypeContact) & sChoixType & sEtats & sENiveau0

    End Function


    ''' <summary>
    ''' Closes without touching gNoCONSelEnCours, so the caller keeps its previous value.
    ''' </summary>
    Private Sub btnAnnuler_Click(sender As Object, e As EventArgs) Handles btnAnnuler.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        OK()
    End Sub


    ''' <summary>
    ''' Accepts only a positive key, stores it in the global for the caller, and closes the form.
    ''' Otherwise it warns and stays open.
    ''' </summary>
    Public Sub OK()
        If NoSeqEnCoursCON > 0 Then
            gNoCONSelEnCours = NoSeqEnCoursCON
            Me.Close()
            Me.Dispose()
        Else
            MsgBox(MLString.ml_string(382, "Vous devez sélectionner un contact!"), MsgBoxStyle.Exclamation, MLString.ml_string(404, "Attention"))
        End If
    End Sub

    ''' <summary>
    ''' Changing the sponsor search value requeries the grid with formatting.
    ''' </summary>
    Private Sub ComboBoxRech5_TextChanged(sender As Object, e As EventArgs) Handles ComboBoxRech5.TextChanged
        Call RefreshIGridCON(False, False, False, True)
    End Sub

    ''' <summary>
    ''' Runs each time the form becomes visible. The ReDim calls recreate the search arrays empty
    ''' before they are refilled.
    ''' </summary>
    Private Sub Frm_SelContact_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        Dim i As Integer
        If Me.Visible = True Then
            'Voir si nécessaire vu le Finalize dans FrmEntreprise (où tout est remis à zéro)
            ReDim sChampsRechercheCON(NB_ChampsRechercheCON - 1)
            ReDim sTitreChampsRechercheCON(NB_ChampsRechercheCON - 1)
            ReDim sTypeChampsRechercheCON(NB_ChampsRechercheCON - 1)
            ReDim sMemChampsRechercheCON(NB_ChampsRechercheCON - 1)
            ReDim sTxt_Rech(NB_ChampsRechercheCON - 1)

            ' A blank user-defined field label shows the N/A text. Otherwise the global label is
            ' followed by the localized colon suffix.
            If glblUDF1 = "" Then
                lblRechUDF1.Text = MLString.ml_string(375, "(N/A) :")
            Else
                lblRechUDF1.Text = glblUDF1 & MLString.ml_string(425, " :")
            End If

            If glblUDF2 = "" Then
                lblRechUDF2.Text = MLString.ml_string(375, "(N/A) :")
            Else
                lblRechUDF2.Text = glblUDF2 & MLString.ml_string(425, " :")
            End If

            If glblUDF3 = "" Then
                lblRechUDF3.Text = MLString.ml_string(375, "(N/A) :")
            Else
                lblRechUDF3.Text = glblUDF3 & MLString.ml_string(425, " :")
            End If

            If glblUDF4 = "" Then
                lblRechUDF4.Text = MLString.ml_string(375, "(N/A) :")
            Else
                lblRechUDF4.Text = glblUDF4 & MLString.ml_string(425, " :")
            End If

            ' Index 5 uses the same gsParrain expression that appears as a column in the grid
            ' query.
            sChampsRechercheCON(0) = "CTNOMUSAGER"
            sChampsRechercheCON(1) = "ctPrenom1 || ' ' || ctNom1"
            sChampsRechercheCON(2) = "ctPrenom2 || ' ' || ctNom2"
            sChampsRechercheCON(3) = "ctVille"
            sChampsRechercheCON(4) = "ctTelephone1"
            sChampsRechercheCON(5) = gsParrain
            sChampsRechercheCON(6) = "ctUDF1"
            sChampsRechercheCON(7) = "ctUDF2"
            sChampsRechercheCON(8) = "ctUDF3"
            sChampsRechercheCON(9) = "ctUDF4"

            ' Wraps every search expression in UPPER, so comparisons are made on upper-cased
            ' column text. For example, ctVille becomes UPPER(ctVille).
            For i = 0 To NB_ChampsRechercheCON - 1
                sChampsRechercheCON(i) = "UPPER(" & sChampsRechercheCON(i) & ")"
            Next i

            'Pour ne pas avoir à entrer manuellement la valeur du combo quand le userm effac tout de la recherche.  Pour sTypeChampsRechercheCON(x) = combobox et textbox, tu dois mettre la valeur par défaut dans le Lostfocus de la lookupedit sur la forme de liste (VB6: cmb_SeqContactParrain(1).Text = "*")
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

            'Remplir cmb_SeqContactParrain
            LectureFBReader(FBReader, "SELECT " & gsParrain & " FROM Contact WHERE ((SELECT COUNT(Contact3.ctNoSeq) FROM Contact as Contact3 WHERE Contact3.ctNoSeq = Contact.ctNoParrain) > 0 AND ctInactif = 0 AND ctNoParrain >= 0) OR ctNoParrain = 0 GROUP BY ctNoParrain", Nothing)
            ' The "*" entry is added first and then selected at index 0. The sponsor values from
            ' the query follow, read as strings from column 0.
            Me.ComboBoxRech5.Items.Clear()
            Me.ComboBoxRech5.Items.Add("*")
            While FBReader.Read
                Me.ComboBoxRech5.Items.Add(FBReader.GetString(0))
            End While

            ' This check always passes, because "*" was just added.
            If Me.ComboBoxRech5.Items.Count > 0 Then
                Me.ComboBoxRech5.SelectedIndex = 0
            End If
            FBReader.Close()

            ' The first load happens before bFormLoadFini is set, so checkbox events can trigger
            ' queries only after this point.
            Call RefreshIGridCON(False, False, False, True)
            bFormLoadFini = True

        End If
    End Sub

    ''' <summary>
    ''' One handler serves the four type boxes and the inactive box, and requeries once setup is
    ''' complete.
    ''' </summary>
    Private Sub CheckEtat_CheckedChanged(sender As Object, e As EventArgs) Handles ChkEtat1.CheckedChanged, ChkEtat2.CheckedChanged, ChkEtat3.CheckedChanged, ChkEtat4.CheckedChanged, ChkMontrerInactifs.CheckedChanged
        If bFormLoadFini Then
            Call RefreshIGridCON(False, False, False, True)
        End If
    End Sub

End Class
