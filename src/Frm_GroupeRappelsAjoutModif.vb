Option Explicit On

Imports System.Data.OleDb

''' <summary>
''' Add or edit dialog for one reminder group. gActionEnCours is 1 to edit the row gNoSeqEnCours
''' and 2 to insert a new one; saving refreshes Frm_GroupeRappels on the saved group.
''' </summary>
Partial Public Class Frm_GroupeRappelsAjoutModif

    ''' <summary>
    ''' Set by RetQueryINSERTINTO to the key read back after the insert. Enregistrer uses it to
    ''' point the group list at the new row.
    ''' </summary>
    Dim NouvNoSeq As Integer = 0

    ' Field i is shown in Txt_Feuille{i}; see RemplirTabl_sValEnCoursChampsEditable.
    Public Const NB_ChampsEditable As Integer = 3

    ''' <summary>
    ''' These are parallel arrays indexed by field number 0 to 2. They are re-created each time the
    ''' form is shown; sValEnCoursChampsEditable is passed to the value-list helpers when saving.
    ''' </summary>
    Public sChampsEditable() As String
    Public sTypeChampsEditable() As String
    Public sTypeControleChampsEditable() As String
    Public sValEnCoursChampsEditable() As String

    ''' <summary>
    ''' With 0, the ReDim calls with upper bound -1 create empty arrays, so the helpers receive
    ''' empty arrays rather than Nothing.
    ''' </summary>
    Public Const NB_ChampsSpeciaux As Integer = 0

    Public sNomChampsSpeciaux() As String
    Public sValChampsSpeciaux() As String
    Public sTypeChampsSpeciaux() As String

    Public sTable As String = "GroupeRappel"
    Public sTableSeule As String = "GroupeRappel"
    Public sChampsRef As String = "grNoSeq"

    Dim FBReader As OleDbDataReader

    Public CasesTexte As New List(Of System.Windows.Forms.TextBox)
    Public DateTimePicks As New List(Of System.Windows.Forms.DateTimePicker)
    Public ComboBoxes As New List(Of System.Windows.Forms.ComboBox)

    ''' <summary>
    ''' Only text boxes named Txt_Feuille* are collected. DateTimePicks and ComboBoxes stay empty
    ''' and are passed to SetFocusControle as is.
    ''' </summary>
    Sub FillListeControles()
        CasesTexte.Clear()
        For Each Ctl As Control In Me.Controls
            If TypeOf (Ctl) Is TextBox And Ctl.Name Like "Txt_Feuille*" Then
                CasesTexte.Add(CType(Ctl, TextBox))
            End If
        Next
    End Sub

    Sub LoadDataFeuille()
        Dim i As Integer

        If gActionEnCours = 1 Then

            ' FormatChampsDBase reads reader column i for field i, so the query must list the
            ' fields in the order of sChampsEditable.
            LectureFBReader(FBReader, RetQuerySelonNoSeq(gNoSeqEnCours, NB_ChampsEditable, sChampsEditable, sTable, sChampsRef), Nothing)
            FBReader.Read()

            For i = 0 To NB_ChampsEditable - 1
                For Each Txt As TextBox In CasesTexte
                    ' Field i is matched to its box by name; field 2, grNote, goes to
                    ' Txt_Feuille2.
                    If Txt.Name = "Txt_Feuille" & i.ToString Then
                        Txt.Text = FormatChampsDBase(sTypeChampsEditable(i), FBReader, i, "")
                        FormatString(Txt, sTypeChampsEditable(i))
                        Exit For
                    End If
                Next
            Next
            FBReader.Close()

        ElseIf gActionEnCours = 2 Then

            ' Add mode clears every box so no text remains from an earlier edit.
            For Each Txt As TextBox In CasesTexte
                Txt.Text = ""
            Next

        End If

    End Sub

    Function RetQueryINSERTINTO() As String

        Dim sQuery As String

        sQuery = "INSERT INTO " & sTableSeule & " (" & RetListeChamps(NB_ChampsEditable, sChampsEditable, sTypeChampsEditable, "", True) & ") VALUES(" & RetListeValuesINSERT(Me, NB_ChampsEditable, NB_ChampsSpeciaux, sTypeChampsEditable, sValEnCoursChampsEditable, sValChampsSpeciaux) & ")"
        ExecuteQuery(sQuery)

        ' The new key is the largest grNoSeq after the insert.
        LectureFBReader(FBReader, "SELECT MAX(" & sChampsRef & ") FROM " & sTableSeule, Nothing)
        FBReader.Read()
        NouvNoSeq = CType(FBReader.GetValue(0), Integer)
        FBReader.Close()

        Return sQuery

    End Function

    Function RetQueryUPDATE() As String

        Dim sQuery As String

        ' The field list is built from the boxes, and the group key is passed as the query
        ' parameter.
        sQuery = "UPDATE  " & sTable & " SET  " & RetListeValuesUPDATE(Me, sChampsEditable, NB_ChampsEditable, NB_ChampsSpeciaux, sTypeChampsEditable, sValEnCoursChampsEditable, sValChampsSpeciaux, sNomChampsSpeciaux) & " WHERE " & sChampsRef & " = ?"
        ExecuteQueryValeurs(sQuery, gNoSeqEnCours)

        Return sQuery

    End Function

    Sub Enregistrer()

        ' Any action other than 1 or 2 saves nothing and only closes the form.
        If gActionEnCours = 1 Then
            RetQueryUPDATE()
            Frm_GroupeRappels.RefreshGrid(True, False, False, False, 0, gNoSeqEnCours)
        ElseIf gActionEnCours = 2 Then
            RetQueryINSERTINTO()
            Frm_GroupeRappels.RefreshGrid(True, False, False, False, 0, NouvNoSeq)
        End If

        Me.Close()
        ' Disposing the default instance means the next use of Frm_GroupeRappelsAjoutModif gets a
        ' fresh form.
        Me.Dispose()

    End Sub

    Private Sub Frm_GroupeRappelsAjoutModif_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Focus is set each time the form is activated, using the same field arrays and control
        ' lists as loading.
        SetFocusControle(Txt_Feuille0, NB_ChampsEditable, sChampsEditable, sTypeControleChampsEditable, gActionEnCours, CasesTexte, DateTimePicks, ComboBoxes)
    End Sub

    Private Sub Frm_GroupeRappelsAjoutModif_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged

        If Me.Visible Then

            ReDim sChampsEditable(NB_ChampsEditable - 1)
            ReDim sTypeChampsEditable(NB_ChampsEditable - 1)
            ReDim sTypeControleChampsEditable(NB_ChampsEditable - 1)
            ReDim sValEnCoursChampsEditable(NB_ChampsEditable - 1)

            ReDim sNomChampsSpeciaux(NB_ChampsSpeciaux - 1)
            ReDim sValChampsSpeciaux(NB_ChampsSpeciaux - 1)
            ReDim sTypeChampsSpeciaux(NB_ChampsSpeciaux - 1)

            FillListeControles()

            sChampsEditable(0) = "grCode"
            sChampsEditable(1) = "grDescr"
            sChampsEditable(2) = "grNote"

            ' All three fields are plain text shown in text boxes.
            For i As Integer = 0 To NB_ChampsEditable - 1
                sTypeChampsEditable(i) = "texte"
                sTypeControleChampsEditable(i) = "case_texte"
            Next

            LoadDataFeuille()

        End If

    End Sub

    Private Sub Frm_GroupeRappelsAjoutModif_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' KeyPreview is on: Enter saves, except in the note where it starts a new line.
        If e.KeyChar = Chr(Keys.Enter) And Not (Txt_Feuille2.Focused) Then
            Enregistrer()
        End If
    End Sub

    Private Sub btnEnregistrer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnregistrer.Click
        Enregistrer()
    End Sub

    Private Sub btnAnnuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnuler.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub Txt_Feuille0_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt_Feuille0.Enter, Txt_Feuille1.Enter, Txt_Feuille2.Enter
        ' sender is late-bound here, so the property is resolved at run time. Each box is
        ' highlighted while it has focus and reset to white on Leave.
        sender.backcolor = Color.LightGoldenrodYellow
    End Sub

    Private Sub Txt_Feuille0_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt_Feuille0.Leave, Txt_Feuille1.Leave, Txt_Feuille2.Leave
        sender.backcolor = Color.White
    End Sub

End Class
