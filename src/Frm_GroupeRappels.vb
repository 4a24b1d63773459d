Imports DevExpress.XtraPrinting
Imports System.Math
Imports System.IO
Imports System.Drawing.Printing

''' <summary>
''' Window listing reminder groups in DataGridView1 and the reminders of the selected group in
''' dgvEntretien. Groups are keyed on grNoSeq and links on dgrNoSeq.
''' </summary>
Public Class Frm_GroupeRappels


#Region "Déclaration des variables"

    ' Pour savoir si affichage comme une fenêtre de reférence ou une fenêtre normale
    Public bAsFenetreSelection As Boolean = False

    'Nb champs de la requete
    Private Const NB_ChampsGrid As Integer = 3 'recherche

    'Tableaux qui contiendront les noms des champs
    Dim sChampsGrid() As String
    Dim sTitreChampsGrid() As String
    Dim sChampsTriGrid() As String
    Dim LargeurColGrid() As Double
    Dim sTypeChampsGrid() As String

    'Nb champs de la feuille
   Public Const NB_ChampsFeuille As Integer = 0

    'Tableaux qui contiendront les noms des champs
   Public sChampsFeuille() As String
   Public sTitreChampsFeuille() As String
   Public sTypeChampsFeuille() As String

    'Nb champs de la recherche
   Public Const NB_ChampsRecherche As Integer = 0

    'Tableaux qui contiendront les noms des champs
    Dim sChampsRecherche() As String
    Dim sTitreChampsRecherche() As String
    Dim sTypeChampsRecherche() As String
   Dim sMemChampsRecherche() As String


    'Nb de groupe d'options (RadioButtons)
   Public Const NB_GroupeOptions As Integer = 0
    Dim NB_TotalRadioButtonsFeuille As Integer

    Public sListeRadioButtons(,) As String
    Public sListeGroupeOptions(,) As String

    'Fichier
    Public sTable As String = "GroupeRappel"
    Public sTableSeule As String = "GroupeRappel"

    Public sChampsRef As String = "grNoSeq"

    Public sClauseGroupBy As String = ""

    'Selection grid
    Dim NB_SelectedRowsEnCours As Integer
    Dim sTablSelectedRows(,) As Integer

    'Selection grid rappels
    Dim NB_SelectedRowsEnCoursRappel As Integer
    Dim sTablSelectedRowsRappel(,) As Integer

    'No séq en cours
    Public NoSeqEnCours As Integer

    Public ActionEnCours As Integer
    Public NoSeqEnCoursEntretien As Integer
    'Tableau devant renfermer le texte de recherche (si une table de correspondance sans recherche)
    Public sTxt_Rech() As String


    'Pour les fonctions ajoutant une ligne et modifiant une ligne (FrmLstAddEdit)
    Dim FBReader As OleDb.OleDbDataReader   'Pour les select
    Dim FbComm As OleDb.OleDbCommand = New OleDb.OleDbCommand   'Pour les modifications

#End Region

#Region "Form load"

    ''' <summary>
    ''' The arrays are sized from the constants before they are filled. RefreshGrid must run after
    ''' this, since it reads the titles, types and widths.
    ''' </summary>
    Private Sub Frm_GroupeRappels_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Redimensioner les tableaux
        ReDim sChampsGrid(NB_ChampsGrid - 1)
        ReDim sTitreChampsGrid(NB_ChampsGrid - 1)
        ReDim sChampsTriGrid(NB_ChampsGrid - 1)
        ReDim sTypeChampsGrid(NB_ChampsGrid - 1)
        ReDim LargeurColGrid(NB_ChampsGrid - 1)

        ' With NB_ChampsFeuille and NB_ChampsRecherche at 0, ReDim (-1) creates empty arrays
        ' rather than Nothing. Loops over them run zero times, and the arrays can still be passed
        ' on.
        ReDim sChampsFeuille(NB_ChampsFeuille - 1)
        ReDim sTitreChampsFeuille(NB_ChampsFeuille - 1)
        ReDim sTypeChampsFeuille(NB_ChampsFeuille - 1)

        ReDim sChampsRecherche(NB_ChampsRecherche - 1)
        ReDim sTitreChampsRecherche(NB_ChampsRecherche - 1)
        ReDim sTypeChampsRecherche(NB_ChampsRecherche - 1)
        ReDim sMemChampsRecherche(NB_ChampsRecherche - 1)

        ReDim sTxt_Rech(-1)


        sChampsGrid(0) = "grCode"
        sChampsGrid(1) = "grDescr"
        sChampsGrid(2) = "grNote"

        sTitreChampsGrid(0) = ml_string(411, "Code") '"Code"
        sTitreChampsGrid(1) = ml_string(76, "Description") '"Description"
        sTitreChampsGrid(2) = ml_string(140, "Note") ' "Note"

        sTypeChampsGrid(0) = "texte"
        sTypeChampsGrid(1) = "texte"
        sTypeChampsGrid(2) = "texte"

        ' All three grid fields are "texte", so each gets 100. These defaults are then replaced by
        ' the widths saved in the configuration file.
        For i As Integer = 0 To NB_ChampsGrid - 1
            If sTypeChampsGrid(i) = "texte" Then LargeurColGrid(i) = 100
            If sTypeChampsGrid(i) = "date" Then LargeurColGrid(i) = 80
            If sTypeChampsGrid(i) = "heure" Then LargeurColGrid(i) = 45
            If sTypeChampsGrid(i) = "heure:ss" Then LargeurColGrid(i) = 60
            If sTypeChampsGrid(i) Like "argent*" Then LargeurColGrid(i) = 80
            If sTypeChampsGrid(i) Like "nombre*" Then LargeurColGrid(i) = 80
            If sTypeChampsGrid(i) = "chemin_image" Then LargeurColGrid(i) = 200
        Next


        'Remplir le grid
        RefreshGrid(True, False, False, True)
    End Sub

