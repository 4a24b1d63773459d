''' <summary>
''' Lists the template reminders grouped by type. With bAsFenetreSelection set it acts as a picker:
''' the edit buttons are hidden, and OK either returns the current reminder or links the selected
''' ones to a reminder group.
''' </summary>
Public Class Frm_RappelsMaitre

    Dim NB_SelectedRowsEnCoursRAP As Integer
    ''' <summary>
    ''' Filled by RemplirTabl_iTablSelectedRows: index 0 holds the grid row number and index 1 the
    ''' lrNoSeq of each selected row.
    ''' </summary>
    Dim iTablSelectedRowsRAP(,) As Integer
    Public NoSeqEnCoursRAP As Integer

    'Mode Fenetre de sélection
    Public bAsFenetreSelection As Boolean = False

    ' Types de données pour chacun des champs d'une fiche:
    'texte, NoSeq, nombre, oui/non, date,datetime,image, etc.

    '------------- Déclaration et définition des champs de la grille
    Const NB_ChampsGrid As Integer = 2

    Dim sChampsGrid() As String
    Dim sTitreChampsGrid() As String
    Dim sChampsTriGrid() As String
    Dim LargeurColGrid() As Double
    Dim sTypeChampsGrid() As String

    '------------- Déclaration et définition des champs de la feuille
    Public Const NB_ChampsFeuille As Integer = 0
    Public sChampsFeuille() As String
    Public sTitreChampsFeuille() As String
    Public sTypeChampsFeuille() As String

    '------------- Déclaration et définition des champs du mode Recherche
    Public Const NB_ChampsRecherche As Integer = 1
    Dim sChampsRecherche() As String
    Dim sTitreChampsRecherche() As String
    Dim sTypeChampsRecherche() As String
    Dim sMemChampsRecherche() As String


    '------------- Déclaration et définition des boutons radio de la feuille
    Public Const NB_GroupeOptions As Integer = 0

    Dim NB_TotalRadioButtonsFeuille As Integer        ' Nb. total de RadioButtons dans la feuille


    Public sListeRadioButtons(,) As String
    Public sListeGroupeOptions(,) As String

    '------------- Déclaration et définition des tables de la fiche
    Public sTable As String = "ListeRappel"
    Public sTableSeule As String = "ListeRappel"

    Public sChampsRef As String = "lrNoSeq"
    Public sClauseGroupBy As String = ""

    Dim NB_SelectedRowsEnCours As Integer
    Dim sTablSelectedRows(,) As Integer

    Dim labels As New List(Of Label)()
    Dim pictures As New List(Of PictureBox)()

    '-------------------------------------- Déclaration et définition des variables de recherche
    Public sTxt_Rech() As String  ' Pour texte

    Dim FBReader As OleDb.OleDbDataReader
    Dim FbComm As New OleDb.OleDbCommand

    Private Sub Frm_RappelsMaitre_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' On mémorise les dimensions du formulaire
        g4LargFrm_RappelsMaitre = Me.Width
        g5HautFrm_RappelsMaitre = Me.Height

        If Me.WindowState = FormWindowState.Maximized Then
            g6EtatFrm_RappelsMaitre = 1
        Else
            g6EtatFrm_RappelsMaitre = 0
        End If

        ' Slots 4, 5 and 6 carry width, height and the maximized flag. The whole array is written
        ' back, so the other slots keep whatever is loaded in memory.
        gTablFichierConfig(6) = g6EtatFrm_RappelsMaitre.ToString()
        gTablFichierConfig(4) = g4LargFrm_RappelsMaitre.ToString()
        gTablFichierConfig(5) = g5HautFrm_RappelsMaitre.ToString()
        WriteFile(sCheminApplicationDataFolder & "\MLMHelper\config.cfg", gTablFichierConfig)

    End Sub

    Private Sub Frm_RappelsMaitre_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        'Remplacement de la légende par les champs de Recherche
        If e.KeyData = Keys.Enter Then
        Else
            FormKeyDown(Me.Controls, NB_ChampsRecherche, sMemChampsRecherche)
        End If
    End Sub

    Private Sub Frm_RappelsMaitre_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        '        Remplacement de la légende par les champs de Recherche
        If FormKeyUp(Me.Controls, NB_ChampsRecherche, sMemChampsRecherche) = True Then
            ' FormKeyUp returns True when the search criteria changed. Only then is the list
            ' queried again with the same header and width setup.
            RefreshIGridRAP(False, False, False, True)
        End If

    End Sub

    Private Sub iGridRAP_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles IGridRAP.KeyUp
        ' The grid key and mouse handlers keep the record counter and NoSeqEnCoursRAP in step with
        ' the selection.
        RefreshFeuille()
    End Sub

    Private Sub iGridRAP_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles IGridRAP.MouseUp
        RefreshFeuille()
    End Sub

    Private Sub iGridRAP_CellMouseUp(ByVal sender As Object, ByVal e As TenTec.Windows.iGridLib.iGCellMouseUpEventArgs) Handles IGridRAP.CellMouseUp
        RefreshFeuille()
    End Sub

    '-------------------------------------------------------------------------------
    ' Nom: Function RetClauseWHERE() As String
    ' Rôle: Retourne la clause WHERE énumérant les critères indiqués au bas de l'écran
    '-------------------------------------------------------------------------------

    Function RetClauseWHERE() As String

        Dim sEtat, sCritFiltreSpecial As String

        sEtat = ""
        sCritFiltreSpecial = ""

        ' Clause pour filtre spécial des Types de Rappels contenus dans la form de gestion
        ' des groupes de rappels
        If bProvFrm_GroupeRappels = True Then
            ' When opened from the reminder-group form, this keeps only reminders with no
            ' DetailGroupeRappel row for that group, so the picker never offers a reminder the
            ' group already holds.
            sCritFiltreSpecial = " AND " & _
            "(SELECT COUNT(dgrNoRappel) FROM DetailGroupeRappel WHERE dgrNoRappel = lrNoSeq " & _
            "AND dgrNoGroupeRappel = " & Frm_GroupeRappels.NoSeqEnCours.ToString() & ") = 0 "
        End If

        'Pour recherche avec String ajoute cette possibilité
        RetTexteRech(Me, sTxt_Rech, NB_ChampsRecherche, sChampsRecherche, True, GroupBox1) ' Txt GroupBox1 pour Frm rappelMaitre
        ' Retourne la clause WHERE selon les valeurs nécessaires de l'objet
        RetClauseWHERE = RetClauseWHERESelonRech(sTxt_Rech, NB_ChampsRecherche, sChampsRecherche, sEtat) + sCritFiltreSpecial
    End Function

    Private Sub btnAjouterRAP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAjouterRAP.Click
        AjouterRAP()
    End Sub

    '-------------------------------------------------------------------------------
    '   Nom: Sub ajouter()
    '   Rôle: Fonction qui appellera, à terme la fonction d'ajout/modification
    '   Commentaires:
    '-------------------------------------------------------------------------------
    Sub AjouterRAP()
        gNoSeqCREnCours = 0
        ' AjouterRAP sends 2 with sequence 0, and ModifierRAP sends 1 with the current sequence
        ' number.
        gActionCREnCours = 2
        ' The flag is raised only while the modal dialog is open. ShowDialog blocks, so it drops
        ' back to False as soon as the dialog closes.
        bProvFrm_RappelsMaitre = True
        Frm_CRAjoutModif.NoCONEnCours = 0

        Frm_CRAjoutModif.ShowDialog()
        bProvFrm_RappelsMaitre = False
    End Sub

    Private Sub btnSupprimerRAP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSupprimerRAP.Click
        Dim iRow As Integer
        'Si un ou plusieurs enregistrements sont sélectionnés dans la grille

        Dim sReponse As String = ""

        Call RemplirTabl_iTablSelectedRows(NB_SelectedRowsEnCoursRAP, iTablSelectedRowsRAP, IGridRAP, "lrNoSeq")

        If NB_SelectedRowsEnCoursRAP > 0 Then
            sReponse = MsgBox(ml_string(396, "Êtes-vous certain de vouloir supprimer l'(les) enregistrement(s) en cours?"), MsgBoxStyle.YesNo, "MLM Network Marketing Helper").ToString
            Select Case sReponse
                Case MsgBoxResult.No.ToString
                    Exit Sub
                Case MsgBoxResult.Cancel.ToString
                    Exit Sub
            End Select
        End If


        For iRow = 0 To NB_SelectedRowsEnCoursRAP - 1

            ' Deletes by lrNoSeq, not by row number, so the rows are picked by key whatever the
            ' grid order.
            ExecuteQuery("DELETE FROM ListeRappel WHERE lrNoSeq = " & iTablSelectedRowsRAP(1, iRow))
        Next
        RefreshIGridRAP(False, False, False, True)
        RefreshNoSeqRAP()

    End Sub

    Sub RefreshNoSeqRAP()
        '------------------------------------------------------------------
        'S'il y a au moins un enregistrement dans la grille et qu'il n'y a aucun enregistrement sélectionné
        If IGridRAP.Rows.Count > 0 And IGridRAP.SelectedRows.Count = 0 Then
            'sélectionner le premier enregistrement
            IGridRAP.Rows(0).Selected = True
        End If

        'S'il y a au moins une ligne de sélectionnée dans la grille
        If IGridRAP.SelectedRows.Count > 0 Then
            ' A selected group row has a DBNull lrNoSeq, so it counts as no selection (0).
            ' ModifierRAP and OK treat 0 that way.
            If IGridRAP.SelectedRows(0).Cells("lrNoSeq").Value Is DBNull.Value Then
                NoSeqEnCoursRAP = 0
            Else
                NoSeqEnCoursRAP = IGridRAP.SelectedRows(0).Cells("lrNoSeq").Value
            End If
        Else
            NoSeqEnCoursRAP = 0
        End If
        '------------------------------------------------------------------
    End Sub

    Private Sub iGridRAP_CellDoubleClick(ByVal sender As Object, ByVal e As TenTec.Windows.iGridLib.iGCellDoubleClickEventArgs) Handles IGridRAP.CellDoubleClick
        If Me.bAsFenetreSelection = True Then
            OK()
        Else

            gChampsAModifier = IGridRAP.Cols(e.ColIndex).Key

            ModifierRAP()
        End If
    End Sub

    Sub UpdDGVEtatRAP(Optional ByVal NoRowRAP As Integer = -1)
        '--------------------------------------------------------------------
        'Utiliser NoRowRAP lorsqu'on effectue le changement quand la feuille 
        'n'est pas visible et que la ligne du Dgv contient rien!

    End Sub

    Private Sub iGridRAP_ColumnWidthChanged(ByVal sender As System.Object, ByVal e As TenTec.Windows.iGridLib.iGColWidthEventArgs) Handles IGridRAP.ColWidthEndChange
        Dim i As Integer

        For i = 0 To NB_ChampsGrid - 1
            If e.ColIndex = i Then
                g5LColFrm_RappelsMaitre(i) = IGridRAP.Cols(i).Width
                ' This grid's widths sit in slots 58 and 59 of the width file, so column 1 goes to
                ' slot 59. Only columns 0 and 1 (NB_ChampsGrid) are stored, and a width change on
                ' the type column is not saved.
                gTablFichierLargCol(IndexDepartFichFrm_RappelsMaitre + i) = g5LColFrm_RappelsMaitre(i)
            End If
        Next

        WriteFile(sCheminApplicationDataFolder & "\MLMHelper\cfglargcol.cfg", gTablFichierLargCol)
    End Sub

    Sub RefreshIGridRAP(Optional ByVal bPointeSurEnregModifie As Boolean = False,
                  Optional ByVal bPointeSurDernierEnreg As Boolean = False,
                  Optional ByVal bPointeSurPremierEnreg As Boolean = False,
                  Optional ByVal bMiseEnFormeVisuelle As Boolean = False,
                  Optional ByVal NoRowAPointer As Integer = 0,
                  Optional ByVal NoSeqAPointer As Integer = 0,
                  Optional ByVal RefreshVisuelOnly As Boolean = False)

        Dim i As Integer
        Dim sChampsRef As String = "lrNoSeq"
        Dim sChamp1, sChamp2, sCritere, sCritFiltreSpecial As String
        Dim Dt As DataTable
        sChamp1 = ""
        sCritere = ""
        sChamp2 = ""
        sCritFiltreSpecial = ""

        If RefreshVisuelOnly = False Then

            Dt = New DataTable
            ' Column order matters: reminder, period, type, lrNoSeq become grid columns 0 to 3.
            ' The header captions, the hidden column 3 and the saved widths all count on it. The
            ' type is aliased TypeRappelSeul because grouping looks for that key.
            FillDataGrid(Dt, "SELECT " & gsRappelSeulListeRappel & _
                                            ", " & gsPeriodeListeRappel & _
                                            ", " & gsTypeRappelSeulListeRappel & _
                                            " AS TypeRappelSeul, lrNoSeq " & _
                                            "FROM ListeRappel " & _
                                             RetClauseWHERE(), "")
            IGridRAP.FillWithData(Dt)
        End If
        With IGridRAP

            .RowMode = True
            .RowSelectionInCellMode = TenTec.Windows.iGridLib.iGRowSelectionInCellModeTypes.MultipleRows
            .ReadOnly = True
            .SelectionMode = TenTec.Windows.iGridLib.iGSelectionMode.MultiExtended

            If bMiseEnFormeVisuelle = True Or RefreshVisuelOnly = True Then

                .Header.Cells(0, 0).Value = ml_string(412, "Rappel")
                .Header.Cells(0, 1).Value = ml_string(413, "Fréquence du rappel")
                .Header.Cells(0, 2).Value = ml_string(456, "Type de rappel")

                ' Column 3 carries lrNoSeq for the lookups and is never shown. The loop applies
                ' saved width and visibility to columns 0 and 1 only.
                .Cols(3).Visible = False
                For i = 0 To NB_ChampsGrid - 1
                    .Cols(i).Width = g5LColFrm_RappelsMaitre(i)
                    If g5AffColFrm_RappelsMaitre(i) = "1" Then
                        .Cols(i).Visible = True
                    Else
                        .Cols(i).Visible = False
                    End If
                Next

            End If

            ' Group le IGridRAP par TypeRappelSeul
            GroupIGridRAP()


            ' bPointeSurEnregModifie = True
            ' ==> Repointer les enregistrements qui ont été sélectionnés avant modification
            If bPointeSurEnregModifie Then
                For i = 0 To NB_SelectedRowsEnCoursRAP - 1
                    ' These row numbers were captured before the refresh. They point at the same
                    ' records only while the requery returns the same rows in the same order.
                    .Rows(iTablSelectedRowsRAP(0, i)).Selected = True
                Next
            End If


            'PointeSurDernierEnreg = True
            'Pointer le dernier enregistrement de la grille...
            ' ==> A la suite d'un ajout par exemple.
            If bPointeSurDernierEnreg Then
                .Rows(.Rows.Count - 1).Selected = True
            End If

            ' PointeSurPremierEnreg
            If bPointeSurPremierEnreg = True And .Rows.Count > 0 Then
                .Rows(0).Selected = True
            End If


            ' NoRowAPointer
            ' ==> Pointer l'enregistrement correspondant au numéro de ligne (depuis 0) recu
            If NoRowAPointer > 0 And .Rows.Count > 0 Then
                ' An index past the end clamps to the last row. For example, 10 with 4 rows
                ' selects row 3. A value of 0 does nothing here; row 0 is reached through
                ' bPointeSurPremierEnreg.
                If NoRowAPointer <= .Rows.Count - 1 Then
                    .Rows(NoRowAPointer).Selected = True
                Else
                    .Rows(.Rows.Count - 1).Selected = True
                End If
            End If

            ' NoSeqAPointer
            ' ==> Pointage par No séquence, indépendamment du no de row

            If NoSeqAPointer > 0 And .Rows.Count > 0 Then
                For i = 0 To .Rows.Count - 1
                    ' Skip group rows and empty keys before CInt, which would otherwise fail on
                    ' DBNull.
                    If .Rows(i).Type = TenTec.Windows.iGridLib.iGRowType.Normal And
                        Not .Rows(i).Cells(sChampsRef).Value Is DBNull.Value Then
                        If CInt(.Rows(i).Cells(sChampsRef).Value) = NoSeqAPointer Then
                            .Rows(i).Selected = True

                            ' Fait en sorte que la ligne sélectionnée soit visible
                            .Rows(i).EnsureVisible()

                            Exit For
                        End If
                    End If
                Next
            End If



            'Si on a au moins un enregistrement  

            RefreshFeuille()
            ' Réinitialise les labels
            UpdDGVEtatRAP()


        End With  'IGridRAP
    End Sub

    Sub RefreshFeuille()
        If IGridRAP.SelectedRows.Count > 0 AndAlso
            Not IGridRAP.SelectedRows(0).Cells("lrNoSeq").Value Is DBNull.Value Then
            ' Index and Rows.Count include the group rows. For example, three reminders in two
            ' types give a total of 5.
            LblRecCntRAP.Text = ml_string(393, "Enreg. ") & _
                           (IGridRAP.SelectedRows(0).Index + 1).ToString & _
                           ml_string(394, " de ") & IGridRAP.Rows.Count.ToString
        Else
            LblRecCntRAP.Text = ml_string(395, "Aucun")
        End If

        RefreshNoSeqRAP()

    End Sub

    '--------------------------------------------------------------------------------------------
    'Suite à l'exécution de cette routine, le iGrid est regroupé automatiquement par "TypeRappelSeul"
    '(ce nom de champ doit être fictivement présent lors du FillWithData)
    Sub GroupIGridRAP()
        '   Group on column TypeRappelSeul 
        '--------------------------------------------------------
        'Grouping
        Me.IGridRAP.GroupObject.Add("TypeRappelSeul")
        ' Grouping inserts group rows into Rows. They have no lrNoSeq value, which is why the
        ' lookups below test for DBNull or for the Normal row type.
        Me.IGridRAP.Group()
    End Sub
    Private Sub AdjustSubtotalsRAP()
        '------------------------------------------------------------------------
        ' Adjusts visibility of subtotals
        '------------------------------------------------------------------------
        ' Hide all subtotals
        iGSubtotalManager.HideSubtotals(Me.IGridRAP)

        ' Show the subtotals in cells
        iGSubtotalManager.ShowSubtotalsInCells = True

        ' Show the subtotals in columns 1 to 17
        iGSubtotalManager.ShowSubtotals(Me.IGridRAP, New Integer() {1, 2, 3, 4, 5, _
                                                                    6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17})
    End Sub

    Sub ModifierRAP()


        ' Double-click reaches this too, so a disabled Modify button also blocks editing by
        ' double-click.
        If btnModifierRAP.Enabled = False Then
            Exit Sub
        End If

        If NoSeqEnCoursRAP = 0 Then
            MsgBox(ml_string(401, "Vous devez sélectionner un enregistrement!"), MsgBoxStyle.Exclamation,
                   ml_string(378, "Attention!")).ToString()
            Exit Sub
        End If

        ' The selection is recorded before the dialog so a later refresh with
        ' bPointeSurEnregModifie can select the same rows again.
        Call RemplirTabl_iTablSelectedRows(NB_SelectedRowsEnCoursRAP, iTablSelectedRowsRAP, IGridRAP, "lrNoSeq")
        gNoSeqCREnCours = NoSeqEnCoursRAP
        gActionCREnCours = 1

        'Appelle fiche de saisie
        If gNoSeqCREnCours > 0 Then
            bProvFrm_RappelsMaitre = True
            Frm_CRAjoutModif.ShowDialog()
            bProvFrm_RappelsMaitre = False
        End If
    End Sub

    Private Sub btnModifierRAP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModifierRAP.Click
        ModifierRAP()

    End Sub


    Private Sub btnAnnuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnuler.Click
        Close()
        Dispose()
    End Sub

    Sub OK()
        Dim i As Integer

        ' Only the first selected row decides whether OK proceeds. The group branch then inserts
        ' one link per selected reminder row.
        If NoSeqEnCoursRAP > 0 Then

            gbOKPressed = True

            If bProvFrm_Main = True And bProvFrm_CRAjoutModif = False Then

            ElseIf bProvFrm_GroupeRappels = True Then

                ' Each selected reminder row adds one DetailGroupeRappel link; a selected type
                ' group row (DBNull lrNoSeq) is skipped. The RetClauseWHERE filter has already
                ' removed reminders linked to this group.
                For i = 0 To Me.IGridRAP.SelectedRows.Count - 1
                    If Not Me.IGridRAP.SelectedRows(i).Cells("lrNoSeq").Value Is DBNull.Value Then ExecuteQuery("INSERT INTO DetailGroupeRappel " &
                                 "(dgrNoGroupeRappel, dgrNoRappel) VALUES(" &
                                  Frm_GroupeRappels.NoSeqEnCours.ToString() & ", " &
                                  Me.IGridRAP.SelectedRows(i).Cells("lrNoSeq").Value.ToString & ")")
                Next

            Else
                If bProvFrm_CRAjoutModif = True Then

                    gNoRappelMaitreSelEnCours = Me.NoSeqEnCoursRAP
                Else
                    gNoRappelMaitreSelEnCours = Me.NoSeqEnCoursRAP
                End If

            End If

            Close()
            Dispose()

        Else
            MsgBox(ml_string(457, "Vous devez sélectionner un rappel!"), MsgBoxStyle.Exclamation, ml_string(404, "Attention"))
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        OK()
    End Sub

    Private Sub btnQuitter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuitter.Click
        Close()
        Dispose()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Appelle fiche de création de groupe de rappels
        Frm_GroupeRappels.ShowDialog()
    End Sub

    Private Sub Frm_RappelsMaitre_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged


        If Me.Visible = True Then
            ReDim sChampsRecherche(NB_ChampsRecherche - 1)
            ReDim sTitreChampsRecherche(NB_ChampsRecherche - 1)
            ReDim sTypeChampsRecherche(NB_ChampsRecherche - 1)
            ReDim sMemChampsRecherche(NB_ChampsRecherche - 1)
            ReDim sTxt_Rech(NB_ChampsRecherche - 1)

            ' Size and state are restored before the grid is filled, so the saved column widths
            ' apply to the final layout.
            Me.Width = g4LargFrm_RappelsMaitre
            Me.Height = g5HautFrm_RappelsMaitre
            If g6EtatFrm_RappelsMaitre = 1 Then
                Me.WindowState = FormWindowState.Maximized
            Else
                Me.WindowState = FormWindowState.Normal
            End If

            ''Positionner la feuille en mode recherche
            sChampsRecherche(0) = gsRappelSeulListeRappel

            Dim i As Integer
            For i = 0 To NB_ChampsRecherche - 1
                sChampsRecherche(i) = "UPPER(" & sChampsRecherche(i) & ")"
            Next
            sTypeChampsRecherche(0) = "texte"

            RefreshIGridRAP(False, False, False, True)

            If bAsFenetreSelection Then
                btnAjouterRAP.Visible = False
                btnModifierRAP.Visible = False
                btnSupprimerRAP.Visible = False
                btnQuitter.Visible = False
                btnOK.Visible = True
                btnAnnuler.Visible = True
                Button1.Visible = False
                Me.Text = ml_string(458, "Sélection de rappel")
            Else
                btnAjouterRAP.Visible = True
                btnModifierRAP.Visible = True
                btnSupprimerRAP.Visible = True
                btnQuitter.Visible = True
                btnOK.Visible = False
                btnAnnuler.Visible = False
                Button1.Visible = True
                Me.Text = ml_string(459, "Gestion des rappels 'Template'")
            End If

        End If

    End Sub

    Private Sub CacherafficherDesColonnesToolStripMenuItem_Click(
        ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles CacherafficherDesColonnesToolStripMenuItem.Click

        ' cast sender object to ToolStripItem for access to the Owner property
        Dim tsmItem As ToolStripMenuItem = sender
        ' cast the ToolStripItem Owner as the ContextMenuStrip
        Dim cms As ContextMenuStrip = tsmItem.Owner

        Dim i, iTotalCols As Integer
        Dim sDGVName As String = ""
        Dim sTableauColsNames() As Object = Nothing

        If cms.SourceControl Is IGridRAP Then
            sDGVName = "Frm_RappelsMaitre"
            ' Only the first NBColFrm_RappelsMaitre captions are offered for hiding. If the menu
            ' came from another control, the name stays empty, the count stays 0, and no refresh
            ' follows.
            iTotalCols = NBColFrm_RappelsMaitre
            ReDim sTableauColsNames(iTotalCols - 1)

            For i = 0 To iTotalCols - 1
                sTableauColsNames(i) = IGridRAP.Header.Cells(0, i).Value
            Next
        End If

        Frm_GestionAffColonnes.GestionColonnes(sDGVName, iTotalCols, sTableauColsNames, Me)
        Frm_GestionAffColonnes.ShowDialog()

        Select Case sDGVName
            Case "Frm_RappelsMaitre"
                ' Visual-only refresh: widths and visibility are applied again without a new
                ' query, so the selection survives.
                Me.RefreshIGridRAP(,,,, , , True)

        End Select

    End Sub


    Private Sub Frm_RappelsMaitre_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub IGridRAP_Click(sender As Object, e As EventArgs) Handles IGridRAP.Click

    End Sub

End Class
