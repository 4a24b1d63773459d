' Adds or edits one reminder row, in ContactRappel when opened from Frm_Main or in ListeRappel
' when opened from Frm_RappelsMaitre, chosen by global flags each time the form becomes visible.
' Parallel arrays describe each editable field: column, data type, control kind and add-mode
' default. A field's index is also the suffix of its control's name, so field 3 is Txt_Feuille3
' and field 7 is ComboBox7. VisibleChanged configures the arrays, collects the controls, fills the
' lists and calls LoadDataFeuille, which reads the current row (gActionCREnCours 1) or applies
' defaults (2). Enregistrer writes through UPDATE or INSERT, may save a template, refreshes the
' caller's grid and closes.
Imports MySql.Data

Public Class Frm_CRAjoutModif

    ''' <summary>
    ''' Contact number. In add mode LoadDataFeuille selects the ComboBox0 item with this value.
    ''' Enregistrer overwrites it with ComboBox0's selected value before saving and passes it to
    ''' UpdateAlertes.
    ''' </summary>
    Public NoCONEnCours As Integer

    Private bEscAJour As Boolean
    Private ValInitEsc As Double

    ''' <summary>
    ''' Set to True at the very end of the setup done in VisibleChanged.
    ''' </summary>
    Private bFormLoadFini As Boolean = False

    Private bDontDoChange As Boolean

    Public NoProjetEnCours As Integer

    ''' <summary>
    ''' Add-mode defaults by field index, as text. For a text field it is the text itself; for a
    ''' combobox field it is a list position; "NULL" leaves a date picker unchecked.
    ''' </summary>
    Public sValAjoutParDefautChampsEditable() As String

    Dim FeuilleAppelante As New Frm_Main
    ''' <summary>
    ''' Untyped (late-bound) reference to the form that opened this one, assigned in VisibleChanged.
    ''' </summary>
    Private FeuilleProvenance
    ''' <summary>
    ''' Key of the row just inserted, read back by RetQueryINSERTINTO so Enregistrer can refresh the
    ''' caller's grid on that row.
    ''' </summary>
    Private NouvNoSeq As Integer = 0

    'Champs éditables (s'affichant dans la feuille des détails)
    Public NB_ChampsEditable As Integer = 11
    ''' <summary>
    ''' These five arrays run in parallel, indexed 0 to NB_ChampsEditable - 1. VisibleChanged sets
    ''' that count to 11 or 10 before resizing them, so any new field must be added to every array
    ''' and given a control named with its index.
    ''' </summary>
    Public sChampsEditable() As String
    Public sTitreChampsEditable() As String
    Public sTypeChampsEditable() As String
    Public sTypeControleChampsEditable() As String
    ''' <summary>
    ''' Sized in VisibleChanged and handed, with the form itself, to RetListeValuesINSERT and
    ''' RetListeValuesUPDATE when the SQL is built.
    ''' </summary>
    Public sValEnCoursChampsEditable() As String

    'Champs spéciaux (ne s'affichant pas dans la feuille des détails)
    Public Const NB_ChampsSpeciaux As Integer = 0
    ''' <summary>
    ''' NB_ChampsSpeciaux is 0, so the ReDim (0 To -1) in VisibleChanged leaves these three arrays
    ''' empty, with zero elements.
    ''' </summary>
    Public sNomChampsSpeciaux() As String
    Public sValChampsSpeciaux() As String
    Public sTypeChampsSpeciaux() As String

    ''' <summary>
    ''' Row count of the two combobox tables below. VisibleChanged sets it again for both sources.
    ''' </summary>
    Public NB_ComboBox As Integer = 3 'Mettre le numéro du dernier combo box
    ''' <summary>
    ''' Row r of sTableComboBox holds the table name in (r, 0) and the target field index as text in
    ''' (r, 1). Row r of sChampsComboBox holds the SELECT columns in (r, 0), description first and
    ''' key second, and the same field index in (r, 1).
    ''' </summary>
    Public sTableComboBox(,) As String
    Public sChampsComboBox(,) As String

    'Garder en global pour ne pas avoir à recalculer
    'Déclaration des groupes d'options et boutons radio
    Public Const NB_GroupeOptions As Integer = 2
    ''' <summary>
    ''' Sum of the button counts of all option groups. One "option4" field gives 4, for example.
    ''' </summary>
    Dim NB_TotalRadioButtonsFeuille As Integer 'Sert à déclarer le sListeRadioButtons de la bonne grandeur
    ''' <summary>
    ''' Rows of sListeRadioButtons are (field index of the group, button number from 1). In
    ''' sListeGroupeOptions, column 1 holds a group's button count and column 2 its GroupBox name.
    ''' </summary>
    Public sListeRadioButtons(,) As String
    Public sListeGroupeOptions(,) As String
        
    'Table, ChampsRef
    Public sTable As String = "ContactRappel"
    ''' <summary>
    ''' Defaults for the ContactRappel case, which VisibleChanged reassigns for each source. sTable
    ''' is used by UPDATE; sTableSeule is used by INSERT and by the MAX lookup.
    ''' </summary>
    Public sTableSeule As String = "ContactRappel"
    Public sChampsRef As String = "crNoSeq"

    ''' <summary>
    ''' One reader shared by every query in the form. Each query is opened into it through
    ''' LectureFBReader and then read, so a new query replaces whatever the previous one held.
    ''' </summary>
    Private FBReader As OleDb.OleDbDataReader
    Private FbComm As New OleDb.OleDbCommand

    ''' <summary>
    ''' Filled by FillListeControles. Other methods find a field's control by scanning the matching
    ''' list for the name built from the field index.
    ''' </summary>
    Public CasesTexte As New List(Of TextBox)()
    Public CasesACocher As New List(Of CheckBox)()
    Public BoitesImage As New List(Of PictureBox)()
    Public DateTimePicks As New List(Of DateTimePicker)()
    Public BoutonsRadio As New List(Of RadioButton)()
    Public GroupBoxes As New List(Of GroupBox)()
    Public GroupBoxes2 As New List(Of GroupBox)()
    Public GroupBoxes3 As New List(Of GroupBox)()
    Public ComboBoxes As New List(Of ComboBox)()

    ''' <summary>
    ''' Form-level variables used as the For Each loop variables of several methods. Between calls
    ''' they hold whatever the last loop left.
    ''' </summary>
    Private Ctl As Control
    Private Txt As TextBox
    Private Chk As CheckBox
    Private PicBox As PictureBox
    Private DateTimePick As DateTimePicker
    Private RadButt As RadioButton
    Private GroupBox As GroupBox
    Private ComboBox As ComboBox

    Private ListeCasesTexte As New List(Of TextBox)()

    ''' <summary>
    ''' Collects the form's controls into the typed lists. A control is kept only when both its type
    ''' and its name prefix match, so a control named otherwise is invisible to the load logic. The
    ''' lists are cleared first, so repeated calls do not duplicate entries.
    ''' </summary>
    Public Sub FillListeControles()

        CasesTexte.Clear()
        CasesACocher.Clear()
        BoitesImage.Clear()
        DateTimePicks.Clear()
        GroupBoxes.Clear()
        BoutonsRadio.Clear()
        ComboBoxes.Clear()

        ' First pass: top-level controls only. Group boxes found here are scanned in the second
        ' pass.
        For Each Ctl In Me.Controls
            If TypeOf Ctl Is TextBox And Ctl.Name Like "Txt_Feuille*" Then
                CasesTexte.Add(CType(Ctl, TextBox))
            ElseIf TypeOf Ctl Is CheckBox And Ctl.Name Like "ChkBox*" Then
                CasesACocher.Add(CType(Ctl, CheckBox))
            ElseIf TypeOf Ctl Is PictureBox And Ctl.Name Like "PictureBox*" Then
                BoitesImage.Add(CType(Ctl, PictureBox))
            ElseIf TypeOf Ctl Is DateTimePicker And Ctl.Name Like "DateTimePicker*" Then
                DateTimePicks.Add(CType(Ctl, DateTimePicker))
            ElseIf TypeOf Ctl Is GroupBox And Ctl.Name Like "GroupBox*" Then
                GroupBoxes.Add(CType(Ctl, GroupBox))
            ElseIf TypeOf Ctl Is ComboBox And Ctl.Name Like "ComboBox*" Then
                ComboBoxes.Add(CType(Ctl, ComboBox))
            End If
        Next

        'Les boutons radio et les autres contrôles sont aussi dans des GroupBox dans cette feuille
        For Each GroupBox In GroupBoxes
            ' Second pass, one level into each GroupBox* found above. Radio buttons are collected
            ' only here, so a radio button outside such a group box, or a control nested deeper,
            ' is not found.
            For Each Ctl In GroupBox.Controls
                If TypeOf Ctl Is RadioButton And Ctl.Name Like "RadioButton*" Then
                    BoutonsRadio.Add(CType(Ctl, RadioButton))
                End If

                'Repetition des mêmes lignes de code ici au cas où on utiliserait cette sub pour loader une autre feuille
                If TypeOf Ctl Is TextBox And Ctl.Name Like "Txt_Feuille*" Then
                    CasesTexte.Add(CType(Ctl, TextBox))
                ElseIf TypeOf Ctl Is CheckBox And Ctl.Name Like "ChkBox*" Then
                    CasesACocher.Add(CType(Ctl, CheckBox))
                ElseIf TypeOf Ctl Is PictureBox And Ctl.Name Like "PictureBox*" Then
                    BoitesImage.Add(CType(Ctl, PictureBox))
                ElseIf TypeOf Ctl Is DateTimePicker And Ctl.Name Like "DateTimePicker*" Then
                    DateTimePicks.Add(CType(Ctl, DateTimePicker))
                ElseIf TypeOf Ctl Is ComboBox And Ctl.Name Like "ComboBox*" Then
                    ComboBoxes.Add(CType(Ctl, ComboBox))
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Fills the controls from the database row in modify mode, or from the defaults in add mode.
    ''' It relies on FillListeControles having run and on the combobox lists already being filled,
    ''' because combobox values are matched against item values.
    ''' </summary>
    Public Sub LoadDataFeuille()

        Dim i As Integer
        Dim j As Integer
        Dim bChampsSaisie As Boolean
        Dim NoSeq As Integer

        'Loader les valeurs selon si en mode ajout ou modif
        If gActionCREnCours = 1 Then
            'Mode modif

            'Loader les données à afficher
            LectureFBReader(FBReader, RetQuerySelonNoSeq(gNoSeqCREnCours, NB_ChampsEditable, sChampsEditable, sTable, sChampsRef), Nothing)
            FBReader.Read() 'Tjrs juste 1 row dans cette query là

            For i = 0 To NB_ChampsEditable - 1

                ' The field named by gChampsAModifier gets focus after loading, with its text
                ' fully selected when it is a text box.
                If sChampsEditable(i) = gChampsAModifier Then
                    bChampsSaisie = True
                Else
                    bChampsSaisie = False
                End If

                'Mettre les valeurs dans les champs textes
                If sTypeControleChampsEditable(i) = "case_texte" Then
                    For Each Txt In CasesTexte
                        ' Control and field meet by name. Field 3 of type "case_texte" fills
                        ' Txt_Feuille3.
                        If Txt.Name = "Txt_Feuille" & i.ToString Then
                            'Utiliser la fonction Format selon type de champs
                            'Remplacer tous les NULL par aucune valeur
                            Txt.Text = FormatChampsDBase(sTypeChampsEditable(i), FBReader, i, "")

                            If bChampsSaisie Then
                                ' Selecting the whole text lets typing replace the old value.
                                Txt.SelectionLength = Txt.Text.Length
                                Txt.SelectionStart = 0
                                Txt.Focus()
                            End If

                            ' Applies display formatting for the field type after the raw value is
                            ' in place.
                            FormatString(Txt, sTypeChampsEditable(i))

                            Exit For
                        End If
                    Next
                End If

                If sTypeControleChampsEditable(i) = "datetime_picker" Then
                    For Each DateTimePick In DateTimePicks

                        If DateTimePick.Name = "DateTimePicker" & i.ToString Then

                            ' When the formatted value is the text "NULL", the picker shows the
                            ' current time but is left unchecked, which marks the absence of a
                            ' date.
                            If FormatChampsDBase(sTypeChampsEditable(i), FBReader, i, "") = "NULL" Then
                                DateTimePick.Value = CDate(Date.Now.ToString)
                                DateTimePick.Checked = False
                            Else
                                ' The box is ticked only when the picker shows one, since Checked
                                ' has meaning only then.
                                DateTimePick.Value = CDate(FormatChampsDBase(sTypeChampsEditable(i), FBReader, i, "")) 'Value contient date et heure
                                If DateTimePick.ShowCheckBox = True Then
                                    DateTimePick.Checked = True
                                End If
                            End If

                            Select Case sTypeChampsEditable(i)
                                Case "date"
                                    DateTimePick.Format = DateTimePickerFormat.Short

                                Case "heure" 'Par défaut, ajoute le Secondes. Vu qu'on ne veux pas de secondes, j'enlève la portion des secondes dans le format
                                    'Mettre l'heure selon les settings dans l'OS, mais sans les secondes
                                    DateTimePick.CustomFormat = Replace(GetLocaleInfo(GetLocaleInfoFlags.LOCALE_STIMEFORMAT).ToString, ":ss", "")
                                    DateTimePick.Format = DateTimePickerFormat.Custom

                                Case "heure:ss"
                                    'Heure avec les secondes
                                    DateTimePick.Format = DateTimePickerFormat.Time

                            End Select

                            ' Only the field being edited receives focus; either way the search
                            ' stops at the matching picker.
                            If bChampsSaisie = False Then
                                Exit For
                            Else
                                DateTimePick.Focus()
                                Exit For
                            End If

                        End If
                    Next
                End If

                'Cocher/décocher dans les cases à cocher
                If sTypeControleChampsEditable(i) = "case_a_cocher" Then
                    For Each Chk In CasesACocher
                        If Chk.Name = "ChkBox" & i.ToString Then
                            ' A stored 1 ticks the box; any other number clears it.
                            If CInt(FBReader.GetValue(i)) = 1 Then
                                Chk.Checked = True
                            Else
                                Chk.Checked = False
                            End If
                            Exit For
                        End If
                    Next
                End If

                'Boutons radio
                If sTypeControleChampsEditable(i) Like "boutons_radio*" Then
                    ' The stored number picks the button named RadioButton<field>_<value>. Field 1
                    ' holding 3 checks RadioButton1_3; a value with no such button checks nothing.
                    NoSeq = CInt(FBReader.GetValue(i))
                    For Each GroupBox In GroupBoxes
                        If GroupBox.Name = "GroupBox" & i.ToString Then
                            For Each RadButt In BoutonsRadio
                                If RadButt.Name = "RadioButton" & i.ToString & "_" & NoSeq.ToString Then
                                    RadButt.Checked = True
                                End If
                            Next

                        End If
                    Next
                End If

                'Boites images
                If sTypeControleChampsEditable(i) = "boite_image" Then
                    'Afficher l'image de la DB dans la boite d'image
                    For Each PicBox In BoitesImage
                        If PicBox.Name = "PictureBox" & i.ToString Then
                            'http://support.microsoft.com/default.aspx?scid=KB;en-us;306561
                            'Problem: User gets "OutOfMemoryException was unhandled" error when user tries to open an image or document in a Windows Forms application in Visual Basic .NET
                            'Cause: This problem occurs if the image or file is currently open under a different application, even though you may have opened the image or file in "read" mode.
                            Try
                                ' The column holds an image file path. Any failure while loading
                                ' it, including a missing or locked file, leaves the box empty.
                                PicBox.Image = System.Drawing.Image.FromFile(FBReader.GetString(i))
                            Catch
                                PicBox.Image = Nothing
                            End Try
                            Exit For
                        End If
                    Next
                End If

                'Afficher les data dans les combobox
                If sTypeControleChampsEditable(i) = "combobox" Then
                    For Each ComboBox In ComboBoxes
                        If ComboBox.Name = "ComboBox" & i.ToString Then

                            ' Selects the first item whose Value equals the stored number and
                            ' stops there. With no match, the position set in VisibleChanged
                            ' stays, which is index 0 when the list has items. Each compared value
                            ' is also written to the trace output.
                            For j = 0 To ComboBox.Items.Count - 1
                                System.Diagnostics.Trace.WriteLine(CType(ComboBox.Items(j), ValueDescriptionPair).Value)
                                If CInt(FBReader.GetValue(i)) = CInt(CType(ComboBox.Items(j), ValueDescriptionPair).Value) Then
                                    ComboBox.SelectedIndex = j
                                    Exit For
                                End If
                            Next
                        End If
                    Next
                End If

                'Dropdown (édition modifiable)
                If sTypeControleChampsEditable(i) = "dropdown" Then
                    For Each ComboBox In ComboBoxes
                        If ComboBox.Name = "ComboBox" & i.ToString Then
                            ' Editable dropdowns take the stored text directly, with no lookup in
                            ' the list.
                            ComboBox.Text = FormatChampsDBase(sTypeChampsEditable(i), FBReader, i, "")

                        End If
                    Next
                End If

            Next
        ElseIf gActionCREnCours = 2 Then
            'Mode ajout
            'Dans les champs éditables, mettre les valeurs par défaut pour ceux où il y en a une

            For i = 0 To NB_ChampsEditable - 1

                '--->  IL NE FAUT PAS FAIRE « ELSEIF » CAR LES LISTES CHAMPS ET FEUILLES NE SONT PAS LES MÊMES
                For Each ComboBox In ComboBoxes
                    ' Add mode. These are separate Ifs rather than ElseIfs, so each control list
                    ' is scanned for index i on its own.
                    If ComboBox.Name = "ComboBox" & i.ToString Then
                        If sTypeControleChampsEditable(i) = "dropdown" Then
                            ComboBox.Text = sValAjoutParDefautChampsEditable(i)
                        ElseIf ComboBox.Items.Count > 0 Then
                            ' For a combo box the default is a position, not an item value: "0"
                            ' picks the first item (none when the list is empty, e.g. no e-mails yet).
                            ComboBox.SelectedIndex = CInt(sValAjoutParDefautChampsEditable(i))
                        End If
                    End If
                Next
                ' The default text is applied first, then formatted like loaded values.
                For Each Txt In CasesTexte
                    If Txt.Name = "Txt_Feuille" & i.ToString Then
                        Txt.Text = sValAjoutParDefautChampsEditable(i)
                        FormatString(Txt, sTypeChampsEditable(i))
                    End If
                Next
                For Each DateTimePick In DateTimePicks
                    If DateTimePick.Name = "DateTimePicker" & i.ToString _
                        And InStr(DateTimePick.Name, "_Time") = 0 Then
                        ' The index is read back from the name: in "DateTimePicker10", characters
                        ' 15 and 16 give "10", the field whose type sets the format.
                        Select Case sTypeChampsEditable(CInt(Mid(DateTimePick.Name, 15, 2)))
                            Case "date"
                                DateTimePick.Format = DateTimePickerFormat.Short
                            Case "heure" 'Par défaut, ajoute le Secondes. Vu qu'on ne veux pas de secondes, j'enlève la portion des secondes dans le format
                                'Mettre l'heure selon les settings dans l'OS, mais sans les secondes
                                DateTimePick.CustomFormat = Replace(GetLocaleInfo(GetLocaleInfoFlags.LOCALE_STIMEFORMAT).ToString, ":ss", "")
                                DateTimePick.Format = DateTimePickerFormat.Custom

                            Case "heure:ss"
                                'Heure avec les secondes
                                DateTimePick.Format = DateTimePickerFormat.Time
                        End Select
                    End If
                    ' A "NULL" default shows the checkbox unchecked. Any other default is parsed
                    ' as a date, as with field 10's Date.Today.ToString.
                    If DateTimePick.Name = "DateTimePicker" & i.ToString Then
                        If sValAjoutParDefautChampsEditable(i) = "NULL" Then
                            DateTimePick.ShowCheckBox = True
                            DateTimePick.Checked = False
                        Else
                            DateTimePick.Value = CDate(sValAjoutParDefautChampsEditable(i))
                        End If
                    End If
                Next

                'Set s'il y a une valeur par défaut dans les cases à cocher
                For Each Chk In CasesACocher
                    If Chk.Name = "ChkBox" & i.ToString Then
                        ' The default is read as a number. "1" for field 9 ticks ChkBox9, and only
                        ' 0 leaves a box clear.
                        If CDbl(sValAjoutParDefautChampsEditable(i)) = 0 Then
                            Chk.Checked = False
                        Else
                            Chk.Checked = True
                        End If
                    End If
                Next

                'Effacer les boites images
                For Each PicBox In BoitesImage
                    If PicBox.Name = "PictureBox" & i.ToString Then
                        ' Add mode starts with no picture in any image box.
                        PicBox.Image = Nothing
                    End If
                Next

                'Set s'il y a des valeurs par défaut dans les groupes de boutons radio
                For Each GroupBox In GroupBoxes
                    If GroupBox.Name = "GroupBox" & i.ToString Then
                        ' Characters 9 and 10 of "GroupBox1" give 1. With the default "1", this
                        ' checks RadioButton1_1.
                        NoSeq = CInt(Mid(GroupBox.Name, 9, 2))
                        For Each RadButt In BoutonsRadio
                            If RadButt.Name = "RadioButton" & NoSeq.ToString & "_" & sValAjoutParDefautChampsEditable(i) Then
                                RadButt.Checked = True
                            End If
                        Next
                    End If
                Next

                ' Runs on every pass of the field loop. After ComboBox0 has taken its default
                ' position, this selects the contact whose value equals NoCONEnCours; with no
                ' match, position 0 stays.
                For j = 0 To ComboBox0.Items.Count - 1
                    If NoCONEnCours = CLng(CType(ComboBox0.Items(j), ValueDescriptionPair).Value) Then
                        ComboBox0.SelectedIndex = j
                    End If
                Next

            Next

        End If

    End Sub

    ''' <summary>
    ''' Inserts the form's values into sTableSeule, stores the new key in NouvNoSeq and returns the
    ''' SQL text it ran.
    ''' </summary>
    Public Function RetQueryINSERTINTO() As String

        Dim sListeValues As String
        Dim sQuery As String
        Dim sListeSpeciaux As String
        Dim sListeSpecialesString As String

        sListeSpecialesString = ""

        sListeSpeciaux = ""

        'Retourne la liste de values pour mettre dans les INSERT INTO
        sListeValues = RetListeValuesINSERT(Me, NB_ChampsEditable, NB_ChampsSpeciaux, sTypeChampsEditable, sValEnCoursChampsEditable, sValChampsSpeciaux)

        'Retourne la liste de champs spéciaux pour mettre dans les INSERT INTO
        If RetListeChamps(NB_ChampsSpeciaux, sNomChampsSpeciaux, sTypeChampsSpeciaux, "", True) <> "" Then
            sListeSpeciaux = ", " & RetListeChamps(NB_ChampsSpeciaux, sNomChampsSpeciaux, sTypeChampsSpeciaux, "", True)
        Else
            sListeSpeciaux = ""
        End If

        'Insérer les nouvelles données dans la table
        sQuery = "INSERT INTO " & sTableSeule & " (" _
                  & RetListeChamps(NB_ChampsEditable, sChampsEditable, sTypeChampsEditable, "", True) _
                  & sListeSpeciaux _
                  & ") VALUES(" _
                  & sListeValues _
                   & sListeSpecialesString & ")"

        ExecuteQuery(sQuery)

        'Retourne le no auto increment du record qu'on vient d'insérer
        LectureFBReader(FBReader, "SELECT MAX(" & sChampsRef & ") FROM " & sTableSeule, Nothing)
        FBReader.Read()
        NouvNoSeq = CInt(FBReader.GetValue(0))

        Return sQuery

    End Function

    ''' <summary>
    ''' Writes the form's values over row gNoSeqCREnCours of sTable and returns the SQL text.
    ''' </summary>
    Public Function RetQueryUPDATE() As String

        Dim sListeUpdates As String
        Dim sQuery As String

        'Retourne la liste de Set ... = ... pour mettre dans les UPDATE
        sListeUpdates = RetListeValuesUPDATE(Me, sChampsEditable, NB_ChampsEditable, NB_ChampsSpeciaux, _
                                             sTypeChampsEditable, sValEnCoursChampsEditable, sValChampsSpeciaux, sNomChampsSpeciaux)

        ' For example: "UPDATE  ContactRappel SET  ... WHERE crNoSeq = 42".
        sQuery = "UPDATE  " & sTable & " SET  " & sListeUpdates & " WHERE " & sChampsRef & " = " & gNoSeqCREnCours.ToString

        ExecuteQuery(sQuery)

        Return sQuery

    End Function

    ''' <summary>
    ''' Saves and closes. Mode 1 updates the current row; mode 2 inserts a new one, and from
    ''' Frm_Main it may first save the values as a ListeRappel template. Either way, the opening
    ''' form's grid is then refreshed on the saved row.
    ''' </summary>
    Public Sub Enregistrer()
        'L'enregistrement est appelé lorsqu'on fait Ok ou un Enter dans un champ d'UNE LIGNE

        Dim iFreqRappelActif, iNoCourriel, iFreqType As Integer

        Dim sReponse As String = ""

        'Déterminer le CON avec lequel ce CR est fait
        NoCONEnCours = CInt(CType(ComboBox0.Items(ComboBox0.SelectedIndex), ValueDescriptionPair).Value)

        If gActionCREnCours = 1 Then

            'Faire un Update
            RetQueryUPDATE()

            ' Refreshes whichever form opened this one, positioning its grid on the edited row.
            If bProvFrm_RappelsMaitre Then
                Frm_RappelsMaitre.RefreshIGridRAP(False, False, False, True, 0, CInt(gNoSeqCREnCours), False)
            Else
                Frm_Main.RefreshIGridCR(False, False, False, True, 0, CInt(gNoSeqCREnCours), False)
            End If

        ElseIf gActionCREnCours = 2 Then

            'Enregistrer un nouveau rappel
            '-----------------------------
            If bProvFrm_Main Then
                ' The template question comes only when adding from Frm_Main with "<nouveau>"
                ' (index 0) picked, that is, when the reminder was not started from an existing
                ' template.
                If ComboBoxSelRappel.SelectedIndex = 0 Then
                    sReponse = MsgBox(ml_string(405, "Voulez-vous enregistrer ce nouveau rappel dans les template?"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, "MLM Network Marketing Helper").ToString
                    ' The MsgBox result is compared by its name text, "Yes".
                    Select Case sReponse
                        ' évaluation de la valeur de la réponse.
                        Case MsgBoxResult.Yes.ToString
                            ' The 0/1 value for LRFREQRAPPELACTIF.
                            If ChkBox9.Checked Then
                                iFreqRappelActif = 1
                            Else
                                iFreqRappelActif = 0
                            End If

                            Dim typerappel As Integer
                            ' The reminder type is 1 to 4, from whichever RadioButton1_n is
                            ' checked. It stays 0 if none is.
                            If RadioButton1_1.Checked Then
                                typerappel = 1
                            ElseIf RadioButton1_2.Checked Then
                                typerappel = 2
                            ElseIf RadioButton1_3.Checked Then
                                typerappel = 3
                            ElseIf RadioButton1_4.Checked Then
                                typerappel = 4
                            End If
                            ' With nothing selected in ComboBox2, the e-mail number stays 0.
                            If ComboBox2.SelectedIndex >= 0 Then iNoCourriel = CInt(CType(ComboBox2.Items(ComboBox2.SelectedIndex), ValueDescriptionPair).Value)
                            ' LRFREQTYPE receives the item value of ComboBox7 (1 days to 4 years),
                            ' as the template window writes it and its list shows it.
                            iFreqType = CInt(CType(ComboBox7.SelectedItem, ValueDescriptionPair).Value)
                            'On peut enregistrer le rappel maître
                            ExecuteQuery("INSERT INTO ListeRappel (lrNoCourriels, LRTYPERAPPEL, LRFREQTYPE, LRFREQNB, LRFREQRAPPELACTIF, LRSUJETCOURRIEL, LRCorpsCOURRIEL, LRDESCRAPPEL, LRDESCRAUTRES) " _
                            & "VALUES(" _
                            & FormatValMoneyDBase(iNoCourriel.ToString) & ", " _
                            & FormatValMoneyDBase(typerappel.ToString) & ", " _
                            & FormatValMoneyDBase(iFreqType.ToString) & ", " _
                            & FormatValMoneyDBase(Txt_Feuille8.Text) & ", " _
                            & FormatValMoneyDBase(iFreqRappelActif.ToString) & ", '" _
                            & CheckApos(Txt_Feuille3.Text) & "', '" _
                            & CheckApos(Txt_Feuille4.Text) & "', '" _
                            & CheckApos(Txt_Feuille5.Text) & "', '" _
                            & CheckApos(Txt_Feuille6.Text) & "')")
                    End Select
                End If
            End If

            ' The reminder itself is inserted whether or not a template was saved. NouvNoSeq then
            ' positions the caller's grid on it.
            RetQueryINSERTINTO()

            If bProvFrm_RappelsMaitre Then
                Frm_RappelsMaitre.RefreshIGridRAP(False, False, False, True, 0, NouvNoSeq, False)
            Else
                Frm_Main.RefreshIGridCR(False, False, False, True, 0, NouvNoSeq, False)
            End If

        End If

        ' Alerts are recomputed for the contact only when the reminder belongs to a contact, that
        ' is, when opened from Frm_Main.
        If bProvFrm_Main Then
            UpdateAlertes(NoCONEnCours)
        End If

        ' Every path through Enregistrer ends by closing and disposing the form.
        Me.Close()
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' Activated fires each time the form regains activation, including after the child dialogs
    ''' below close, so focus is placed again every time.
    ''' </summary>
    Private Sub Frm_CRAjoutModif_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        'Mettre le focus au dernier champ modifié ou au premier si un ajout
        SetFocusControle(DateTimePicker10, NB_ChampsEditable, sChampsEditable, sTypeControleChampsEditable, gActionCREnCours, CasesTexte, DateTimePicks, ComboBoxes)

    End Sub

    ''' <summary>
    ''' All setup happens here, not in Load, because the target table depends on the source flags at
    ''' the moment of showing.
    ''' </summary>
    Private Sub Frm_CRAjoutModif_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged

        Dim i, j As Integer
        Dim sNomContactConcate As String

        Dim sQuery, sTableAAfficher As String

        ' Only when becoming visible; hiding the form does nothing here.
        If Me.Visible Then

            sTableAAfficher = ""

            ' The source picks the table, key, column prefix and field count. From Frm_Main there
            ' are 11 fields, the last being the next due date; from Frm_RappelsMaitre there are
            ' 10.
            If bProvFrm_Main Then
                'Préfixe des champs de la table à afficher
                sTableAAfficher = "cr"
                'Mettre le nb de combo boxes qu'il y a dans la feuille
                NB_ComboBox = 3
                NB_ChampsEditable = 11
                sTable = "ContactRappel"
                sTableSeule = "ContactRappel"
                sChampsRef = "crNoSeq"
                FeuilleProvenance = Frm_Main
            ElseIf bProvFrm_RappelsMaitre Then
                'Préfixe des champs de la table à afficher
                sTableAAfficher = "lr"
                'Mettre le nb de combo boxes qu'il y a dans la feuille
                NB_ComboBox = 3
                NB_ChampsEditable = 10
                sTable = "ListeRappel"
                sTableSeule = "ListeRappel"
                sChampsRef = "lrNoSeq"
                FeuilleProvenance = Frm_RappelsMaitre
            End If

            sQuery = ""

            ' Arrays are resized only after the counts are known, and every showing gets fresh
            ' arrays.
            ReDim sValAjoutParDefautChampsEditable(0 To NB_ChampsEditable - 1)

            ReDim sChampsEditable(0 To NB_ChampsEditable - 1)
            ReDim sTitreChampsEditable(0 To NB_ChampsEditable - 1)
            ReDim sTypeChampsEditable(0 To NB_ChampsEditable - 1)
            ReDim sTypeControleChampsEditable(0 To NB_ChampsEditable - 1)
            ReDim sValEnCoursChampsEditable(0 To NB_ChampsEditable - 1)

            ReDim sNomChampsSpeciaux(0 To NB_ChampsSpeciaux - 1)
            ReDim sValChampsSpeciaux(0 To NB_ChampsSpeciaux - 1)
            ReDim sTypeChampsSpeciaux(0 To NB_ChampsSpeciaux - 1)

            ReDim sTableComboBox(0 To NB_ComboBox - 1, 0 To 1)
            ReDim sChampsComboBox(0 To NB_ComboBox - 1, 0 To 1)

            ' Must run before anything below that looks controls up by name.
            FillListeControles()

            'Champs ÉDITABLES
            'Mettre les noms des champs
            If bProvFrm_Main Then
                ' Field 0 differs by table. The other fields are the prefix plus a suffix, as "cr"
                ' & "TypeRappel" gives crTypeRappel.
                sChampsEditable(0) = "crNoContact"
            ElseIf bProvFrm_RappelsMaitre Then
                sChampsEditable(0) = "LRINTERVALLENB"
            End If
            sChampsEditable(1) = sTableAAfficher & "TypeRappel"
            sChampsEditable(2) = sTableAAfficher & "NoCourriels"
            sChampsEditable(3) = sTableAAfficher & "SujetCourriel"
            sChampsEditable(4) = sTableAAfficher & "CorpsCourriel"
            sChampsEditable(5) = sTableAAfficher & "DescrAppel"
            sChampsEditable(6) = sTableAAfficher & "DescrAutres"
            sChampsEditable(7) = sTableAAfficher & "FreqType"
            sChampsEditable(8) = sTableAAfficher & "FreqNB"
            sChampsEditable(9) = sTableAAfficher & "FreqRappelActif"
            If bProvFrm_Main Then
                ' Field 10 exists only for ContactRappel.
                sChampsEditable(10) = sTableAAfficher & "NEXTDUEDATE"
            End If

            'Mettre les types de champs
            sTypeChampsEditable(0) = "nombre0"
            ' The digits after "option" give the button count, parsed when the radio tables are
            ' built below.
            sTypeChampsEditable(1) = "option4"
            sTypeChampsEditable(2) = "nombre0"
            sTypeChampsEditable(3) = "texte"
            sTypeChampsEditable(4) = "texte"
            sTypeChampsEditable(5) = "texte"
            sTypeChampsEditable(6) = "texte"
            sTypeChampsEditable(7) = "nombre0"
            sTypeChampsEditable(8) = "nombre0"
            sTypeChampsEditable(9) = "bool"
            If bProvFrm_Main Then
                sTypeChampsEditable(10) = "date"
            End If

            'Mettre les valeurs par défaut
            sValAjoutParDefautChampsEditable(0) = "0"
            ' For combobox fields 0, 2 and 7, "0" means first position. "1" gives a frequency of 1
            ' in field 8 and ticks ChkBox9 for field 9.
            sValAjoutParDefautChampsEditable(1) = "1"
            sValAjoutParDefautChampsEditable(2) = "0"
            sValAjoutParDefautChampsEditable(3) = ""
            sValAjoutParDefautChampsEditable(4) = ""
            sValAjoutParDefautChampsEditable(5) = ""
            sValAjoutParDefautChampsEditable(6) = ""
            sValAjoutParDefautChampsEditable(7) = "0"
            sValAjoutParDefautChampsEditable(8) = "1"
            sValAjoutParDefautChampsEditable(9) = "1"
            If bProvFrm_Main Then
                sValAjoutParDefautChampsEditable(10) = Date.Today.ToString
            End If

            'Mettre les contrôles de chaque champ
            sTypeControleChampsEditable(0) = "combobox"
            ' The control kind chooses the branch LoadDataFeuille uses for each field.
            sTypeControleChampsEditable(1) = "boutons_radio4"
            sTypeControleChampsEditable(2) = "combobox"
            sTypeControleChampsEditable(3) = "case_texte"
            sTypeControleChampsEditable(4) = "case_texte"
            sTypeControleChampsEditable(5) = "case_texte"
            sTypeControleChampsEditable(6) = "case_texte"
            sTypeControleChampsEditable(7) = "combobox"
            sTypeControleChampsEditable(8) = "case_texte"
            sTypeControleChampsEditable(9) = "case_a_cocher"
            If bProvFrm_Main Then
                sTypeControleChampsEditable(10) = "datetime_picker"
            End If

            'Load les combomboxes
            '--------------------

            If NB_ComboBox > 0 Then

                'Nom complet du contact pour la liste du combobox des contacts
                sNomContactConcate = "(CASE ctNomCIE WHEN '' THEN (ctPrenom1 || ' ' || ctNom1 || (CASE WHEN ctNomUsager <> '' THEN ' (' || ctNomUsager || ')' ELSE '' END)) ELSE (ctNomCIE || ' - ' || ctPrenom1 || ' ' || ctNom1 || (CASE WHEN ctNomUsager <> '' THEN ' (' || ctNomUsager || ')' ELSE '' END)) END)"
                ' The list text for a contact is the first name and last name, or the company name
                ' followed by " - " and then those names. A username is added in parentheses only
                ' when it is non-empty. Row 0 feeds field 0 (ComboBox0).
                sTableComboBox(0, 0) = "Contact"
                sTableComboBox(0, 1) = "0"
                sChampsComboBox(0, 0) = sNomContactConcate & ", ctNoSeq"
                sChampsComboBox(0, 1) = "0"

                ' Row 1 feeds field 2 (ComboBox2) with e-mail subjects keyed by coNoSeq.
                sTableComboBox(1, 0) = "Courriels"
                sTableComboBox(1, 1) = "2"
                sChampsComboBox(1, 0) = "coSujet, coNoSeq"
                sChampsComboBox(1, 1) = "2"

                For i = 0 To NB_ChampsEditable - 1
                    If sTypeControleChampsEditable(i) = "combobox" Then
                        For Each ComboBox In ComboBoxes
                            If ComboBox.Name = "ComboBox" & i.ToString Then

                                ComboBox.Items.Clear()

                                ' The frequency unit list is fixed. Item values are 1 to 4, so a
                                ' value's position is the value minus 1, which
                                ' ComboBoxSelRappel_SelectedIndexChanged relies on.
                                If i = 7 Then
                                    ComboBox.Items.Add(New ValueDescriptionPair(1, ml_string(112, "Jours")))
                                    ComboBox.Items.Add(New ValueDescriptionPair(2, ml_string(113, "Semaines")))
                                    ComboBox.Items.Add(New ValueDescriptionPair(3, ml_string(114, "Mois")))
                                    ComboBox.Items.Add(New ValueDescriptionPair(4, ml_string(406, "Années")))
                                    ComboBox.SelectedIndex = 0
                                Else

                                    ' Finds the table row whose field-index text equals i.
                                    For j = 0 To NB_ComboBox - 1
                                        If CDbl(sChampsComboBox(j, 1)) = i Then
                                            sQuery = "SELECT " & sChampsComboBox(j, 0) & " FROM " & sTableComboBox(j, 0)
                                            If i = 0 Then
                                                ' The contact list keeps only rows with ctInactif =
                                                ' 0.
                                                sQuery = "SELECT " & sChampsComboBox(j, 0) & " FROM " & sTableComboBox(j, 0) & " WHERE ctInactif = 0"
                                            End If
                                            Exit For
                                        End If
                                    Next
                                    
                                    LectureFBReader(FBReader, sQuery, Nothing)
                                    While FBReader.Read()
                                        ' Each item takes its value from column 1, the key, and
                                        ' its text from column 0.
                                        ComboBox.Items.Add(New ValueDescriptionPair(FBReader.GetValue(1), FBReader.GetString(0)))
                                    End While
                                    If ComboBox.Items.Count > 0 Then
                                        ' The first item is preselected so that add mode and
                                        ' unmatched values still show a choice.
                                        ComboBox.SelectedIndex = 0
                                    End If

                                End If
                            End If
                        Next
                    End If
                Next

            End If

            'Loader les boutons radio
            '------------------------

            ReDim sListeGroupeOptions(0 To NB_GroupeOptions - 1, 0 To 2)

            ' Builds one row per option field. "option4" on field 1 gives a count of "4" and the
            ' name "GroupBox1".
            j = 0
            For i = 0 To NB_ChampsEditable - 1
                If sTypeChampsEditable(i) Like "option*" Then
                    sListeGroupeOptions(j, 1) = Val(Mid(sTypeChampsEditable(i), 7, 2)).ToString
                    sListeGroupeOptions(j, 2) = "GroupBox" & i.ToString
                    j = j + 1
                End If
            Next

            ' With the single "option4" field, the total is 4.
            NB_TotalRadioButtonsFeuille = 0
            For i = 0 To NB_GroupeOptions - 1
                NB_TotalRadioButtonsFeuille = NB_TotalRadioButtonsFeuille + CInt(sListeGroupeOptions(i, 1))
            Next

            ReDim sListeRadioButtons(0 To NB_TotalRadioButtonsFeuille - 1, 0 To 2)

            j = 0
            For i = 0 To NB_GroupeOptions - 1
                Dim NBBoutonsRadioDuGroupeCourant As Integer
                NBBoutonsRadioDuGroupeCourant = CInt(sListeGroupeOptions(i, 1))
                For k = 0 To NBBoutonsRadioDuGroupeCourant - 1
                    ' For GroupBox1 with 4 buttons, the rows are (1,1), (1,2), (1,3) and (1,4).
                    sListeRadioButtons(j, 0) = Val(Mid(sListeGroupeOptions(i, 2), 9, 2)).ToString
                    sListeRadioButtons(j, 1) = (k + 1).ToString
                    j = j + 1
                Next
            Next

            ' Runs only after every combobox list is filled, since loading matches combobox items
            ' by value.
            LoadDataFeuille()

            ' "<nouveau>" carries value 0 and comes first. Existing templates follow, shown by the
            ' column named in gsTypeListeRappel.
            ComboBoxSelRappel.Items.Add(New ValueDescriptionPair(0, ml_string(407, "<nouveau>")))
            LectureFBReader(FBReader, "SELECT " & gsTypeListeRappel & ", lrNoSeq FROM ListeRappel", Nothing)
            While FBReader.Read()
                ComboBoxSelRappel.Items.Add(New ValueDescriptionPair(FBReader.GetValue(1), FBReader.GetString(0)))
            End While
            If ComboBoxSelRappel.Items.Count > 0 Then
                ' Setting index 0 fires ComboBoxSelRappel_SelectedIndexChanged, which returns at
                ' once for value 0, so the loaded fields stay as they are.
                ComboBoxSelRappel.SelectedIndex = 0
            End If

            ' Brings the frequency controls' enabled state in line with the loaded ChkBox9 value.
            RefreshChk()

            If bProvFrm_Main Then
                ' From Frm_Main the contact is fixed and the template picker is shown. From
                ' Frm_RappelsMaitre the template controls are hidden and the group box moves up.
                ComboBox0.Enabled = False
                btnSelContact.Enabled = False
                GroupBox2.Top = 34
                Label7.Visible = True
                ComboBoxSelRappel.Visible = True
                btnSelRappel.Visible = True
            ElseIf bProvFrm_RappelsMaitre Then
                GroupBox2.Top = 17
                Label7.Visible = False 'On n'a pas besoin de donner le nom du rappel lorsque l'on créé le rappel maitre par la feuille rappel maitre
                ComboBoxSelRappel.Visible = False 'On n'a pas besoin de choisir le courriel maitre lorsque l'on créé le rappel maitre par la feuille rappel maitre
                btnSelRappel.Visible = False 'On n'a pas besoin de choisir le courriel maitre lorsque l'on créé le rappel maitre par la feuille rappel maitre
            End If

            bFormLoadFini = True

        End If

    End Sub

    ''' <summary>
    ''' Enter saves from anywhere except Txt_Feuille4, 5 and 6, where Enter stays inside the box.
    ''' </summary>
    Private Sub Frm_CRAjoutModif_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        'Vérifie si la touche ENTER est appuyée
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) And Not Txt_Feuille4.Focused And Not Txt_Feuille5.Focused And Not Txt_Feuille6.Focused Then
            Enregistrer()
        End If

    End Sub

    Private Sub btnEnregistrer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEnregistrer.Click
        Enregistrer()

    End Sub

    Private Sub btnAnnuler_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAnnuler.Click
        Me.Close()
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' Clicking the subject or body boxes chooses reminder type 2. Txt_Feuille5 chooses type 3 and
    ''' Txt_Feuille6 chooses type 4.
    ''' </summary>
    Private Sub Txt_Feuille3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt_Feuille4.Click, Txt_Feuille3.Click
        RadioButton1_2.Checked = True
    End Sub
    Private Sub Txt_Feuille5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt_Feuille5.Click
        RadioButton1_3.Checked = True
    End Sub
    Private Sub Txt_Feuille6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt_Feuille6.Click
        RadioButton1_4.Checked = True
    End Sub

    Private Sub Txt_Feuille0_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt_Feuille4.Enter, Txt_Feuille3.Enter, Txt_Feuille6.Enter, Txt_Feuille5.Enter, Txt_Feuille8.Enter
        ' Late-bound property set on sender highlights the box that has focus; Leave restores
        ' white.
        sender.backcolor = Color.LightGoldenrodYellow
    End Sub

    Private Sub Txt_Feuille0_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt_Feuille4.Leave, Txt_Feuille3.Leave, Txt_Feuille6.Leave, Txt_Feuille5.Leave, Txt_Feuille8.Leave
        sender.backcolor = Color.White
    End Sub


    ''' <summary>
    ''' Picks the contact through Frm_SelContact in selection mode. The flags are reset after the
    ''' modal dialog closes.
    ''' </summary>
    Private Sub btnSelContact_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelContact.Click

        'Mettre le contact sélectionné
        gNoCONSelEnCours = 9999999 'rien sélectionné
        Frm_SelContact.bShowOnlyDownline = False
        Frm_SelContact.bAsFenetreSelection = True
        Frm_SelContact.ShowDialog()
        Frm_SelContact.bAsFenetreSelection = False
        Frm_SelContact.bShowOnlyDownline = False
        ' The sentinel matches no contact value unless the dialog changes gNoCONSelEnCours, so the
        ' selection stays as it was when nothing is chosen.
        For i = 0 To ComboBox0.Items.Count - 1
            If gNoCONSelEnCours = CType(ComboBox0.Items(i), ValueDescriptionPair).Value Then
                ComboBox0.SelectedIndex = i
            End If
        Next

    End Sub

    Private Sub Frm_CRAjoutModif_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Copies a chosen template's values from ListeRappel into the form. Each value comes from a
    ''' separate query on the template's lrNoSeq.
    ''' </summary>
    Private Sub ComboBoxSelRappel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxSelRappel.SelectedIndexChanged
        Dim NoSeq, i As Integer
        
        NoSeq = CType(ComboBoxSelRappel.Items(ComboBoxSelRappel.SelectedIndex), ValueDescriptionPair).Value
        ' Value 0 is "<nouveau>", which leaves the fields untouched.
        If NoSeq = 0 Then
            Exit Sub
        End If

        Txt_Feuille3.Text = RetUneValeurDBase("LRSUJETCOURRIEL", "ListeRappel", "WHERE lrNoSeq = " & NoSeq.ToString, "String")
        Txt_Feuille4.Text = RetUneValeurDBase("LRCorpsCOURRIEL", "ListeRappel", "WHERE lrNoSeq = " & NoSeq.ToString, "String")
        Txt_Feuille5.Text = RetUneValeurDBase("LRDESCRAPPEL", "ListeRappel", "WHERE lrNoSeq = " & NoSeq.ToString, "String")
        Txt_Feuille6.Text = RetUneValeurDBase("LRDESCRAUTRES", "ListeRappel", "WHERE lrNoSeq = " & NoSeq.ToString, "String")
        If RetUneValeurDBase("LRFREQRAPPELACTIF", "ListeRappel", "WHERE lrNoSeq = " & NoSeq.ToString, "INT") = 0 Then
            ' Setting ChkBox9 fires its CheckedChanged handler, which updates the frequency
            ' controls.
            ChkBox9.Checked = False
        Else
            ChkBox9.Checked = True
        End If
        Txt_Feuille8.Text = RetUneValeurDBase("LRFREQNB", "ListeRappel", "WHERE lrNoSeq = " & NoSeq.ToString, "INT")
        ' LRFREQTYPE is the item value (1 to 4) of ComboBox7, one more than its position.
        ComboBox7.SelectedIndex = CInt(RetUneValeurDBase("LRFREQTYPE", "ListeRappel", "WHERE lrNoSeq = " & NoSeq.ToString, "INT")) - 1
        For i = 0 To ComboBox2.Items.Count - 1
            ' Selects the e-mail whose value equals the template's e-mail number; the last match
            ' wins.
            If RetUneValeurDBase("LRNOCOURRIELS", "ListeRappel", "WHERE lrNoSeq = " & NoSeq.ToString, "INT") = CType(ComboBox2.Items(i), ValueDescriptionPair).Value Then
                ComboBox2.SelectedIndex = i
            End If
        Next
        ' Template types 1 to 4 check RadioButton1_1 to RadioButton1_4; any other value changes no
        ' button.
        Select Case RetUneValeurDBase("LRTYPERAPPEL", "ListeRappel", "WHERE lrNoSeq = " & NoSeq.ToString, "INT")
            Case 1
                RadioButton1_1.Checked = True
            Case 2
                RadioButton1_2.Checked = True
            Case 3
                RadioButton1_3.Checked = True
            Case 4
                RadioButton1_4.Checked = True
        End Select
    End Sub

    Private Sub Txt_Feuille3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_Feuille3.TextChanged

    End Sub

    Private Sub Txt_Feuille5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_Feuille5.TextChanged

    End Sub

    Private Sub ComboBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.Click
        ' Choosing an e-mail from the list sets the reminder type to 1.
        RadioButton1_1.Checked = True
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Opens Frm_CourrielsAjoutModif to add an e-mail. On OK, it reloads ComboBox2 and selects the
    ''' e-mail whose value equals gNoCOSelEnCours.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim j As Integer

        gNoCOSelEnCours = 0
        gNoSeqCOEnCours = 0

        'Ajout ou modif de courriels
        gActionCOEnCours = 2 'Ajout de courriels
        ' Cleared first, so only the dialog itself can set it to True.
        gbOKPressed = False
        bProvFrm_CRAjoutModif = True
        Frm_CourrielsAjoutModif.ShowDialog()
        bProvFrm_CRAjoutModif = False
        If gbOKPressed Then
            ComboBox2.Items.Clear()
            ' Reuses combobox row 1 (Courriels), the same query VisibleChanged used for ComboBox2.
            LectureFBReader(FBReader, "SELECT " & sChampsComboBox(1, 0) & " FROM " & sTableComboBox(1, 0), Nothing)
            While FBReader.Read()
                ComboBox2.Items.Add(New ValueDescriptionPair(CInt(FBReader.GetValue(1)), FBReader.GetString(0)))
            End While
            If ComboBox2.Items.Count > 0 Then
                ComboBox2.SelectedIndex = 0
            End If
            ' With no matching value, the first item selected just above stays.
            For j = 0 To ComboBox2.Items.Count - 1
                If gNoCOSelEnCours = CType(ComboBox2.Items(j), ValueDescriptionPair).Value Then
                    ComboBox2.SelectedIndex = j
                End If
            Next
            FBReader.Close()
        End If
    End Sub

    ''' <summary>
    ''' After confirmation, stores the current subject and body as a new row of Courriels. ComboBox2
    ''' is not reloaded here.
    ''' </summary>
    Private Sub btnEnregCourriel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnregCourriel.Click
        Dim sReponse As String = ""
        sReponse = MsgBox(ml_string(408, "Êtes-vous certain de vouloir enregistrer ce courriel dans les template?"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, "MLM Network Marketing Helper").ToString
        Select Case sReponse
            ' évaluation de la valeur de la réponse.
            Case MsgBoxResult.Yes.ToString
                ExecuteQuery("INSERT INTO Courriels (coSujet, coCorps) " _
                    & "VALUES('" _
                    & CheckApos(Txt_Feuille3.Text) & "', '" _
                    & CheckApos(Txt_Feuille4.Text) & "')")
        End Select

    End Sub

    ''' <summary>
    ''' Picks an existing e-mail through Frm_Courriels in selection mode and sets the reminder type
    ''' to 1.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        RadioButton1_1.Checked = True
        gbOKPressed = False
        gNoCOSelEnCours = 0
        Frm_Courriels.bAsFenetreSelection = True
        Frm_Courriels.ShowDialog()
        Frm_Courriels.bAsFenetreSelection = False
        If gbOKPressed Then
            For i = 0 To ComboBox2.Items.Count - 1
                If gNoCOSelEnCours = CType(ComboBox2.Items(i), ValueDescriptionPair).Value Then
                    ComboBox2.SelectedIndex = i
                End If
            Next
        End If
        ' The shared globals go back to 0 and False, so later dialogs start clean.
        gNoCOSelEnCours = 0
        gbOKPressed = False
    End Sub

    Private Sub Frm_CRAjoutModif_QueryAccessibilityHelp(ByVal sender As Object, ByVal e As System.Windows.Forms.QueryAccessibilityHelpEventArgs) Handles Me.QueryAccessibilityHelp

    End Sub
    
    Private Sub ChkBox9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkBox9.CheckedChanged
        RefreshChk()
    End Sub

    ''' <summary>
    ''' The frequency number and unit can be edited only while ChkBox9 is ticked.
    ''' </summary>
    Public Sub RefreshChk()
        If ChkBox9.Checked Then
            Txt_Feuille8.Enabled = True
            ComboBox7.Enabled = True
        Else
            Txt_Feuille8.Enabled = False
            ComboBox7.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Picks a template through Frm_RappelsMaitre in selection mode. bProvFrm_CRAjoutModif is True
    ''' only while the dialog is open.
    ''' </summary>
    Private Sub btnSelRappel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelRappel.Click
        Dim i As Integer
        gbOKPressed = False
        gNoRappelMaitreSelEnCours = 0
        bProvFrm_CRAjoutModif = True
        Frm_RappelsMaitre.bAsFenetreSelection = True
        Frm_RappelsMaitre.ShowDialog()
        Frm_RappelsMaitre.bAsFenetreSelection = False
        bProvFrm_CRAjoutModif = False
        If gbOKPressed Then
            For i = 0 To ComboBoxSelRappel.Items.Count - 1
                If gNoRappelMaitreSelEnCours = CType(ComboBoxSelRappel.Items(i), ValueDescriptionPair).Value Then
                    ' Changing SelectedIndex fires ComboBoxSelRappel_SelectedIndexChanged, which
                    ' copies the chosen template into the fields.
                    ComboBoxSelRappel.SelectedIndex = i
                End If
            Next
        End If
        gNoRappelMaitreSelEnCours = 0
        gbOKPressed = False
    End Sub
End Class