#End Region

#Region "Sélection par clic droit"

    Private Sub DataGridView1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridView1.MouseDown
        dgvRightClickSel(sender, e, DataGridView1)
    End Sub

    Private Sub dgvEntretien_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgvEntretien.MouseDown
        dgvRightClickSel(sender, e, dgvEntretien)
    End Sub

#End Region

#Region "Largeur Colonne change"


    ''' <summary>
    ''' Column i of this grid is stored in slot 87 + i of the configuration table. For example,
    ''' resizing column 1 updates slot 88. Only columns 0 and 1 are stored, so a resize of the
    ''' hidden column 2 changes no slot but the file is still rewritten. Widths assigned in
    ''' RefreshDatagridEntretien also raise this event when they change a width.
    ''' </summary>
    Private Sub dgvEntretien_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles dgvEntretien.ColumnWidthChanged
        For i As Integer = 0 To NBColFrm_ListeRappelsGridRappels - 1
            Dim LargeurCol As Integer
            If e.Column.Index = i Then
                LargeurCol = dgvEntretien.Columns(i).Width

                'Mettre la largeur de colonne dans la variable
                g7LColFrm_ListeRappelsGridRappels(i) = LargeurCol

                ' Mise a jour du fichier de config 
                gTablFichierLargCol(IndexDepartFichFrm_ListeRappelsGridRappels + i) = g7LColFrm_ListeRappelsGridRappels(i)
            End If
        Next


        ' À chaque fois que la largeur commence à changer on va sauvegarder la nouvelle taille des colonnes
        WriteFile(sCheminApplicationDataFolder & "\MLMHelper\cfglargcol.cfg", gTablFichierLargCol)



    End Sub
#End Region
'--------------------------------------------------

    Private Sub DataGridView1_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles DataGridView1.ColumnWidthChanged
        ' Column i of this grid is stored in slot 72 + i. For example, column 2 goes to slot 74.
        ' The widths assigned in RefreshGrid also raise this event whenever they change a width,
        ' so a formatted refresh can rewrite the file.
        For i As Integer = 0 To NBColFrm_ListeRappelsGridListesRappels - 1
            Dim LargeurCol As Integer
            If e.Column.Index = i Then
                LargeurCol = DataGridView1.Columns(i).Width
                'Mettre la largeur de colonne dans la variable
                g6LColFrm_ListeRappelsGridListesRappels(i) = LargeurCol

                ' Mise a jour du fichier de config 
                gTablFichierLargCol(IndexDepartFichFrm_ListeRappelsGridListesRappels + i) = g6LColFrm_ListeRappelsGridListesRappels(i)
            End If
        Next

        ' À chaque fois que la largeur commence à changer on va sauvegarder la nouvelle taille des colonnes
        WriteFile(sCheminApplicationDataFolder & "\MLMHelper\cfglargcol.cfg", gTablFichierLargCol)


    End Sub

#Region "Fonction de recherche de raccourci de clavier"

    Private Sub Frm_GroupeRappels_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        FormKeyDown(Me.Controls, NB_ChampsRecherche, sMemChampsRecherche)

    End Sub

    Private Sub Frm_GroupeRappels_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If FormKeyUp(Me.Controls, NB_ChampsRecherche, sMemChampsRecherche) = True Then RefreshGrid(True)
    End Sub

#End Region

#Region "Query"

    Public Function RetQueryGrid() As String
        'Selectionner les primary key des enreg à afficher
        Dim sTxtQuery As String = RetQueryGridSelonRech(NB_ChampsGrid, sChampsGrid, sTable, sChampsRef, 0)

        ' Ajout de la clause where selon la recherche
        sTxtQuery = sTxtQuery & RetClauseWHERE()

        Return sTxtQuery
    End Function

    Public Function RetClauseWHERE() As String
        Return RetClauseWHERESelonRech(sTxt_Rech, NB_ChampsRecherche, sChampsRecherche, sClauseGroupBy)
    End Function

#End Region

