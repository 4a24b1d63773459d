''' <summary>
''' Lets the user pick which columns of one of ten named data grids are shown, using a fixed set of
''' 32 check boxes. GestionColonnes must run first: it stores the grid name and column count, loads
''' each box from that grid's global "1"/"0" flag array, and labels and shows one box per column.
''' The save handler reads the boxes back into the same flag array in the same column order. It also
''' copies each flag into the shared gTablFichierAffCol table at that grid's starting index, then
''' writes the whole table to the settings file before closing. Cancel closes without touching the
''' global flags.
''' </summary>
Public Class Frm_GestionAffColonnes
    Public NBColEnCours As Integer

    ' les chcke boxs des colonnes d'affichage
    Public chkColonnes As New List(Of CheckBox)

    Public gTablValColEnCours() As Object
    ''' <summary>
    ''' Grid name from the last GestionColonnes call; the save handler uses it to pick which flag
    ''' array and which block of gTablFichierAffCol to update.
    ''' </summary>
    Dim sGridEnCoursLocal As String
    ''' <summary>
    ''' Column count from the last GestionColonnes call; it bounds both loops. If the form is saved
    ''' before GestionColonnes runs, it stays 0 and no flag changes.
    ''' </summary>
    Dim NBColEnCoursLocal As Integer

    ''' <summary>
    ''' The column count must be at most 32, the number of boxes FillChkColonnes collects, or
    ''' chkColonnes(k) goes out of range. sTitreChampsGrid is indexed by the same k as the boxes.
    ''' </summary>
    Public Sub GestionColonnes(ByVal sGridEnCours As String, ByVal NBColEnCours As Integer, Optional ByVal sTitreChampsGrid As Array = Nothing, Optional ByVal FeuilleProvenance As Form = Nothing)
        Dim k As Integer
        
        sGridEnCoursLocal = sGridEnCours
        NBColEnCoursLocal = NBColEnCours

        ' Rebuilds the box list before indexing it, so chkColonnes(k) is the box for column k.
        FillChkColonnes()

        For k = 0 To NBColEnCoursLocal - 1

            ' A grid name matching no Case leaves each box's checked state as it was, though the
            ' box is still labelled and shown below.
            Select Case sGridEnCoursLocal

                Case "Frm_MainGridCON"
                    ' Only the exact string "1" checks the box; "0", an empty string or any other
                    ' value leaves it unchecked.
                    If g1AffColFrm_MainGridCON(k) = "1" Then
                        chkColonnes(k).Checked = True
                    Else
                        chkColonnes(k).Checked = False
                    End If


                Case "Frm_MainGridCOM"

                    If g2AffColFrm_MainGridCOM(k) = "1" Then
                        chkColonnes(k).Checked = True
                    Else
                        chkColonnes(k).Checked = False
                    End If

                Case "Frm_MainGridCR"

                    If g3AffColFrm_MainGridCR(k) = "1" Then
                        chkColonnes(k).Checked = True
                    Else
                        chkColonnes(k).Checked = False
                    End If

                Case "Frm_Courriels"

                    If g4AffColFrm_Courriels(k) = "1" Then
                        chkColonnes(k).Checked = True
                    Else
                        chkColonnes(k).Checked = False
                    End If

                Case "Frm_RappelsMaitre"

                    If g5AffColFrm_RappelsMaitre(k) = "1" Then
                        chkColonnes(k).Checked = True
                    Else
                        chkColonnes(k).Checked = False
                    End If


                Case "Frm_GroupeRappelsGridListesRappels"

                    If g6AffColFrm_ListeRappelsGridListesRappels(k) = "1" Then
                        chkColonnes(k).Checked = True
                    Else
                        chkColonnes(k).Checked = False
                    End If

                Case "Frm_GroupeRappelsGridRappels"

                    If g7AffColFrm_ListeRappelsGridRappels(k) = "1" Then
                        chkColonnes(k).Checked = True
                    Else
                        chkColonnes(k).Checked = False
                    End If

                Case "Frm_Alertes"

                    If g8AffColFrm_Alertes(k) = "1" Then
                        chkColonnes(k).Checked = True
                    Else
                        chkColonnes(k).Checked = False
                    End If

                Case "Frm_Commandes"

                    If g9AffColFrm_Commandes(k) = "1" Then
                        chkColonnes(k).Checked = True
                    Else
                        chkColonnes(k).Checked = False
                    End If


                Case "Frm_Revenus"

                    If g10AffColFrm_Revenus(k) = "1" Then
                        chkColonnes(k).Checked = True
                    Else
                        chkColonnes(k).Checked = False
                    End If

            End Select
            ' Labels box k with title k, so box order, title order and flag order must agree.
            chkColonnes(k).Text = sTitreChampsGrid(k)
            ' Only boxes 0 to NBColEnCours - 1 are made visible here.
            chkColonnes(k).Visible = True
        Next k
    End Sub
    ''' <summary>
    ''' Fills chkColonnes with the 32 designer check boxes in numeric order, so list index k is box
    ''' chkColonneK.
    ''' </summary>
    Public Sub FillChkColonnes()

        ' Clear keeps repeated calls from appending the boxes again and shifting nothing past
        ' index 31.
        chkColonnes.Clear()

        chkColonnes.Add(chkColonne0)
        chkColonnes.Add(chkColonne1)
        chkColonnes.Add(chkColonne2)
        chkColonnes.Add(chkColonne3)
        chkColonnes.Add(chkColonne4)
        chkColonnes.Add(chkColonne5)
        chkColonnes.Add(chkColonne6)
        chkColonnes.Add(chkColonne7)
        chkColonnes.Add(chkColonne8)
        chkColonnes.Add(chkColonne9)

        chkColonnes.Add(chkColonne10)
        chkColonnes.Add(chkColonne11)
        chkColonnes.Add(chkColonne12)
        chkColonnes.Add(chkColonne13)
        chkColonnes.Add(chkColonne14)
        chkColonnes.Add(chkColonne15)
        chkColonnes.Add(chkColonne16)
        chkColonnes.Add(chkColonne17)
        chkColonnes.Add(chkColonne18)
        chkColonnes.Add(chkColonne19)

        chkColonnes.Add(chkColonne20)
        chkColonnes.Add(chkColonne21)
        chkColonnes.Add(chkColonne22)
        chkColonnes.Add(chkColonne23)
        chkColonnes.Add(chkColonne24)
        chkColonnes.Add(chkColonne25)
        chkColonnes.Add(chkColonne26)
        chkColonnes.Add(chkColonne27)
        chkColonnes.Add(chkColonne28)
        chkColonnes.Add(chkColonne29)

        chkColonnes.Add(chkColonne30)
        chkColonnes.Add(chkColonne31)


    End Sub

    ''' <summary>
    ''' Writes each box's state back as "1" or "0" into the selected grid's global flag array,
    ''' mirrors it into gTablFichierAffCol, then saves and closes. For example, on Frm_Alertes with
    ''' box 3 checked, g8AffColFrm_Alertes(3) becomes "1", and so does gTablFichierAffCol(3 +
    ''' IndexDepartFichFrm_Alertes).
    ''' </summary>
    Private Sub btnEnregistrer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnregistrer.Click
        Dim k As Integer

        For k = 0 To NBColEnCoursLocal - 1

            Select Case sGridEnCoursLocal


                Case "Frm_MainGridCON"

                    ' The global array is updated first, so open grids that read it see the change
                    ' even before the file is reread.
                    If chkColonnes(k).Checked = True Then
                        ' Frm_MainGridCON adds no start index, so its column k goes straight to
                        ' gTablFichierAffCol(k).
                        g1AffColFrm_MainGridCON(k) = "1"
                    Else
                        g1AffColFrm_MainGridCON(k) = "0"
                    End If
                    ' Each grid owns a block of gTablFichierAffCol starting at a fixed offset: CON
                    ' 0, COM 30, CR 39, Courriels 46, RappelsMaitre 58, ListesRappels 72,
                    ' GridRappels 87, Alertes 100, Commandes 122, Revenus 139. Column k is stored
                    ' at offset + k, so column 2 of Frm_Commandes lands at 124.
                    gTablFichierAffCol(k) = g1AffColFrm_MainGridCON(k)
                Case "Frm_MainGridCOM"

                    If chkColonnes(k).Checked = True Then
                        g2AffColFrm_MainGridCOM(k) = "1"
                    Else
                        g2AffColFrm_MainGridCOM(k) = "0"
                    End If
                    ' NBColEnCours must not exceed the gap to the next grid's offset, here 39 - 30
                    ' = 9 columns for COM, or the loop writes into the next grid's block.
                    gTablFichierAffCol(k + IndexDepartFichFrm_MainGridCOM) = g2AffColFrm_MainGridCOM(k)

                Case "Frm_MainGridCR"

                    If chkColonnes(k).Checked = True Then
                        g3AffColFrm_MainGridCR(k) = "1"
                    Else
                        g3AffColFrm_MainGridCR(k) = "0"
                    End If
                    gTablFichierAffCol(k + IndexDepartFichFrm_MainGridCR) = g3AffColFrm_MainGridCR(k)

                Case "Frm_Courriels"

                    If chkColonnes(k).Checked = True Then
                        g4AffColFrm_Courriels(k) = "1"
                    Else
                        g4AffColFrm_Courriels(k) = "0"
                    End If
                    gTablFichierAffCol(k + IndexDepartFichFrm_Courriels) = g4AffColFrm_Courriels(k)


                Case "Frm_RappelsMaitre"

                    If chkColonnes(k).Checked = True Then
                        g5AffColFrm_RappelsMaitre(k) = "1"
                    Else
                        g5AffColFrm_RappelsMaitre(k) = "0"
                    End If
                    gTablFichierAffCol(k + IndexDepartFichFrm_RappelsMaitre) = g5AffColFrm_RappelsMaitre(k)


                Case "Frm_GroupeRappelsGridListesRappels"

                    If chkColonnes(k).Checked = True Then
                        g6AffColFrm_ListeRappelsGridListesRappels(k) = "1"
                    Else
                        g6AffColFrm_ListeRappelsGridListesRappels(k) = "0"
                    End If
                    gTablFichierAffCol(k + IndexDepartFichFrm_ListeRappelsGridListesRappels) = g6AffColFrm_ListeRappelsGridListesRappels(k)


                Case "Frm_GroupeRappelsGridRappels"

                    If chkColonnes(k).Checked = True Then
                        g7AffColFrm_ListeRappelsGridRappels(k) = "1"
                    Else
                        g7AffColFrm_ListeRappelsGridRappels(k) = "0"
                    End If
                    gTablFichierAffCol(k + IndexDepartFichFrm_ListeRappelsGridRappels) = g7AffColFrm_ListeRappelsGridRappels(k)


                Case "Frm_Alertes"

                    If chkColonnes(k).Checked = True Then
                        g8AffColFrm_Alertes(k) = "1"
                    Else
                        g8AffColFrm_Alertes(k) = "0"
                    End If
                    gTablFichierAffCol(k + IndexDepartFichFrm_Alertes) = g8AffColFrm_Alertes(k)


                Case "Frm_Commandes"

                    If chkColonnes(k).Checked = True Then
                        g9AffColFrm_Commandes(k) = "1"
                    Else
                        g9AffColFrm_Commandes(k) = "0"
                    End If
                    gTablFichierAffCol(k + IndexDepartFichFrm_Commandes) = g9AffColFrm_Commandes(k)


                Case "Frm_Revenus"

                    If chkColonnes(k).Checked = True Then
                        g10AffColFrm_Revenus(k) = "1"
                    Else
                        g10AffColFrm_Revenus(k) = "0"
                    End If
                    gTablFichierAffCol(k + IndexDepartFichFrm_Revenus) = g10AffColFrm_Revenus(k)


            End Select
        Next k

        ' The whole table is written, including every other grid's block, so those settings are
        ' saved with whatever values they hold in memory.
        WriteFile(sCheminApplicationDataFolder & "\MLMHelper\cfgaffcol.cfg", gTablFichierAffCol)


        ' Close comes before Dispose so the close runs on a live form. The instance can't be shown
        ' again after this.
        Me.Close()
        Me.Dispose()

    End Sub

    
  
    Private Sub Frm_GestionAffColonnes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Discards any box changes: the global flag arrays and the settings file are only written by
    ''' the save handler.
    ''' </summary>
    Private Sub btnAnnuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnuler.Click
        Me.Close()
        Me.Dispose()
    End Sub
End Class
