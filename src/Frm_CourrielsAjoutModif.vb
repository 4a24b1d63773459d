Option Explicit On

Imports System.Data.OleDb

Partial Public Class Frm_CourrielsAjoutModif

    Public NoCONEnCours As Integer

    ''' <summary>
    ''' Only the declaration is shown here; none of the methods below read or write this flag.
    ''' </summary>
    Dim bEscAJour As Boolean
    Dim ValInitEsc As Double
    ''' <summary>
    ''' Set to True at the end of VisibleChanged, once the field definitions are in place and
    ''' LoadDataFeuille has filled the controls.
    ''' </summary>
    Dim bFormLoadFini As Boolean = False

    Dim bDontDoChange As Boolean

    Public NoProjetEnCours As Integer

    ''' <summary>
    ''' Holds the value each editable field starts with in add mode (gActionCOEnCours = 2), indexed
    ''' like sChampsEditable. It is re-dimensioned every time the form becomes visible, and both
    ''' defaults are set to an empty string there.
    ''' </summary>
    Public sValAjoutParDefautChampsEditable() As String

    Dim FeuilleAppelante As New Frm_Main
    ''' <summary>
    ''' Points to Frm_Main or Frm_Courriels, depending on which bProvFrm_ flag is set when the form
    ''' is shown; it stays as it was if neither flag is set.
    ''' </summary>
    Dim FeuilleProvenance As Object
    ''' <summary>
    ''' Receives the coNoSeq of the row just inserted by RetQueryINSERTINTO. Enregistrer then uses
    ''' it to refresh the Frm_Courriels grid or hands it back through gNoCOSelEnCours.
    ''' </summary>
    Dim NouvNoSeq As Integer = 0

    ''' <summary>
    ''' Sizes all the sChampsEditable-style parallel arrays. Field index i also names its control
    ''' (Txt_Feuille0, Txt_Feuille1) and is the column position read from FBReader in edit mode.
    ''' </summary>
    Public Const NB_ChampsEditable As Integer = 2

    ''' <summary>
    ''' Parallel arrays sharing the same index: column name, title, data type such as "texte" or
    ''' "date", control kind such as "case_texte", and the value currently being edited.
    ''' </summary>
    Public sChampsEditable() As String
    Public sTitreChampsEditable() As String
    Public sTypeChampsEditable() As String
    Public sTypeControleChampsEditable() As String
    Public sValEnCoursChampsEditable() As String

    ''' <summary>
    ''' With a count of zero, ReDim (NB_ChampsSpeciaux - 1) gives these arrays no elements.
    ''' </summary>
    Public Const NB_ChampsSpeciaux As Integer = 0

    Public sNomChampsSpeciaux() As String
    Public sValChampsSpeciaux() As String
    Public sTypeChampsSpeciaux() As String

    ''' <summary>
    ''' With zero, ReDim (NB_ComboBox - 1, 1) gives the two combo box tables an empty first
    ''' dimension.
    ''' </summary>
    Public NB_ComboBox As Integer = 0

    Public sTableComboBox(,) As String
    Public sChampsComboBox(,) As String

    Public Const NB_GroupeOptions As Integer = 0

    Private NB_TotalRadioButtonsFeuille As Integer
    Public sListeRadioButtons(,) As String
    Public sListeGroupeOptions(,) As String

    ''' <summary>
    ''' The table written to by INSERT and UPDATE, and its key column, which the UPDATE filters on
    ''' and whose maximum the INSERT reads back.
    ''' </summary>
    Public sTable As String = "Courriels"
    Public sTableSeule As String = "Courriels"
    Public sChampsRef As String = "coNoSeq"

    ''' <summary>
    ''' A single reader field that LectureFBReader reuses for the edit-mode SELECT and for the MAX
    ''' query after an insert.
    ''' </summary>
    Dim FBReader As OleDbDataReader
    Dim FbComm As New OleDbCommand
 
    ''' <summary>
    ''' Filled by FillListeControles and searched by name suffix in LoadDataFeuille, so that method
    ''' must run first.
    ''' </summary>
    Public CasesTexte As New List(Of System.Windows.Forms.TextBox)
    Public CasesACocher As New List(Of System.Windows.Forms.CheckBox)
    Public BoitesImage As New List(Of System.Windows.Forms.PictureBox)
    Public DateTimePicks As New List(Of System.Windows.Forms.DateTimePicker)
    Public BoutonsRadio As New List(Of System.Windows.Forms.RadioButton)
    Public GroupBoxes As New List(Of System.Windows.Forms.GroupBox)
    Public GroupBoxes2 As New List(Of System.Windows.Forms.GroupBox)
    Public GroupBoxes3 As New List(Of System.Windows.Forms.GroupBox)

    Public ComboBoxes As New List(Of System.Windows.Forms.ComboBox)

    ''' <summary>
    ''' Class-level loop variables shared by the For Each loops in every method; after a loop they
    ''' still hold the last control visited.
    ''' </summary>
    Dim Ctl As Control
    Dim Txt As TextBox
    Dim Chk As CheckBox
    Dim PicBox As PictureBox
    Dim DateTimePick As DateTimePicker
    Dim RadButt As RadioButton
    Dim GroupBox As GroupBox
    Dim ComboBox As ComboBox
    Dim ListeCasesTexte As List(Of TextBox) = New List(Of TextBox)

    ''' <summary>
    ''' Rebuilds the control lists by type and name prefix, using the VB Like operator, so
    ''' "Txt_Feuille*" matches Txt_Feuille0 and Txt_Feuille1. It scans the form's top-level controls
    ''' first and then one level inside each GroupBox found.
    ''' </summary>
    Sub FillListeControles()

        CasesTexte.Clear()
        CasesACocher.Clear()
        BoitesImage.Clear()
        DateTimePicks.Clear()
        GroupBoxes.Clear()
        BoutonsRadio.Clear()
        ComboBoxes.Clear()

        For Each Ctl In Me.Controls
            If TypeOf (Ctl) Is TextBox And Ctl.Name Like "Txt_Feuille*" Then
                CasesTexte.Add(CType(Ctl, TextBox))
            ElseIf TypeOf (Ctl) Is CheckBox And Ctl.Name Like "ChkBox*" Then
                CasesACocher.Add(CType(Ctl, CheckBox))
            ElseIf TypeOf (Ctl) Is PictureBox And Ctl.Name Like "PictureBox*" Then
                BoitesImage.Add(CType(Ctl, PictureBox))
            ElseIf TypeOf (Ctl) Is DateTimePicker And Ctl.Name Like "DateTimePicker*" Then
                DateTimePicks.Add(CType(Ctl, DateTimePicker))
            ElseIf TypeOf (Ctl) Is GroupBox And Ctl.Name Like "GroupBox*" Then
                GroupBoxes.Add(CType(Ctl, GroupBox))
            ElseIf TypeOf (Ctl) Is ComboBox And Ctl.Name Like "ComboBox*" Then
                ComboBoxes.Add(CType(Ctl, ComboBox))
            End If
        Next
        ' Radio buttons are collected only from inside group boxes, never from the form itself.
        ' Controls nested deeper than one group box level are not scanned.
        For Each GroupBox In GroupBoxes
            For Each Ctl In GroupBox.Controls
                ' This test stands apart from the ElseIf chain below, so a radio button is checked
                ' against it and then against the other types.
                If TypeOf (Ctl) Is RadioButton And Ctl.Name Like "RadioButton*" Then
                    BoutonsRadio.Add(CType(Ctl, RadioButton))
                End If
                If TypeOf (Ctl) Is TextBox And Ctl.Name Like "Txt_Feuille*" Then
                    CasesTexte.Add(CType(Ctl, TextBox))
                ElseIf TypeOf (Ctl) Is CheckBox And Ctl.Name Like "ChkBox*" Then
                    CasesACocher.Add(CType(Ctl, CheckBox))
                ElseIf TypeOf (Ctl) Is PictureBox And Ctl.Name Like "PictureBox*" Then
                    BoitesImage.Add(CType(Ctl, PictureBox))
                ElseIf TypeOf (Ctl) Is DateTimePicker And Ctl.Name Like "DateTimePicker*" Then
                    DateTimePicks.Add(CType(Ctl, DateTimePicker))
                ElseIf TypeOf (Ctl) Is ComboBox And Ctl.Name Like "ComboBox*" Then
                    ComboBoxes.Add(CType(Ctl, ComboBox))
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Fills the controls from the current record when gActionCOEnCours is 1 (edit), or from
    ''' sValAjoutParDefautChampsEditable when it is 2 (add). Each field i is matched to its control
    ''' by name suffix, and any other action value leaves the controls untouched.
    ''' </summary>
    Sub LoadDataFeuille()

        Dim NoSel As Integer
        Dim i As Integer
        Dim j As Integer
        Dim bBoolGrasDeb As Boolean

        'pour ajouter couleur rappel crayon quand ajout text sélectionné
        Dim TempSelect As String

        If gActionCOEnCours = 1 Then

            ' Loads record gNoSeqCOEnCours with the editable columns in sChampsEditable order, so
            ' reader column i belongs to field i. Read moves to the first row returned.
            LectureFBReader(FBReader, RetQuerySelonNoSeq(gNoSeqCOEnCours, NB_ChampsEditable, sChampsEditable, sTable, sChampsRef), Nothing)

            FBReader.Read()
            '// Boucler sur tous les champs éditables

            For i = 0 To NB_ChampsEditable - 1

                ' The field named by gChampsAModifier gets its text selected and takes focus
                ' below, so the user starts typing over that field.
                bBoolGrasDeb = sChampsEditable(i) = gChampsAModifier

                'remplir texte box ID
                If sTypeControleChampsEditable(i) = "case_texte" Then
                    For Each Txt In CasesTexte

                        If Txt.Name = "Txt_Feuille" & i.ToString Then

                            Txt.Text = FormatChampsDBase(sTypeChampsEditable(i), FBReader, i, "")

                            'mettre à gras debut si c'est le chanp voulu
                            If bBoolGrasDeb Then

                                ' Selects the whole text, e.g. 12 characters for "Réunion mardi",
                                ' starting from position 0.
                                Txt.SelectionLength = Txt.Text.Length
                                Txt.SelectionStart = 0
                                Txt.Focus()

                            End If

                            FormatString(Txt, sTypeChampsEditable(i))
                            Exit For

                        End If

                    Next

                End If

                'remplir DateTimePicker
                If sTypeControleChampsEditable(i) = "datetime_picker" Then
                    For Each DateTimePick In DateTimePicks

                        If DateTimePick.Name = "DateTimePicker" & i.ToString Then

                            ' The "NULL" string returned by FormatChampsDBase marks an empty
                            ' column. The picker then shows the current time with its checkbox
                            ' cleared, so the empty value is kept visible as unchecked.
                            If FormatChampsDBase(sTypeChampsEditable(i), FBReader, i, "") = "NULL" Then
                                DateTimePick.Value = Date.Now.ToString
                                DateTimePick.Checked = False
                            Else
                                DateTimePick.Value = CDate(FormatChampsDBase(sTypeChampsEditable(i), FBReader, i, ""))
                                If DateTimePick.ShowCheckBox Then
                                    DateTimePick.Checked = True
                                End If
                            End If
                            Select Case sTypeChampsEditable(i)
                                Case Is = "date"
                                    DateTimePick.Format = DateTimePickerFormat.Short
                                Case Is = "heure"
                                    ' Builds a custom format from the locale time pattern with
                                    ' ":ss" removed, e.g. "HH:mm:ss" becomes "HH:mm", so "heure"
                                    ' fields show no seconds.
                                    DateTimePick.CustomFormat = Replace(GetLocaleInfo(GetLocaleInfoFlags.LOCALE_STIMEFORMAT).ToString, ":ss", "")
                                    DateTimePick.Format = DateTimePickerFormat.Custom
                                Case Is = "heure:ss"
                                    DateTimePick.Format = DateTimePickerFormat.Time
                            End Select

                            If bBoolGrasDeb Then

                                DateTimePick.Focus()

                            End If

                            Exit For

                        End If

                    Next

                End If

                'remplir case à cocher
                If sTypeControleChampsEditable(i) = "case_a_cocher" Then
                    For Each Chk In CasesACocher

                        If Chk.Name = "ChkBox" & i.ToString Then

                            ' The column is read as an Integer; only 1 ticks the box, and any
                            ' other number leaves it cleared.
                            If CType(FBReader.GetValue(i), Integer) = 1 Then
                                Chk.Checked = True
                            Else
                                Chk.Checked = False
                            End If
                            Exit For

                        End If

                    Next

                End If

                ' The column holds the number of the chosen option, and the button to check is
                ' named RadioButton{i}_{value}. For example, field 3 holding 2 checks
                ' RadioButton3_2. All collected radio buttons are searched, and the name is what
                ' ties a button to its group.
                If sTypeControleChampsEditable(i) Like "boutons_radio*" Then

                    NoSel = CType(FBReader.GetValue(i), Integer)

                    For Each GroupBox In GroupBoxes

                        If GroupBox.Name = "GroupBox" & i.ToString Then

                            For Each RadButt In BoutonsRadio

                                If RadButt.Name = "RadioButton" & i.ToString & "_" & NoSel.ToString Then

                                    RadButt.Checked = True

                                End If
                            Next

                        End If
                    Next
                End If

                'insérer image
                If sTypeControleChampsEditable(i) = "boite_image" Then
                    For Each PicBox In BoitesImage

                        If PicBox.Name = "PictureBox" & i.ToString Then
                            Try
                                ' The column holds an image file path. Any failure to load, such
                                ' as a missing file or a null column, leaves the box empty instead
                                ' of raising an error.
                                PicBox.Image = Image.FromFile(FBReader.GetString(i))
                            Catch
                                PicBox.Image = Nothing
                            End Try

                            Exit For

                        End If

                    Next

                End If


                If sTypeControleChampsEditable(i) = "combobox" Then
                    For Each ComboBox In ComboBoxes

                        If ComboBox.Name = "ComboBox" & i.ToString Then
                            ' Items are ValueDescriptionPair objects, and the item whose Value
                            ' equals the column's integer is selected. If nothing matches, the
                            ' selection is left as it was.
                            For j = 0 To ComboBox.Items.Count - 1
                                Trace.WriteLine(CType(ComboBox.Items(j), ValueDescriptionPair).Value)
                                If CType(FBReader.GetValue(i), Integer) = CInt(CType(ComboBox.Items(j), ValueDescriptionPair).Value) Then
                                    ComboBox.SelectedIndex = j
                                    Exit For
                                End If
                            Next
                        End If
                    Next
                End If

                If sTypeControleChampsEditable(i) = "dropdown" Then
                    For Each ComboBox In ComboBoxes

                        If ComboBox.Name = "ComboBox" & i.ToString Then

                            ' A free-text combo gets the formatted column text directly, with no
                            ' item lookup.
                            ComboBox.Text = FormatChampsDBase(sTypeChampsEditable(i), FBReader, i, "")

                        End If
                    Next
                End If

            Next

        ElseIf gActionCOEnCours = 2 Then

            '// Boucler sur tous les champs éditables

            For i = 0 To NB_ChampsEditable - 1

                For Each ComboBox In ComboBoxes
                    If ComboBox.Name = "ComboBox" & i.ToString Then
                        If sTypeControleChampsEditable(i) = "dropdown" Then
                            ' In add mode the default of a "dropdown" field is its text. For any
                            ' other combo the default must be an item index, not a stored value,
                            ' because it goes straight into SelectedIndex.
                            ComboBox.Text = sValAjoutParDefautChampsEditable(i)
                        Else
                            ComboBox.SelectedIndex = CInt(sValAjoutParDefautChampsEditable(i))
                        End If

                    End If

                Next

                For Each Txt In CasesTexte
                    If Txt.Name = "Txt_Feuille" & i.ToString Then
                        Txt.Text = sValAjoutParDefautChampsEditable(i)
                        FormatString(Txt, sTypeChampsEditable(i))

                    End If

                Next
                For Each DateTimePick In DateTimePicks

                    If DateTimePick.Name = "DateTimePicker" & i.ToString And InStr(DateTimePick.Name, "_Time") = 0 Then

                        ' "DateTimePicker" has 14 characters, so Mid$ from position 15 takes up to
                        ' two digits of the index. For example, DateTimePicker1 gives "1", which
                        ' selects the format the same way as in edit mode.
                        Select Case sTypeChampsEditable(CInt(Mid$(DateTimePick.Name, 15, 2)))

                            Case Is = "date"
                                DateTimePick.Format = DateTimePickerFormat.Short
                            Case Is = "heure"
                                DateTimePick.CustomFormat = Replace(GetLocaleInfo(GetLocaleInfoFlags.LOCALE_STIMEFORMAT).ToString, ":ss", "")
                                DateTimePick.Format = DateTimePickerFormat.Custom

                            Case Is = "heure:ss"
                                DateTimePick.Format = DateTimePickerFormat.Time
                        End Select

                    End If
                    If DateTimePick.Name = "DateTimePicker" & i.ToString Then

                        ' A "NULL" default shows the picker's checkbox and clears it, marking the
                        ' date as empty. Any other default must parse with CDate.
                        If sValAjoutParDefautChampsEditable(i) = "NULL" Then
                            DateTimePick.ShowCheckBox = True
                            DateTimePick.Checked = False
                        Else
                            DateTimePick.Value = CDate(sValAjoutParDefautChampsEditable(i))

                        End If
                    End If
                Next

                For Each Chk In CasesACocher

                    If Chk.Name = "ChkBox" & i.ToString Then
                        ' The default is converted to a number; 0 clears the box and any other
                        ' number ticks it.
                        If CType(sValAjoutParDefautChampsEditable(i), Double) = 0 Then
                            Chk.Checked = False
                        Else
                            Chk.Checked = True
                        End If

                    End If

                Next

                For Each PicBox In BoitesImage

                    If PicBox.Name = "PictureBox" & i.ToString Then

                        PicBox.Image = Nothing

                    End If

                Next
                For Each GroupBox In GroupBoxes

                    If GroupBox.Name = "GroupBox" & i.ToString Then

                        ' "GroupBox" has 8 characters, so Mid$ from position 9 recovers the index.
                        ' For example, GroupBox4 gives 4, and the default then names the button,
                        ' as in RadioButton4_1.
                        NoSel = CInt(Mid$(GroupBox.Name, 9, 2))

                        For Each RadButt In BoutonsRadio

                            If RadButt.Name = "RadioButton" & NoSel.ToString & "_" & sValAjoutParDefautChampsEditable(i) Then

                                RadButt.Checked = True

                            End If

                        Next

                    End If

                Next

            Next

        End If


    End Sub

    ''' <summary>
    ''' Builds and runs the INSERT from the values currently in the form's controls, then records
    ''' the new key in NouvNoSeq. It returns the SQL text it ran.
    ''' </summary>
    Function RetQueryINSERTINTO() As String

        Dim sQuery As String
        Dim sQueryFin As String
        Dim ListeValuesFin As String
        Dim ListeValues As String

        sQueryFin = ""
        ListeValuesFin = ""
        ListeValues = RetListeValuesINSERT(Me, NB_ChampsEditable, NB_ChampsSpeciaux, sTypeChampsEditable, sValEnCoursChampsEditable, sValChampsSpeciaux)

        ' The special-field list is appended with a leading comma only when it is non-empty, so
        ' the column list never ends with a stray separator.
        If RetListeChamps(NB_ChampsSpeciaux, sNomChampsSpeciaux, sTypeChampsSpeciaux, "", True) <> "" Then
            ListeValuesFin = ", " & RetListeChamps(NB_ChampsSpeciaux, sNomChampsSpeciaux, sTypeChampsSpeciaux, "", True)

        Else
            ListeValuesFin = ""
        End If

        ' Produces the shape INSERT INTO Courriels (column list) VALUES(value list). The order of
        ' RetListeChamps must match RetListeValuesINSERT so each value lands in its column.
        sQuery = "INSERT INTO " & sTableSeule & " (" & RetListeChamps(NB_ChampsEditable, sChampsEditable, sTypeChampsEditable, "", True) & ListeValuesFin & ") VALUES(" & ListeValues & sQueryFin & ")"

        ExecuteQuery(sQuery)

        ' Takes the largest coNoSeq in the table as the number of the row just inserted. This
        ' relies on each new row receiving a higher key than the ones before it.
        Call LectureFBReader(FBReader, "SELECT MAX(" & sChampsRef & ") FROM " & sTableSeule, Nothing)

        FBReader.Read()

        NouvNoSeq = CType(FBReader.GetValue(0), Integer)

        Return sQuery

    End Function

    ''' <summary>
    ''' Writes the edited controls back to the record being edited. For example, gNoSeqCOEnCours =
    ''' 42 gives "UPDATE  Courriels SET  ... WHERE coNoSeq = 42".
    ''' </summary>
    Function RetQueryUPDATE() As String

        Dim sQuery As String
        Dim ListeValuesEtChamps As String

        ListeValuesEtChamps = RetListeValuesUPDATE(Me, sChampsEditable, NB_ChampsEditable, NB_ChampsSpeciaux, sTypeChampsEditable, sValEnCoursChampsEditable, sValChampsSpeciaux, sNomChampsSpeciaux)

        sQuery = "UPDATE  " & sTable & " SET  " & ListeValuesEtChamps & " WHERE " & sChampsRef & " = " & gNoSeqCOEnCours.ToString

        ExecuteQuery(sQuery)

        Return sQuery

    End Function

    ''' <summary>
    ''' gbOKPressed is set before anything else, so callers see it as True even when the action is
    ''' neither 1 nor 2. In that case nothing is saved, but the form still closes.
    ''' </summary>
    Sub Enregistrer()
        Dim sParam As String

        sParam = ""

        gbOKPressed = True
        If gActionCOEnCours = 1 Then

            ' In edit mode, after the UPDATE, the Frm_Courriels grid is refreshed on the same
            ' record number, but only when that form opened this one.
            RetQueryUPDATE()


            If bProvFrm_Courriels Then

                Frm_Courriels.RefreshIGridCO(False, False, False, True, 0, gNoSeqCOEnCours, False)

            End If

        ElseIf gActionCOEnCours = 2 Then

            ' The INSERT must run first because it sets NouvNoSeq, which both branches below use.
            RetQueryINSERTINTO()

            If bProvFrm_Courriels Then

                Frm_Courriels.RefreshIGridCO(False, False, False, True, 0, NouvNoSeq, False)

            ElseIf bProvFrm_CRAjoutModif Then

                ' When opened from Frm_CRAjoutModif, the new message number is passed back through
                ' this shared variable instead of refreshing a grid.
                gNoCOSelEnCours = NouvNoSeq

            End If

        End If

        ' The form is closed and disposed on every path through this method, so it has to be
        ' created again before it can be reopened.
        Me.Close()
        Me.Dispose()

    End Sub

    Private Sub Frm_CourrielsAjoutModif_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        ' Hands over the control lists built by FillListeControles together with the field
        ' definitions, so the helper can choose which control receives focus each time the form is
        ' activated.
        SetFocusControle(Txt_Feuille0, NB_ChampsEditable, sChampsEditable, sTypeControleChampsEditable, gActionCOEnCours, CasesTexte, DateTimePicks, ComboBoxes)

    End Sub

    Private Sub Frm_CourrielsAjoutModif_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged

        Dim sParam As String

        ' Setup runs each time the form becomes visible, and in a fixed order. The arrays are
        ' sized first, then the control lists are filled, then the field definitions are set, and
        ' only after that can LoadDataFeuille use them.
        If Me.Visible Then

            sParam = ""

            ReDim sValAjoutParDefautChampsEditable(NB_ChampsEditable - 1)

            ReDim sChampsEditable(NB_ChampsEditable - 1)
            ReDim sTitreChampsEditable(NB_ChampsEditable - 1)
            ReDim sTypeChampsEditable(NB_ChampsEditable - 1)
            ReDim sTypeControleChampsEditable(NB_ChampsEditable - 1)
            ReDim sValEnCoursChampsEditable(NB_ChampsEditable - 1)

            ReDim sNomChampsSpeciaux(NB_ChampsSpeciaux - 1)
            ReDim sValChampsSpeciaux(NB_ChampsSpeciaux - 1)
            ReDim sTypeChampsSpeciaux(NB_ChampsSpeciaux - 1)

            ReDim sTableComboBox(NB_ComboBox - 1, 1)
            ReDim sChampsComboBox(NB_ComboBox - 1, 1)

            FillListeControles()

            If bProvFrm_Main Then

                FeuilleProvenance = Frm_Main

            ElseIf bProvFrm_Courriels Then

                FeuilleProvenance = Frm_Courriels

            End If

            ' Two text fields are defined here: the subject goes to Txt_Feuille0 and the body to
            ' Txt_Feuille1. Both start empty when adding.
            sChampsEditable(0) = "coSujet"
            sChampsEditable(1) = "coCorps"
            sTypeChampsEditable(0) = "texte"
            sTypeChampsEditable(1) = "texte"
            sValAjoutParDefautChampsEditable(0) = ""
            sValAjoutParDefautChampsEditable(1) = ""

            sTypeControleChampsEditable(0) = "case_texte"
            sTypeControleChampsEditable(1) = "case_texte"

            LoadDataFeuille()
            bFormLoadFini = True

        End If

    End Sub

    Private Sub Frm_CourrielsAjoutModif_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        ' Enter saves the form, except while the body box Txt_Feuille1 has focus, so that Enter
        ' can still be typed inside the message body.
        If e.KeyChar = Chr(Keys.Enter) And Not (Txt_Feuille1.Focused) Then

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

    Private Sub Txt_Feuille0_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt_Feuille1.Enter, Txt_Feuille0.Enter
        ' The sender is reached through late binding. The focused text box is tinted while it is
        ' being edited, and the Leave handler below sets it back to white.
        sender.backcolor = Color.LightGoldenrodYellow
    End Sub

    Private Sub Txt_Feuille0_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt_Feuille0.Leave, Txt_Feuille1.Leave
        sender.backcolor = Color.White
    End Sub

    Private Sub Frm_CourrielsAjoutModif_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
