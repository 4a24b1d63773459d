' Shows the contacts tab of the main form: it loads contacts into a grouped grid and keeps
' NoSeqEnCoursCON pointing at the contact chosen in the grid or the tree. It also fills the sheet
' labels and picture boxes for that contact, and it handles adding, modifying and deleting
' contacts and saving column widths. The usual path is RefreshIGridCON reloading and reselecting
' rows, then RefreshFeuille calling RefreshNoSeqCON to find the current contact and filling the
' sheet from one database record. Several pieces of state are shared between methods:
' NB_SelectedRowsEnCoursCON and iTablSelectedRowsCON are filled before edits or deletes and read
' back when rows are reselected, while gNoSeqCONEnCours and gActionCONEnCours tell
' Frm_CONAjoutModif what to do.
Imports Microsoft.VisualBasic
Imports System
Imports TenTec.Windows.iGridLib
Imports System.Data
Imports System.Data.OleDb
Imports System.Collections.Generic

Partial Public Class Frm_Main
    ' ============== VARIABLES RELATIVES À ONGLET CONTACTS ================

    '*********************************************************************
    ' NB_ChampsFeuilleCON
    '---------------------------------------------------------------------
    ' Nombre de champs de la table CONTACTS servant à définir la feuille
    '*********************************************************************

    Public Sub RefreshFeuille()
        ' ------------------------------------------------------------------------------------------
        ' MAJ Feuille 
        ' ------------------------------------------------------------------------------------------

        Dim ctrlTmp As Windows.Forms.Control
        ' Label and picture box variables receive each candidate control while the sheet fields
        ' are matched by index below.
        Dim lblTmp As Windows.Forms.Label
        Dim pTmp As Windows.Forms.PictureBox

        ' Collects every sheet label and picture box wherever it sits on the form, so the field
        ' loop below can search a single list.
        Dim lblExistant As New List(Of Windows.Forms.Label)
        Dim pExistant As New List(Of Windows.Forms.PictureBox)

        ' The form's own top-level controls are scanned first; the labels and pictures inside
        ' containers are gathered by the next loops.
        For Each ctrlTmp In Controls
            If TypeOf ctrlTmp Is Windows.Forms.Label And ctrlTmp.Name Like "Lbl_Feuille*" Then
                lblExistant.Add(CType(ctrlTmp, Windows.Forms.Label))
            ElseIf TypeOf ctrlTmp Is Windows.Forms.PictureBox And ctrlTmp.Name Like "PictureBox*" Then
                pExistant.Add(CType(ctrlTmp, Windows.Forms.PictureBox))
            End If
        Next

        ' Sheet controls can also sit one level down, on tab pages whose names start with "tp"
        ' inside a TabControl of the right panel.
        For Each ctrlTmp In Me.SplitContainer1.Panel2.Controls
            If (ctrlTmp.Name Like "TabControl*") Then
                For Each ctrlTmp2 As Windows.Forms.Control In ctrlTmp.Controls
                    If (ctrlTmp2.Name Like "tp*") Then
                        For Each ctrlTmp3 As Windows.Forms.Control In ctrlTmp2.Controls
                            If TypeOf ctrlTmp3 Is Windows.Forms.Label And ctrlTmp3.Name Like "Lbl_Feuille*" Then
                                lblExistant.Add(CType(ctrlTmp3, Windows.Forms.Label))
                            ElseIf TypeOf ctrlTmp3 Is Windows.Forms.PictureBox And ctrlTmp3.Name Like "PictureBox*" Then
                                pExistant.Add(CType(ctrlTmp3, Windows.Forms.PictureBox))
                            End If
                        Next
                    End If
                Next
            End If
        Next

        ' The two group boxes are scanned the same way as the form's top-level controls.
        For Each ctrlTmp In GroupBox2.Controls
            If TypeOf ctrlTmp Is Windows.Forms.Label And ctrlTmp.Name Like "Lbl_Feuille*" Then
                lblExistant.Add(CType(ctrlTmp, Windows.Forms.Label))
            ElseIf TypeOf ctrlTmp Is Windows.Forms.PictureBox And ctrlTmp.Name Like "PictureBox*" Then
                pExistant.Add(CType(ctrlTmp, Windows.Forms.PictureBox))
            End If
        Next

        For Each ctrlTmp In GroupBox3.Controls
            If TypeOf ctrlTmp Is Windows.Forms.Label And ctrlTmp.Name Like "Lbl_Feuille*" Then
                lblExistant.Add(CType(ctrlTmp, Windows.Forms.Label))
            ElseIf TypeOf ctrlTmp Is Windows.Forms.PictureBox And ctrlTmp.Name Like "PictureBox*" Then
                pExistant.Add(CType(ctrlTmp, Windows.Forms.PictureBox))
            End If
        Next

        ' The Tag is set to the field index taken from the name, for example "Lbl_Feuille12" gives
        ' Mid "12" and a Tag of 12; the Tag is used only when no contact is current.
        For Each ctrlTmp In lblExistant
            ctrlTmp.Tag = Val(Mid$(ctrlTmp.Name, 12, 2))
        Next

        ' "PictureBox" has ten letters, so the index starts at character 11, for example
        ' "PictureBox3" gives a Tag of 3.
        For Each ctrlTmp In pExistant
            ctrlTmp.Tag = Val(Mid$(ctrlTmp.Name, 11, 2))
        Next

        Dim j As Integer
        j = 0
        ' --------------------------------------------------------------------------------------------------------------------------
        ' Numéro de séquence
        ' --------------------------------------------------------------------------------------------------------------------------
        RefreshNoSeqCON()

        ' A positive number means a contact is current. In the reader, column i holds sheet field
        ' i, and column NB_ChampsFeuilleCON holds the sequence number, which is read back below.
        If NoSeqEnCoursCON > 0 Then
            LectureFBReader(FBReader, RetQuerySelonNoSeq(NoSeqEnCoursCON, NB_ChampsFeuilleCON, sChampsFeuilleCON, sTableCON, sChampsRefCON), mConn)
            FBReader.Read()

            Dim i As Integer
            For i = 0 To NB_ChampsFeuilleCON - 1
                ' Only these field types are written into labels; the image type is handled by the
                ' picture box block after NEXT_I.
                If (sTypeChampsFeuilleCON(i) Like "argent*") _
       Or (sTypeChampsFeuilleCON(i) Like "nombre*") _
       Or (sTypeChampsFeuilleCON(i) = "texte") _
       Or (sTypeChampsFeuilleCON(i) = "date") _
       Or (sTypeChampsFeuilleCON(i) = "heure") _
       Or (sTypeChampsFeuilleCON(i) Like "option*") _
       Or (sTypeChampsFeuilleCON(i) = "heure:ss") _
       Or (sTypeChampsFeuilleCON(i) = "date/heure") _
       Or (sTypeChampsFeuilleCON(i) = "date/heure:ss") _
       Or (sTypeChampsFeuilleCON(i) = "chemin_image") _
       Or (sTypeChampsFeuilleCON(i) = "bool") Then
                    For Each lblTmp In lblExistant
                        ' The text after the "Lbl_Feuille" prefix must equal i without leading
                        ' zeros, so "Lbl_Feuille7" matches field 7 and "Lbl_Feuille12" matches
                        ' field 12.
                        If Mid(lblTmp.Name, 12, 2) = i.ToString Then
                            Select Case sTypeChampsFeuilleCON(i)
                                Case "texte"
                                    lblTmp.Text = FBReader.GetValue(i).ToString
                                Case "date"
                                    If FBReader.Item(i) Is System.DBNull.Value Then
                                        lblTmp.Text = ml_string(415, "N/D")
                                        ' The blank string replaces the text set on the line
                                        ' above, so a null date always shows an empty label.
                                        lblTmp.Text = ""
                                    Else
                                        ' Format$ uses the current culture; "d" gives the short
                                        ' date, "t" and "T" the short and long time, and "g" and
                                        ' "G" the date with a short or long time.
                                        lblTmp.Text = Format$(FBReader.GetDateTime(i), "d")
                                    End If
                                Case "heure"
                                    If FBReader.Item(i) Is System.DBNull.Value Then
                                        lblTmp.Text = ""
                                    Else
                                        lblTmp.Text = Format$(FBReader.GetDateTime(i), "t")
                                    End If
                                Case "heure:ss"
                                    If FBReader.Item(i) Is System.DBNull.Value Then
                                        lblTmp.Text = ""
                                    Else
                                        lblTmp.Text = Format$(FBReader.GetDateTime(i), "T")
                                    End If
                                Case "date/heure"
                                    If FBReader.Item(i) Is System.DBNull.Value Then
                                        lblTmp.Text = ""
                                    Else
                                        lblTmp.Text = Format$(FBReader.GetDateTime(i), "g")
                                    End If
                                Case "date/heure:ss"
                                    If FBReader.Item(i) Is System.DBNull.Value Then
                                        lblTmp.Text = ""
                                    Else
                                        lblTmp.Text = Format$(FBReader.GetDateTime(i), "G")
                                    End If
                                Case "chemin_image"
                                    lblTmp.Text = FBReader.GetValue(i).ToString
                                Case "bool"
                                    ' A value of 1 shows the label and 0 or NULL hides it. Any other
                                    ' value leaves its visibility as it was.
                                    If FBReader.Item(i) Is System.DBNull.Value Then
                                        lblTmp.Visible = False
                                    ElseIf CInt(FBReader.GetValue(i)) = 1 Then
                                        lblTmp.Visible = True
                                    ElseIf CInt(FBReader.GetValue(i)) = 0 Then
                                        lblTmp.Visible = False
                                    End If
                            End Select
                            ' Both type names are six letters long, so character 7 gives the
                            ' decimals: "argent2" becomes format "c2", which is currency with two
                            ' decimals, and "nombre0" becomes "n0".
                            If (sTypeChampsFeuilleCON(i) Like "argent*") _
                            Or (sTypeChampsFeuilleCON(i) Like "nombre*") Then
                                If (sTypeChampsFeuilleCON(i) Like "argent*") Then
                                    lblTmp.Text = Format$(FBReader.GetValue(i), "c" & Mid$(sTypeChampsFeuilleCON(i), 7, 1))
                                End If
                                If (sTypeChampsFeuilleCON(i) Like "nombre*") Then
                                    lblTmp.Text = Format$(FBReader.GetValue(i), "n" & Mid$(sTypeChampsFeuilleCON(i), 7, 1))
                                End If
                                lblTmp.TextAlign = Drawing.ContentAlignment.MiddleRight
                            End If
                            ' Each row of sListeRadioButtonsCON holds a field index, a stored
                            ' value and its display text. When several rows match, the last one
                            ' wins, and the loop reuses j.
                            If sTypeChampsFeuilleCON(i) Like "option*" Then
                                For j = 0 To NB_TotalRadioButtonsFeuilleCON - 1
                                    If (sListeRadioButtonsCON(j, 0) = i.ToString) And (sListeRadioButtonsCON(j, 1) = FBReader.GetValue(i).ToString) Then
                                        lblTmp.Text = sListeRadioButtonsCON(j, 2)
                                    End If
                                Next
                            End If
                            ' Leaves the label loop once the first matching label is filled, so
                            ' each field feeds at most one label.
                            GoTo NEXT_I
                        End If
                    Next
                End If