#Region "Refresh la grid (grid et feuille)"

    ''' <summary>
    ''' The positioning options are applied in order: modified rows, last row, first row, row index,
    ''' then key. Each one clears the selection first, so a later option overrides an earlier one.
    ''' </summary>
    Public Sub RefreshGrid(Optional ByVal bMiseEnFormeVisuelle As Boolean = False, Optional ByVal bPointeSurEnregModifie As Boolean = False, Optional ByVal bPointeSurDernierEnreg As Boolean = False, Optional ByVal bPointeSurPremierEnreg As Boolean = False, Optional ByVal NoRowAPointer As Integer = 0, Optional ByVal NoSeqAPointer As Integer = 0)

        'Refresh la feuille et le grid et fixer le NoSeq en cours

        'Déterminer le tri actuel des données
        Dim sTxtTri As String = ""
        ' The sort is captured before the rebind because a new DataSource does not keep the
        ' previous sort.
        Dim objColonneTri As DataGridViewColumn = DataGridView1.SortedColumn
        Dim SortOrder As SortOrder = DataGridView1.SortOrder
        If SortOrder = System.Windows.Forms.SortOrder.Ascending Then
            sTxtTri = "1" 'Ascendant
        ElseIf SortOrder = System.Windows.Forms.SortOrder.Descending Then
            sTxtTri = "2" 'Descendant
        End If

        Dim savNoSeqEnCours As Long = NoSeqEnCours

        ' Aller rechercher les enreg
        Dim DataTbl As New DataTable
        FillDataGrid(DataTbl, RetQueryGrid, "")

        With DataGridView1
            'Assigner la data source
            .DataSource = DataTbl

            'Assigner le tri précédent à la nouvelle Grid
            If Not objColonneTri Is Nothing Then
                For i As Integer = 0 To .ColumnCount - 1
                    If .Columns(i).Name = objColonneTri.Name Then
                        ' After the new DataSource is set, the sort column captured before the
                        ' rebind is looked up again by name, so Sort is given a column of the
                        ' grid's current column set.
                        objColonneTri = .Columns(i)
                        Exit For
                    End If
                Next
                If sTxtTri = "1" Then
                    .Sort(objColonneTri, System.ComponentModel.ListSortDirection.Ascending) 'Faire le tri
                ElseIf sTxtTri = "2" Then
                    .Sort(objColonneTri, System.ComponentModel.ListSortDirection.Descending) 'Faire le tri
                End If
            End If

            If bMiseEnFormeVisuelle Then
                'Changer les headers et formats de colonnes de la grid
                For i As Integer = 0 To NB_ChampsGrid - 1
                    .Columns(i).HeaderText = sTitreChampsGrid(i)
                    If sTypeChampsGrid(i) Like "argent*" Or sTypeChampsGrid(i) Like "nombre*" Then

                        If sTypeChampsGrid(i) Like "argent*" Then
                            ' "argent" and "nombre" are 6 characters, so the 7th character is the
                            ' number of decimals. For example, "argent2" gives format "c2" and
                            ' "nombre0" gives "n0". Only one digit is read.
                            .Columns(i).DefaultCellStyle.Format = "c" + Mid(sTypeChampsGrid(i), 7, 1)
                            .Columns(i).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                        End If
                        If sTypeChampsGrid(i) Like "nombre*" Then
                            .Columns(i).DefaultCellStyle.Format = "n" + Mid(sTypeChampsGrid(i), 7, 1)
                            .Columns(i).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                        End If
                    End If
                    Select Case sTypeChampsGrid(i)
                        Case "date"
                            .Columns(i).DefaultCellStyle.Format = "d" 'd=short date
                            .Columns(i).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                        Case "heure"
                            .Columns(i).DefaultCellStyle.Format = "t" 't=short time
                            .Columns(i).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                        Case "heure:ss"
                            .Columns(i).DefaultCellStyle.Format = "T" 't=long time
                            .Columns(i).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight

                    End Select

                    ' Longueur des colonnes
                    .Columns(i).Width = LargeurColGrid(i)


                Next
                ' Index 3 is the column after the three display fields. Rows are read back through
                ' Cells("grNoSeq"), so that column must stay in the data source even when hidden.
                .Columns(3).Visible = False ' Ne pas faire apparaitre le grNoSeq

                '---------------
                ' Description : Ici on veut simplement définir la LARGEUR de la colonne comme supperposée dans la table 
                '               Pour ce formulaire en paticulier il y a un tableau qui détermine si oui ou non les colonnes seront 
                '               Visible donc à ce moment il y a la longueur entrée dans ce tableau aussi.

                '---------------
                ' En premier lieu on met la bonne longueur de colonne selon le ficher de config
                For iX As Integer = 0 To NBColFrm_ListeRappelsGridListesRappels - 1
                    ' This runs after the type-based widths set in the loop above, so the widths
                    ' saved in the configuration win for columns 0 to 2. Visibility comes from the
                    ' matching "1"/other flag per column.
                    .Columns(iX).Width = g6LColFrm_ListeRappelsGridListesRappels(iX)

                    ' Avoir l'affichage des colonnes selon le tableau 
                    If g6AffColFrm_ListeRappelsGridListesRappels(iX) = "1" Then
                        .Columns(iX).Visible = True
                    Else
                        .Columns(iX).Visible = False
                    End If
                Next
                '----------------
            End If

            'Refresh le grid
            .RefreshEdit()

            'Pointer sur l'enreg modifié (multi sélection)
            If bPointeSurEnregModifie = True Then
                .ClearSelection()
                For i As Integer = 0 To NB_SelectedRowsEnCours - 1
                    ' The selection is restored by row position, not by key. It assumes the
                    ' refreshed grid keeps the same row order and has at least as many rows as
                    ' when RemplirTabl_sTablSelectedRows was run.
                    .Rows(sTablSelectedRows(0, i)).Selected = True
                Next
            End If

            'Pointer sur le dernier enreg du file
            If bPointeSurDernierEnreg = True Then
                .ClearSelection() 'Enlever la sélection au cas où il y aurait une sélection
                If .Rows.Count > 0 Then
                    .Rows(.Rows.Count - 1).Selected = True
                End If
            End If

            If bPointeSurPremierEnreg And .Rows.Count > 0 Then
                .ClearSelection()
                .Rows(0).Selected = True
            End If

            ' A value of 0 means "no row requested", so row 0 cannot be targeted this way. Larger
            ' values are clamped to the last row. For example, with 3 rows left, NoRowAPointer 3
            ' selects row 2.
            If NoRowAPointer > 0 And .RowCount > 0 Then
                .ClearSelection()
                If NoRowAPointer <= (.RowCount - 1) Then
                    .Rows(NoRowAPointer).Selected = True
                Else
                    .Rows((.RowCount - 1)).Selected = True
                End If
            End If

            ' If no row carries this key, the selection stays cleared and nothing is selected.
            If NoSeqAPointer > 0 And .RowCount > 0 Then
                .ClearSelection()
                For i As Integer = 0 To .Rows.Count - 1
                    If CInt(.Rows(i).Cells("grNoSeq").Value) = NoSeqAPointer Then
                        .Rows(i).Selected = True
                        Exit For
                    End If
                Next
            End If

            'Positionner l'ascenseur selon l'enregistrement sélectionné
            Try
                ' With no selected row, SelectedRows(0) throws. The empty Catch then leaves the
                ' scroll position unchanged, which covers an empty grid.
                .FirstDisplayedScrollingRowIndex = .SelectedRows(0).Index
            Catch ex As Exception

            End Try
        End With

        'Refresh la feuille
        RefreshFeuille()
    End Sub

    ''' <summary>
    ''' Fills the record pane from the selected group, sets NoSeqEnCours (0 when nothing is
    ''' selected), updates the counter label and the edit/delete buttons, then reloads the group's
    ''' reminders. It must run after any change to the selection of DataGridView1.
    ''' </summary>
    Public Sub RefreshFeuille()
        Dim LesLabelsFeuille As New List(Of Label)
        Dim LeLabelFeuille As Label
        Dim LesPictureBoxFeuille As New List(Of PictureBox)
        Dim LePictureBoxFeuille As PictureBox

        For Each ctl As System.Windows.Forms.Control In Me.Controls
            If TypeOf ctl Is Label And ctl.Name Like "Lbl_Feuille*" Then
                LesLabelsFeuille.Add(DirectCast(ctl, Label))
            ElseIf TypeOf ctl Is PictureBox And ctl.Name Like "PictureBox*" Then
                LesPictureBoxFeuille.Add(DirectCast(ctl, PictureBox))
            End If
        Next

        'S'il y a une sélection
        If DataGridView1.SelectedRows.Count > 0 Then
            'Aller chercher les valeurs de l'enregistrement sélectionné
            LectureFBReader(FBReader, RetQuerySelonNoSeq(CLng(DataGridView1.SelectedRows.Item(0).Cells("grNoSeq").Value), NB_ChampsFeuille, sChampsFeuille, sTable, sChampsRef), Nothing)

            'Lecture des données: Lecture de chacun des éléments
            FBReader.Read()

            'Mettre la valeur dans le controle
            For i As Integer = 0 To NB_ChampsFeuille - 1
                'Si ce n'est pas une image, ni un rich text box
                If sTypeChampsFeuille(i) Like "argent*" Or sTypeChampsFeuille(i) Like "nombre*" Or sTypeChampsFeuille(i) = "texte" Or sTypeChampsFeuille(i) = "date" Or sTypeChampsFeuille(i) = "heure" Or sTypeChampsFeuille(i) Like "option*" Or sTypeChampsFeuille(i) = "heure:ss" Or sTypeChampsFeuille(i) = "date/heure" Or sTypeChampsFeuille(i) = "date/heure:ss" Or sTypeChampsFeuille(i) = "chemin_image" Or sTypeChampsFeuille(i) = "bool" Then 'Pas image, ni richtextbox ni date heure, ni heure:ss
                    For Each LeLabelFeuille In LesLabelsFeuille
                        ' "Lbl_Feuille" is 11 characters long, so characters 12 and 13 hold the
                        ' field number. For example, "Lbl_Feuille3" gives "3" and "Lbl_Feuille12"
                        ' gives "12".
                        If Mid(LeLabelFeuille.Name, 12, 2) = i.ToString Then 'Les deux derniers caractère: numéro de champ
                            Select Case sTypeChampsFeuille(i)
                                Case "texte"
                                    LeLabelFeuille.Text = FBReader.GetValue(i).ToString
                                Case "date"
                                    LeLabelFeuille.Text = Format(FBReader.GetDateTime(i), "d")
                                Case "heure"
                                    LeLabelFeuille.Text = Format(FBReader.GetDateTime(i), "t")
                                Case "heure:ss"
                                    LeLabelFeuille.Text = Format(FBReader.GetDateTime(i), "T")
                                Case "chemin_image"
                                    LeLabelFeuille.Text = FBReader.GetValue(i).ToString
                                Case "bool" ' booléen
                                    ' A bool field shows its label for 1 and hides it for 0. Any
                                    ' other value leaves the visibility unchanged.
                                    If CInt(FBReader.GetValue(i)) = 1 Then
                                        LeLabelFeuille.Visible = True ' Donc case vérifiée si le chiffre est égale à 1
                                    ElseIf CInt(FBReader.GetValue(i)) = 0 Then
                                        LeLabelFeuille.Visible = False ' Si chiffre est 0 donc pas coché
                                    End If

                            End Select
                            If sTypeChampsFeuille(i) Like "argent*" Or sTypeChampsFeuille(i) Like "nombre*" Then
                                If sTypeChampsFeuille(i) Like "argent*" Then LeLabelFeuille.Text = Format(FBReader.GetValue(i), "c" + Mid(sTypeChampsFeuille(i), 7, 1))
                                If sTypeChampsFeuille(i) Like "nombre*" Then
                                    LeLabelFeuille.Text = Format(FBReader.GetValue(i), "n" + Mid(sTypeChampsFeuille(i), 7, 1))
                                End If
                                LeLabelFeuille.TextAlign = Drawing.ContentAlignment.MiddleRight
                            End If
                            If sTypeChampsFeuille(i) Like "option*" Then 'Les options doivent être avec leurs variables
                                For y As Integer = 0 To NB_TotalRadioButtonsFeuille - 1
                                    ' Columns of sListeRadioButtons: 0 holds the field number, 1
                                    ' the stored value, and 2 the text to display.
                                    If sListeRadioButtons(y, 0) = i.ToString And sListeRadioButtons(y, 1) = FBReader.GetValue(i).ToString Then
                                        LeLabelFeuille.Text = sListeRadioButtons(y, 2)
                                    End If
                                Next
                            End If
                            Exit For
                        End If
                    Next
                End If

                'Si c'est une image: Lire le chemin et mettre l'image dans la feuille
                If sTypeChampsFeuille(i) = "image" Then
                    For Each LePictureBoxFeuille In LesPictureBoxFeuille
                        ' "PictureBox" is 10 characters long, so characters 11 and 12 hold the
                        ' field number.
                        If Mid(LePictureBoxFeuille.Name, 11, 2) = i.ToString Then 'Les deux derniers caractère: numéro de champ
                            Try
                                ' A missing or unreadable image file clears the picture instead of
                                ' stopping the refresh.
                                LePictureBoxFeuille.Image = Image.FromFile(FBReader.GetString(i))
                            Catch
                                LePictureBoxFeuille.Image = Nothing
                            End Try
                        End If
                    Next
                End If
            Next
            ' NoSeqEnCours is taken from column 0 of the reader. The button states and the detail
            ' grid below depend on it.
            NoSeqEnCours = CInt(FBReader.GetValue(0))
            ' The position is 1-based. For example, the third of 10 rows shows "Enreg. 3 de 10"
            ' with the default strings.
            Label.Text = ml_string(393, "Enreg. ") & (DataGridView1.SelectedRows.Item(0).Index + 1).ToString & ml_string(394, " de ") & DataGridView1.Rows.Count.ToString
        Else
            'vider les textbox si le tableau est vide
            For i As Integer = 0 To NB_ChampsFeuille - 1
                For Each ctl As System.Windows.Forms.Control In Me.Controls
                    If ctl.Name = "Lbl_Feuille" + i.ToString And Not (sTypeChampsFeuille(i) = "bool") Then ' Sauf si c'est un bool parce que il y a une image de square
                        ctl.Text = ""
                        Exit For
                    End If
                Next
            Next
            NoSeqEnCours = 0
            Label.Text = ml_string(395, "Aucun") ' "Aucun"
        End If

        'Enlever ou permettre le bouton modifier et supprimer
        If NoSeqEnCours = 0 Then
            ' Edit and delete need a current group. The value 0 means none.
            btnSupprimer.Enabled = False
            btnModifier.Enabled = False
        Else
            btnSupprimer.Enabled = True
            btnModifier.Enabled = True
        End If

        ' The detail grid is reloaded with formatting for the current group. When NoSeqEnCours is
        ' 0, the query asks for group 0.
        RefreshDatagridEntretien(NoSeqEnCours, False, False, False, True)
        RefreshNoSeqEntretien()
    End Sub
    Public Sub RefreshNoSeqEntretien()

        ' If the rebound grid has rows but no selected row, the first row is selected so Button1
        ' has a target.
        If dgvEntretien.Rows.Count > 0 And dgvEntretien.SelectedRows.Count = 0 Then
            dgvEntretien.Rows(0).Selected = True
        End If

        If dgvEntretien.SelectedRows.Count > 0 Then
            ' dgrNoSeq is the key of the link row. It sits in hidden column 2 of dgvEntretien.
            NoSeqEnCoursEntretien = CInt(dgvEntretien.SelectedRows.Item(0).Cells("dgrNoSeq").Value)
        Else
            NoSeqEnCoursEntretien = 0
        End If
        If NoSeqEnCoursEntretien = 0 Then
            Button1.Enabled = False
        Else
            Button1.Enabled = True
        End If


    End Sub

    ''' <summary>
    ''' Same rebind-and-resort logic as RefreshGrid, for the reminders of group NoGroupeRappel.
    ''' </summary>
    Public Sub RefreshDatagridEntretien(ByVal NoGroupeRappel As Integer, Optional ByVal bPointeSurEnregModifie As Boolean = False, Optional ByVal bPointeSurDernierEnreg As Boolean = False, Optional ByVal bPointeSurPremierEnreg As Boolean = False, Optional ByVal bMiseEnFormeVisuelle As Boolean = False)


        'Déterminer le tri actuel des données
        Dim sTxtTri As String = ""
        Dim objColonneTri As DataGridViewColumn = dgvEntretien.SortedColumn
        Dim SortOrder As SortOrder = dgvEntretien.SortOrder

        If SortOrder = System.Windows.Forms.SortOrder.Ascending Then
            sTxtTri = "1" 'Ascendant
        ElseIf SortOrder = System.Windows.Forms.SortOrder.Descending Then
            sTxtTri = "2" 'Descendant
        End If

        'Aller rechercher les enreg
        Dim DataTbl As New DataTable
        ' Column positions matter. Columns 0 and 1 come from gsTypeListeRappel and
        ' gsPeriodeListeRappel, and column 2 is dgrNoSeq. The headers, widths and visibility below
        ' address them by index.
        FillDataGrid(DataTbl, "SELECT " + gsTypeListeRappel + ", " + gsPeriodeListeRappel + ", dgrNoSeq FROM DetailGroupeRappel JOIN GroupeRappel ON grNoSeq = dgrNoGroupeRappel JOIN ListeRappel ON lrNoSeq = dgrNoRappel WHERE dgrNoGroupeRappel = " + NoGroupeRappel.ToString, "")


        With dgvEntretien
            .DataSource = DataTbl
            'Assigner le tri précédent à la nouvelle Grid
            If Not objColonneTri Is Nothing Then
                For i As Integer = 0 To .ColumnCount - 1
                    If .Columns(i).Name = objColonneTri.Name Then
                        objColonneTri = .Columns(i)
                        Exit For
                    End If
                Next


                'Faire le tri
                If sTxtTri = "1" Then
                    .Sort(objColonneTri, System.ComponentModel.ListSortDirection.Ascending)
                ElseIf sTxtTri = "2" Then
                    .Sort(objColonneTri, System.ComponentModel.ListSortDirection.Descending)
                End If
            End If


            If bMiseEnFormeVisuelle Then
                .Columns(0).HeaderText = ml_string(412, "Rappel") '"Rappel"
                .Columns(1).HeaderText = ml_string(413, "Fréquence du rappel") '"Fréquence du rappel"

                '---------------
                ' Description : Ici on veut simplement définir la LARGEUR de la colonne comme supperposée dans la table 
                '               Pour ce formulaire en paticulier il y a un tableau qui détermine si oui ou non les colonnes seront 
                '               Visible donc à ce moment il y a la longueur entrée dans ce tableau aussi.
                '----------------
                .Columns(2).Visible = False 'Pas visible mais utilisé en interne
                ' Only the two visible columns have width and visibility entries in the
                ' configuration tables.
                For iX As Integer = 0 To NBColFrm_ListeRappelsGridRappels - 1
                    .Columns(iX).Width = g7LColFrm_ListeRappelsGridRappels(iX)

                    ' Avoir l'affichage des colonnes selon le tableau 
                    If g7AffColFrm_ListeRappelsGridRappels(iX) = "1" Then
                        .Columns(iX).Visible = True
                    Else
                        .Columns(iX).Visible = False
                    End If
                Next
                '----------------
            End If
            'Refresh le grid
            .RefreshEdit()

            'Pointer sur l'enreg modifié (multi sélection)
            If bPointeSurEnregModifie = True Then
                .ClearSelection()
                For i As Integer = 0 To NB_SelectedRowsEnCoursRappel - 1
                    .Rows(sTablSelectedRowsRappel(0, i)).Selected = True
                Next
            End If

            'Pointer sur le dernier enreg du file
            If bPointeSurDernierEnreg = True Then
                .ClearSelection() 'Enlever la sélection au cas où il y aurait une sélection
                If .Rows.Count > 0 Then
                    .Rows(.Rows.Count - 1).Selected = True
                End If
            End If

            If bPointeSurPremierEnreg And .Rows.Count > 0 Then
                .ClearSelection()
                .Rows(0).Selected = True
            End If
        End With
    End Sub
#End Region

#Region "Mise à jour tableau de sélection d'éléments du datagrid"
    ''' <summary>
    ''' Counts the selected rows first because ReDim without Preserve fixes the size. Row (0, n)
    ''' holds the grid row index and row (1, n) holds the grNoSeq. With no selection, the second
    ''' dimension is empty.
    ''' </summary>
    Public Sub RemplirTabl_sTablSelectedRows()
        'Fonction qui met au minimum la taille nécessaire au tableau sTablSelectedRows et y colle les valeurs des
        'noSeq et index des enreg sélectionnés

        'Variables locales
        Dim i As Integer

        'Déterminer le nombre d'enregistrement sélectionné
        NB_SelectedRowsEnCours = 0 'Initialiser
        For i = 0 To DataGridView1.RowCount - 1
            If DataGridView1.Rows(i).Selected = True Then
                NB_SelectedRowsEnCours += 1
            End If
        Next i

        'Mise au minimum du tableau d'enregistrements sélectionnés
        ReDim sTablSelectedRows(1, NB_SelectedRowsEnCours - 1) 'L'index 0 est l'index de ligne, l'index 1 est le NoSeq

        'Assigner les index et NoSeq au tableau
        Dim iCompteLigneSelected As Integer = 0 'Débuter le numéro de ligne
        For i = 0 To DataGridView1.RowCount - 1
            If DataGridView1.Rows(i).Selected = True Then
                sTablSelectedRows(0, iCompteLigneSelected) = i ' Index ligne
                sTablSelectedRows(1, iCompteLigneSelected) = CInt(DataGridView1.Rows(i).Cells("grNoSeq").Value) 'NoSeq
                iCompteLigneSelected += 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same layout as sTablSelectedRows, but for dgvEntretien and keyed on dgrNoSeq.
    ''' </summary>
    Public Sub RemplirTabl_sTablSelectedRowsRappel()
        'Fonction qui met au minimum la taille nécessaire au tableau sTablSelectedRows et y colle les valeurs des
        'noSeq et index des enreg sélectionnés

        'Variables locales
        Dim i As Integer

        'Déterminer le nombre d'enregistrement sélectionné
        NB_SelectedRowsEnCoursRappel = 0 'Initialiser
        For i = 0 To dgvEntretien.RowCount - 1
            If dgvEntretien.Rows(i).Selected = True Then
                NB_SelectedRowsEnCoursRappel += 1
            End If
        Next i

        'Mise au minimum du tableau d'enregistrements sélectionnés
        ReDim sTablSelectedRowsRappel(1, NB_SelectedRowsEnCoursRappel - 1) 'L'index 0 est l'index de ligne, l'index 1 est le NoSeq

        'Assigner les index et NoSeq au tableau
        Dim iCompteLigneSelected As Integer = 0 'Débuter le numéro de ligne
        For i = 0 To dgvEntretien.RowCount - 1
            If dgvEntretien.Rows(i).Selected = True Then
                sTablSelectedRowsRappel(0, iCompteLigneSelected) = i ' Index ligne
                sTablSelectedRowsRappel(1, iCompteLigneSelected) = CInt(dgvEntretien.Rows(i).Cells("dgrNoSeq").Value) 'NoSeq
                iCompteLigneSelected += 1
            End If
        Next
    End Sub
#End Region

#Region "Datagrid KeyUp, MouseUp et CellDoubleClick"

    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' The double-clicked column is passed on as the field to edit. Only columns 0 to 2 can be
        ' visible, so ColumnIndex stays within sChampsGrid.
        gChampsAModifier = sChampsGrid(e.ColumnIndex)
        ModifierEnreg()
    End Sub

    Private Sub DataGridView1_CellMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseUp
        RefreshFeuille()
    End Sub

    Private Sub DataGridView1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyUp
        RefreshFeuille()
    End Sub

#End Region

#Region "Bouton Ajouter, modifier, et supprimer"
    Public Sub btnModifier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModifier.Click
        ModifierEnreg()
    End Sub

    Public Sub btnAjouter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAjouter.Click
        AjouterEnreg()
    End Sub
    ''' <summary>
    ''' gNoSeqEnCours 0 with action 2 opens the add/edit dialog for a new group. Action 1 is used
    ''' for editing.
    ''' </summary>
    Public Sub AjouterEnreg()
        If Not bAsFenetreSelection Then
            gNoSeqEnCours = 0
            gActionEnCours = 2
            Frm_GroupeRappelsAjoutModif.ShowDialog()
        End If
    End Sub

    Public Sub ModifierEnreg()
        ' The button is disabled when NoSeqEnCours is 0, so a double-click on an empty grid does
        ' nothing.
        If Not btnModifier.Enabled Then Exit Sub

        If Not bAsFenetreSelection Then
            RemplirTabl_sTablSelectedRows() 'Pour le delete
            gNoSeqEnCours = NoSeqEnCours
            gActionEnCours = 1 'On passe l'action à modifier un enreg, l'enreg en cours étant sélectionné
            If gNoSeqEnCours > 0 Then Frm_GroupeRappelsAjoutModif.ShowDialog()
        End If
    End Sub

    Private Sub btnSupprimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSupprimer.Click
        If Not bAsFenetreSelection Then
            RemplirTabl_sTablSelectedRows() 'Pour le delete

            ' With no selected row, no confirmation is asked and the delete loop runs zero times.
            If NB_SelectedRowsEnCours > 0 Then
                Dim sReponse As String = MsgBox(ml_string(396, "Êtes-vous certain de vouloir supprimer l'(les) enregistrement(s) en cours?"), MsgBoxStyle.YesNo).ToString
                Select Case sReponse
                    Case MsgBoxResult.No.ToString, MsgBoxResult.Cancel.ToString
                        Exit Sub
                End Select
            End If

            For i As Integer = 0 To NB_SelectedRowsEnCours - 1 'Effacer chacun des enreg sélectionnés
                ' Each deleted group also loses every DetailGroupeRappel row that points at it, so
                ' no detail rows are left attached to a removed group.
                ExecuteQuery("DELETE FROM " + sTableSeule + " WHERE " + sChampsRef + " = " & sTablSelectedRows(1, i))
                ExecuteQuery("DELETE FROM DetailGroupeRappel WHERE dgrNoGroupeRappel = " & sTablSelectedRows(1, i))
            Next

            ' The index is read before the refresh, while the deleted rows are still shown.
            ' RefreshGrid then clamps it to the new last row. For example, deleting the last of 4
            ' rows passes 3, and row 2 gets selected.
            If DataGridView1.RowCount > 1 Then ' Avec un index de plus de un
                RefreshGrid(True, False, False, False, DataGridView1.SelectedRows.Item(0).Index)
            Else 'avec un index de 1 ou moins
                RefreshGrid(True)
            End If



        End If



    End Sub
    'Bouton Quitter
    Private Sub btnQuitter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuitter.Click
        Me.Close()
        Me.Dispose()
    End Sub

#End Region

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim FormVariableRappels As New Frm_RappelsMaitre()
        ' NoSeqEnCours is 0 when no group is selected, so reminders cannot be added without a
        ' target group.
        If NoSeqEnCours = 0 Then 'Ici si la personne n'a pas choisi aucun genre de travail donc on ne veut pas la laisser afficher des systèmes 
            MsgBox(ml_string(414, "Vous devez sélectionner une liste de rappels!"), MsgBoxStyle.Exclamation, ml_string(378, "Attention!")).ToString()
        Else
            ' The flags are set before ShowDialog and cleared after it returns, so they hold only
            ' while the master list is open modally from this window.
            gNoRappelMaitreSelEnCours = 9999999
            bProvFrm_GroupeRappels = True
            FormVariableRappels.bAsFenetreSelection = True
            FormVariableRappels.ShowDialog()
            FormVariableRappels.bAsFenetreSelection = False
            bProvFrm_GroupeRappels = False
            RefreshDatagridEntretien(NoSeqEnCours, False, False, False, True) 'refresh le tout selon sequence identifié
            RefreshNoSeqEntretien()
        End If


    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Not bAsFenetreSelection Then
            RemplirTabl_sTablSelectedRowsRappel() 'Pour le delete

            If NB_SelectedRowsEnCoursRappel > 0 Then
                Dim sReponse As String = MsgBox(ml_string(396, "Êtes-vous certain de vouloir supprimer l'(les) enregistrement(s) en cours?"), MsgBoxStyle.YesNo).ToString
                Select Case sReponse
                    Case MsgBoxResult.No.ToString, MsgBoxResult.Cancel.ToString
                        Exit Sub
                End Select
            End If


            For i As Integer = 0 To NB_SelectedRowsEnCoursRappel - 1 'Effacer chacun des enreg sélectionnés
                ' Only the link row in DetailGroupeRappel is removed. The reminder itself stays in
                ' the master list.
                ExecuteQuery("DELETE FROM DetailGroupeRappel WHERE dgrNoSeq = " & sTablSelectedRowsRappel(1, i))
            Next


            If dgvEntretien.RowCount > 1 Then ' Avec un index de plus de un
                RefreshDatagridEntretien(NoSeqEnCours, False, True, False, True)
            Else 'avec un index de 1 ou moins
                RefreshDatagridEntretien(NoSeqEnCours, False, False, False, True)
            End If



        End If
    End Sub

    Private Sub dgvEntretien_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvEntretien.CellContentClick

    End Sub

    ''' <summary>
    ''' Both grids share this context menu. SourceControl tells which grid opened it. If it is
    ''' neither grid, the name stays "" and the column count stays 0.
    ''' </summary>
    Private Sub CacherafficherDesColonnesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CacherafficherDesColonnesToolStripMenuItem.Click
        Dim sNomGrilleAConfigurer As String = ""
        Dim nbColonnes As Integer
        Dim TitreColonnes() As Object = Nothing

        Dim ToolMenuItem As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
        ' The item belongs only to cmsDatagridView1, so its Owner is that ContextMenuStrip.
        Dim mnuStrip As ContextMenuStrip = DirectCast(ToolMenuItem.Owner, ContextMenuStrip)

        '---------------------------------------------------------------------------
        'DataGridView1 : Liste des listes de rappels
        '---------------------------------------------------------------------------
        If mnuStrip.SourceControl Is DataGridView1 Then
            sNomGrilleAConfigurer = "Frm_GroupeRappelsGridListesRappels"

            nbColonnes = NBColFrm_ListeRappelsGridListesRappels
            ReDim TitreColonnes(nbColonnes - 1)
            For iX As Integer = 0 To nbColonnes - 1
                TitreColonnes(iX) = DataGridView1.Columns(iX).HeaderCell.Value
            Next

            '---------------------------------------------------------------------------
            'dgvEntretien : Liste des rappels
            '---------------------------------------------------------------------------
        ElseIf mnuStrip.SourceControl Is dgvEntretien Then
            sNomGrilleAConfigurer = "Frm_GroupeRappelsGridRappels"

            nbColonnes = NBColFrm_ListeRappelsGridRappels
            ReDim TitreColonnes(nbColonnes - 1)
            For iX As Integer = 0 To nbColonnes - 1
                TitreColonnes(iX) = dgvEntretien.Columns(iX).HeaderCell.Value
            Next

        End If

        Frm_GestionAffColonnes.GestionColonnes(sNomGrilleAConfigurer, nbColonnes, TitreColonnes, Me)
        Frm_GestionAffColonnes.ShowDialog()


        ' The grid is refreshed with formatting so that the widths and visibility chosen in the
        ' dialog are applied.
        Select Case sNomGrilleAConfigurer
            Case "Frm_GroupeRappelsGridListesRappels" 'DataGridView1
                RefreshGrid(True)
            Case "Frm_GroupeRappelsGridRappels" ' dgvEntretien

                RefreshDatagridEntretien(NoSeqEnCours, False, False, False, True)
        End Select
    End Sub
End Class