NEXT_I:
                ' The type is compared with the text returned by ml_string for code 416, not with
                ' a fixed string.
                If sTypeChampsFeuilleCON(i) = ml_string(416, "image") Then
                    For Each pTmp In pExistant
                        If Mid$(pTmp.Name, 11, 2) = i.ToString Then
                            ' The previous contact's image is released before the next is loaded.
                            If pTmp.Image IsNot Nothing Then pTmp.Image.Dispose()
                            ' The field holds a file path. If loading fails, the picture box is
                            ' left empty and its Visible setting is not changed.
                            Try
                                pTmp.Image = System.Drawing.Image.FromFile(FBReader.GetString(i))
                                pTmp.Visible = True
                            Catch
                                pTmp.Image = Nothing
                            End Try
                        End If
                    Next
                End If
            Next

            ' The sequence number is read back from the record itself, in the column that follows
            ' the sheet fields.
            NoSeqEnCoursCON = FBReader.GetValue(NB_ChampsFeuilleCON)
            If rbAffichageGrid.Checked Then
                ' In grid mode a positive NoSeqEnCoursCON means RefreshNoSeqCON found a selected
                ' row, so SelectedRows(0) exists here. The text is built from the first selected
                ' row's position plus one and the grid's row count.
                lblRecCntCON.Text = ml_string(393, "Enreg. ") & (iGridCON.SelectedRows(0).Index + 1).ToString & ml_string(394, " de ") & iGridCON.Rows.Count.ToString
            Else
                lblRecCntCON.Text = ""
            End If
        Else
            For Each lblTmp In lblExistant
                ' With no current contact the Tag decides the type: for example a label with Tag 5
                ' whose field 5 is "bool" is hidden, and any other label is cleared.
                If (lblTmp.Name Like "Lbl_Feuille*") And (sTypeChampsFeuilleCON(lblTmp.Tag) <> "bool") Then
                    lblTmp.Text = ""
                ElseIf (lblTmp.Name Like "Lbl_Feuille*") And (sTypeChampsFeuilleCON(lblTmp.Tag) = "bool") Then
                    lblTmp.Visible = False
                End If
            Next

            For Each pTmp In pExistant
                pTmp.Visible = False
            Next

            NoSeqEnCoursCON = 0
            lblRecCntCON.Text = ml_string(395, "Aucun")
        End If

        ' --------------------------------------------------------------------------------------------------------------------------
        ' Bouton supprimer enregistrement
        ' --------------------------------------------------------------------------------------------------------------------------
        If NoSeqEnCoursCON = 0 Then
            ' ModifierCON checks btnModifierCON.Enabled, so disabling it here also blocks editing
            ' by double-click.
            btnSupprimerCON.Enabled = False
            btnModifierCON.Enabled = False
        Else
            btnSupprimerCON.Enabled = True
            btnModifierCON.Enabled = True
        End If

        ' The orders or CR grid is refreshed only when its tab is showing, so that it follows the
        ' new current contact.
        Select Case TabControl1.SelectedTab.Name
            Case "tpCOM"
                RefreshIGridCOM(False, False, False, True, 0, 0, False)
                RefreshNoSeqCOM()
            Case "tpCR"
                RefreshIGridCR(False, False, False, True, 0, 0, False)
                RefreshNoSeqCR()
        End Select

    End Sub

    Private Sub btnAjouterCON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAjouterCON.Click
        AjouterCON()
    End Sub

    ''' <summary>
    ''' A sequence number of 0 and action 2 tell the modal Frm_CONAjoutModif to add a new contact;
    ''' ModifierCON passes action 1 with a real number.
    ''' </summary>
    Public Sub AjouterCON()
        gNoSeqCONEnCours = 0
        gActionCONEnCours = 2
        Frm_CONAjoutModif.ShowDialog()
    End Sub

    Private Sub btnSupprimerCON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSupprimerCON.Click
        Dim iCounter As Integer
        Dim Reponse As String = ""

        Dim NoParrain As Integer

        ' Records the selected rows. Entry (1, n) of iTablSelectedRowsCON holds each selected
        ' row's ctNoSeq and is used for the deletes, and entry (0, n) holds the row index
        ' reselected by RefreshIGridCON.
        RemplirTabl_iTablSelectedRows(NB_SelectedRowsEnCoursCON, iTablSelectedRowsCON, iGridCON, "ctNoSeq")

        ' The question is asked only when rows are selected; with none, the loop below does not
        ' run and only the refresh happens.
        If NB_SelectedRowsEnCoursCON > 0 Then
            ' The MsgBox result is turned into its enum name and compared with the No and Cancel
            ' names.
            Reponse = MsgBox(ml_string(396, "Êtes-vous certain de vouloir supprimer l'(les) enregistrement(s) en cours?"), MsgBoxStyle.YesNo, "MLM Network Marketing Helper").ToString
            Select Case Reponse
                Case MsgBoxResult.No.ToString
                    Exit Sub
                Case MsgBoxResult.Cancel.ToString
                    Exit Sub
            End Select
        End If

        For iCounter = 0 To NB_SelectedRowsEnCoursCON - 1
            ' The deleted contact's own sponsor is read before the delete, and its direct recruits
            ' are moved up to it: if A sponsors B and B sponsors C, deleting B makes A the sponsor
            ' of C.
            NoParrain = RetUneValeurDBase("ctNoParrain", "Contact", "WHERE ctNoSeq = " & iTablSelectedRowsCON(1, iCounter).ToString, "INT")
            ExecuteQuery("UPDATE Contact SET ctNoParrain = " & NoParrain.ToString & " WHERE ctNoParrain = " & iTablSelectedRowsCON(1, iCounter).ToString)

            ' The contact row is removed first, and then its rows in Commandes, Alertes,
            ' ContactRappel and Rappel_Log are removed by contact number.
            ExecuteQuery("DELETE FROM CONTACT WHERE ctNoSeq = " & iTablSelectedRowsCON(1, iCounter))
            ExecuteQuery("DELETE FROM Commandes WHERE COMNOCONTACT = " & iTablSelectedRowsCON(1, iCounter))
            ExecuteQuery("DELETE FROM Alertes WHERE alNOCONTACT = " & iTablSelectedRowsCON(1, iCounter))
            ExecuteQuery("DELETE FROM ContactRappel WHERE crNOCONTACT = " & iTablSelectedRowsCON(1, iCounter))
            ExecuteQuery("DELETE FROM Rappel_Log WHERE rlNOCONTACT = " & iTablSelectedRowsCON(1, iCounter))
        Next
        ' Reloads the grid and recomputes the current contact so the sheet and buttons no longer
        ' refer to deleted rows.
        RefreshIGridCON(False, False, False, True, 0, 0, False)
        RefreshNoSeqCON()
    End Sub

    Public Sub RefreshNoSeqCON()
        ' ------------------------------------------------------------------------------------------
        ' Déterminer No. Séquence en cours
        ' ------------------------------------------------------------------------------------------
        If rbAffichageGrid.Checked Then
            ' In grid mode the first row is selected when nothing is selected, unless a header
            ' click is in progress.
            If iGridCON.Rows.Count > 0 And iGridCON.SelectedRows.Count = 0 And bHeadClickEnCours = False Then
                iGridCON.Rows(0).Selected = True
            End If

            ' The flag is cleared on every call, so a header click suppresses only one automatic
            ' selection.
            bHeadClickEnCours = False

            If iGridCON.SelectedRows.Count > 0 Then
                ' A selected row whose ctNoSeq cell is null gives 0, which means no current
                ' contact.
                If iGridCON.SelectedRows(0).Cells("ctNoSeq").Value Is System.DBNull.Value Then
                    NoSeqEnCoursCON = 0
                Else
                    NoSeqEnCoursCON = iGridCON.SelectedRows(0).Cells("ctNoSeq").Value
                End If
            Else
                NoSeqEnCoursCON = 0
            End If
        Else
            bHeadClickEnCours = False
            Try
                ' In tree mode the node's Tag holds the contact number. A missing node or a Tag
                ' that cannot be compared raises an exception that ends up as 0.
                If TreeView1.SelectedNode.Tag > 0 Then
                    NoSeqEnCoursCON = TreeView1.SelectedNode.Tag
                Else
                    NoSeqEnCoursCON = 0
                End If
            Catch ex As Exception
                NoSeqEnCoursCON = 0
            End Try
        End If

        ' When the reports tab is open, the report is run again for the newly current contact.
        If TabControl1.SelectedTab.Name = "tpRapports" Then
            LanceImpression(True, True)
        End If

    End Sub

    Private Sub iGridCON_CellDoubleClick(ByVal sender As System.Object, ByVal e As TenTec.Windows.iGridLib.iGCellDoubleClickEventArgs) Handles iGridCON.CellDoubleClick
        ' The key of the double-clicked column is stored as the field to edit before the edit
        ' dialog opens.
        gChampsAModifier = iGridCON.Cols(e.ColIndex).Key
        ModifierCON()
    End Sub

    Public Sub UpdDGVEtatCON(Optional ByVal NoRowCON As Integer = -1)

    End Sub

    Private Sub iGridCON_ColumnWidthChanged(ByVal sender As System.Object, ByVal e As TenTec.Windows.iGridLib.iGColWidthEventArgs) Handles iGridCON.ColWidthEndChange
        ' ------------------------------------------------------------------------------------------
        ' Routine de sauvegarde de la largeur de chaque colonne
        ' ------------------------------------------------------------------------------------------
        Dim i As Integer

        ' Only the resized column is stored, both in the grid's width table and in the shared file
        ' table at IndexDepartFichFrm_MainGridCON + i; for example, with an offset of 20, column 3
        ' goes to slot 23. Columns at or beyond NBColFrm_MainGridCON are not saved.
        For i = 0 To NBColFrm_MainGridCON - 1
            If e.ColIndex = i Then
                g1LColFrm_MainGridCON(i) = iGridCON.Cols(i).Width
                gTablFichierLargCol(IndexDepartFichFrm_MainGridCON + i) = g1LColFrm_MainGridCON(i)
            End If
        Next

        ' The whole shared width table is written out after each resize.
        WriteFile(sCheminApplicationDataFolder & "\MLMHelper\cfglargcol.cfg", gTablFichierLargCol)

    End Sub

    ''' <summary>
    ''' Reloads or only restyles the contact grid, then selects rows according to the flags in this
    ''' order: the saved rows, the last row, the first row, a row index and then a sequence number.
    ''' Each of these adds to any selection already made. It ends by refreshing the sheet.
    ''' </summary>
    Public Sub RefreshIGridCON(Optional ByVal bPointeSurEnregModifie As Boolean = False, Optional ByVal bPointeSurDernierEnreg As Boolean = False, Optional ByVal bPointeSurPremierEnreg As Boolean = False, Optional ByVal bMiseEnFormeVisuelle As Boolean = False, Optional ByVal NoRowAPointer As Integer = 0, Optional ByVal NoSeqAPointer As Integer = 0, Optional ByVal RefreshVisuelOnly As Boolean = False)
        ' ------------------------------------------------------------------------------------------
        ' MAJ IGridCON 
        ' ------------------------------------------------------------------------------------------
        Dim i As Integer
        Dim NoSeq As String = "ctNoSeq"

        If Not RefreshVisuelOnly Then
            Dim dataTableContacts As DataTable = New DataTable()

            ' The select order fixes the column indexes used below: 0 is ctLevel, 1 is
            ' TypeContact, 7 is ctNomUsager, 9 is the join date, 15 is ctCourriel and 16 to 19 are
            ' ctType, ctInactif, Contact and ctNoSeq. A ctType outside 1 to 4 gives a null
            ' TypeContact.
            FillDataGrid(dataTableContacts, "SELECT ctLevel, " _
                       & "(CASE WHEN ctType = 1 THEN '" & sSTR_Prospect & "' WHEN ctType = 2 THEN '" & sSTR_Downline & "' WHEN ctType = 3 THEN '" & sSTR_Upline & "' WHEN ctType = 4 THEN '" & sSTR_Autres & "' end) " _
                       & "AS TypeContact, " _
                       & "ctNomCIE, ctPrenom1, ctNom1, ctPrenom2, ctNom2, ctNomUsager, " _
                       & gsParrain & " AS Parrain" _
                       & ", CTDATEADHESION, ctTelephone1, ctPays, ctProvince, ctVille, ctAdresse1, ctCourriel, ctType, ctInactif, " _
                       & gsContact & " AS Contact" _
                       & ", ctNoSeq FROM Contact " & RetClauseWHERE(), "")
            iGridCON.FillWithData(dataTableContacts)
        End If

        With iGridCON
            ' Whole rows are selected, the grid is read-only, and several rows can be selected for
            ' deletion.
            .RowMode = True
            .RowSelectionInCellMode = TenTec.Windows.iGridLib.iGRowSelectionInCellModeTypes.DisplayCell
            .ReadOnly = True
            .SelectionMode = iGSelectionMode.MultiExtended

            If bMiseEnFormeVisuelle Or RefreshVisuelOnly Then
                ' NB: bMiseEnFormeVisuelle est toujours à true
                ' RefreshVisuelOnly à true seulement quand on veut seulement rafraîchir les propriétés visuelles du grid
                '     et ne pas rafraîchir son contenu.

                .Header.Cells(0, 0).Value = ml_string(306, "Niveau")
                ' The header indexes follow the select order above, so a change to that query must
                ' be matched here.
                .Header.Cells(0, 1).Value = ml_string(387, "Type contact")
                .Header.Cells(0, 2).Value = ml_string(388, "Nom d'entreprise")
                .Header.Cells(0, 3).Value = ml_string(389, "Prénom")
                .Header.Cells(0, 4).Value = ml_string(390, "Nom")
                .Header.Cells(0, 5).Value = ml_string(417, "Prénom (conjoint(e))")
                .Header.Cells(0, 6).Value = ml_string(418, "Nom (conjoint(e))")
                .Header.Cells(0, 7).Value = ml_string(367, "Id. contact")
                .Header.Cells(0, 8).Value = ml_string(366, "Parrain")
                .Header.Cells(0, 9).Value = ml_string(365, "Date d'adhésion")
                .Header.Cells(0, 10).Value = ml_string(364, "Téléphone")
                .Header.Cells(0, 11).Value = ml_string(419, "Pays")
                .Header.Cells(0, 12).Value = ml_string(420, "Province/État")
                .Header.Cells(0, 13).Value = ml_string(421, "Ville")
                .Header.Cells(0, 14).Value = ml_string(72, "Adresse")
                .Header.Cells(0, 15).Value = ml_string(95, "Courriel")

                ' The level is shown as a whole number with digit grouping and the join date in
                ' short date format, both aligned to the right.
                .Cols(0).CellStyle.FormatString = "{0:n0}"
                .Cols(0).CellStyle.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleRight
                .Cols(9).CellStyle.FormatString = "{0:d}"
                .Cols(9).CellStyle.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleRight

                ' On cache les colonnes qui ne devraient pas être visibles
                .Cols(16).Visible = False
                ' Columns 16 to 19 are hidden first, but the loop below then sets the width and
                ' visibility of every column below NBColFrm_MainGridCON from the saved settings,
                ' where "1" means shown.
                .Cols(17).Visible = False
                .Cols(18).Visible = False
                .Cols(19).Visible = False

                ' Sélection des colonnes à afficher et on ajuste la largeur
                For i = 0 To NBColFrm_MainGridCON - 1
                    .Cols(i).Width = g1LColFrm_MainGridCON(i)
                    If g1AffColFrm_MainGridCON(i) = "1" Then
                        .Cols(i).Visible = True
                    Else
                        .Cols(i).Visible = False
                    End If
                Next
            End If

            ' Grouping runs after each load or restyle so the rows stay grouped by contact type.
            GroupIGridCON()

            If bPointeSurEnregModifie Then
                For i = 0 To NB_SelectedRowsEnCoursCON - 1
                    ' The rows are reselected by the indexes saved before the refresh, so they
                    ' point at the same positions, not necessarily the same contacts.
                    .Rows(iTablSelectedRowsCON(0, i)).Selected = True
                Next
            End If

            If bPointeSurDernierEnreg Then
                .Rows(.Rows.Count - 1).Selected = True
            End If

            If bPointeSurPremierEnreg And .Rows.Count > 0 Then
                .Rows(0).Selected = True
            End If

            ' A value of 0 means no request, so row 0 cannot be targeted this way. An index past
            ' the end is clamped, for example 50 with 10 rows selects row 9.
            If NoRowAPointer > 0 And .Rows.Count > 0 Then
                If NoRowAPointer <= .Rows.Count - 1 Then
                    .Rows(NoRowAPointer).Selected = True
                Else
                    .Rows(.Rows.Count - 1).Selected = True
                End If
            End If

            ' Group rows and rows with a null ctNoSeq are skipped; the first row holding the
            ' number is selected and scrolled into view.
            If NoSeqAPointer > 0 And .Rows.Count > 0 Then
                For i = 0 To .Rows.Count - 1
                    If .Rows(i).Type = iGRowType.Normal And Not .Rows(i).Cells(NoSeq).Value Is System.DBNull.Value Then
                        If CInt(.Rows(i).Cells(NoSeq).Value) = NoSeqAPointer Then
                            .Rows(i).Selected = True
                            .Rows(i).EnsureVisible()
                            Exit For
                        End If
                    End If
                Next
            End If

            ' In Arbre the tree is rebuilt on the contact just pointed at (none: the sponsor node).
            If rbAffichageTree.Checked And Not RefreshVisuelOnly Then
                ' In tree mode the tree is rebuilt around the contact just pointed at.
                NoSeqEnCoursCON = NoSeqAPointer
                RefreshTreeView()
            End If
            ' RefreshFeuille recomputes the current contact from the new selection through
            ' RefreshNoSeqCON.
            RefreshFeuille()
            UpdDGVEtatCON()
        End With

    End Sub

    ''' <summary>
    ''' Groups the contact grid rows by the TypeContact column, which holds the type text built in
    ''' the load query.
    ''' </summary>
    Public Sub GroupIGridCON()
        ' ------------------------------------------------------------------------------------------
        ' Groupement des résultats
        ' ------------------------------------------------------------------------------------------
        iGridCON.GroupObject.Add("TypeContact")
        iGridCON.Group()
    End Sub

    ''' <summary>
    ''' Clears any subtotals on the contact grid, then shows them inside the cells of columns 1 to
    ''' 17.
    ''' </summary>
    Private Sub AdjustSubtotalsCON()
        ' ------------------------------------------------------------------------------------------
        ' Ajuste les sous-totaux
        ' ------------------------------------------------------------------------------------------
        iGSubtotalManager.HideSubtotals(iGridCON)
        iGSubtotalManager.ShowSubtotalsInCells = True
        iGSubtotalManager.ShowSubtotals(iGridCON, {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17})
    End Sub

    ''' <summary>
    ''' Opens the edit dialog for the current contact, but only when the modify button is enabled
    ''' and a contact is current.
    ''' </summary>
    Public Sub ModifierCON()
        If Not btnModifierCON.Enabled Then
            Exit Sub
        End If
        If NoSeqEnCoursCON = 0 Then
            MsgBox(ml_string(401, "Vous devez sélectionner un enregistrement!"), MsgBoxStyle.Exclamation, ml_string(378, "Attention!")).ToString()
            Exit Sub
        End If

        ' The selected rows are recorded before the dialog opens so a later refresh with
        ' bPointeSurEnregModifie can reselect them.
        RemplirTabl_iTablSelectedRows(NB_SelectedRowsEnCoursCON, iTablSelectedRowsCON, iGridCON, "ctNoSeq")

        gNoSeqCONEnCours = NoSeqEnCoursCON
        gActionCONEnCours = 1
        If gNoSeqCONEnCours > 0 Then
            ' bProvFrm_Main is true only while the dialog is open.
            bProvFrm_Main = True
            Frm_CONAjoutModif.ShowDialog()
            bProvFrm_Main = False
        End If

    End Sub

    Private Sub btnModifierCON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModifierCON.Click
        ModifierCON()
    End Sub

    Private Sub btnShowBLP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowBLP.Click, btnPrintBLP.Click
        ' Preview (Aperçu) or print dialog (Imprimer) of the selected contact's orders, grouped under the contact like report 4.
        If NoSeqEnCoursCON = 0 Then
            MsgBox(ml_string(401, "Vous devez sélectionner un enregistrement!"), MsgBoxStyle.Exclamation, ml_string(378, "Attention!"))
            Exit Sub
        End If
        ' Clicking btnShowBLP passes True, and clicking btnPrintBLP passes False. Orders are
        ' limited to the current contact through the extra condition.
        PrintCommandes(" AND comNoContact = " & NoSeqEnCoursCON, sender Is btnShowBLP, "", "")
    End Sub

End Class
