' Adds or edits one row of the Contact table through parallel arrays indexed by field number:
' entry y gives the column name, its data type, the kind of control that shows it and its default
' for a new record. Each control carries the same number at the end of its name (Txt_Feuille7,
' DateTimePicker23, ComboBox25), and that number is how values move between the arrays, the
' database reader and the screen. When the form becomes visible it rebuilds the arrays, collects
' the controls into typed lists and fills the combo boxes. It then loads either the current record
' (gActionCONEnCours = 1) or the defaults (gActionCONEnCours = 2). Saving turns the controls back
' into an UPDATE or an INSERT through shared helpers, refreshes the main grid on the saved key and
' closes the form. The contact-type combo, the sponsor combo and the level box are linked, so the
' level follows the chosen sponsor.
Imports System.Math
Imports System.Drawing.Image


Public Class Frm_CONAjoutModif

    Dim bEscAJour As Boolean
    Dim ValInitEsc As Double
    ''' <summary>
    ''' Stays False until VisibleChanged has filled and loaded every control. ComboBox22's handler
    ''' checks it, so selections made while loading do not reset the sponsor and level.
    ''' </summary>
    Dim bFormLoadFini As Boolean = False
    Dim bDontDoChange As Boolean


    Public NoProjetEnCours As Integer
    ''' <summary>
    ''' Default value of each field for a new record, indexed like sChampsEditable and read by
    ''' LoadDataFeuille in add mode. Combo entries hold an item position, date entries may hold
    ''' "NULL" to leave the picker unticked, and radio entries hold the suffix of the button name.
    ''' </summary>
    Public sValAjoutParDefautChampsEditable() As String
    Dim FeuilleAppelante As Frm_Main = New Frm_Main()
    ''' <summary>
    ''' Set to Frm_Main in VisibleChanged when bProvFrm_Main is True; otherwise it keeps its earlier
    ''' value.
    ''' </summary>
    Dim FeuilleProvenance As Object
    ''' <summary>
    ''' Key of the record created by the last INSERT. RetQueryINSERTINTO fills it and Enregistrer
    ''' passes it to the grid refresh; in edit mode it stays 0.
    ''' </summary>
    Dim NouvNoSeq As Integer = 0

    'Variables propres aux champs et champs spéciaux :
    '--------------------------------------------------------------------

    Public Const NB_ChampsEditable = 39 ' * Nombre de champs éditables
    ''' <summary>
    ''' LoadDataFeuille reads reader column y as field y, so the query built from this array must
    ''' keep the same order as the other per-field arrays.
    ''' </summary>
    Public sChampsEditable() As String ' * Les noms des champs éditables dans la base de données
    Public sTitreChampsEditable() As String ' * Le titre des champs éditables tels qu'ils seront affichés à l'utilisateur
    Public sTypeChampsEditable() As String   '* Le type de chaque champ, soit : "texte", "nombre", "nombre0", "nombre2", "date" ou "heure"
    Public sTypeControleChampsEditable() As String  '* La façon dont le champ sera représenté à l'utilisateur, soit : "case_texte", "datetime_picker", "case_a_cocher", "boutons_radio", "boite_image", "chemin_image", "combobox" ou "dropdown"
    Public sValEnCoursChampsEditable() As String   '* Valeur actuelle des champs éditables d'un contact

    ''' <summary>
    ''' With a count of 0, the special-field arrays sized NB_ChampsSpeciaux - 1 in VisibleChanged
    ''' have zero length, so no extra columns are added to the INSERT.
    ''' </summary>
    Public Const NB_ChampsSpeciaux = 0 ' * Nombre total de champs spéciaux devant être affichés sans être directement éditables
    Public sNomChampsSpeciaux() As String  ' * Leur nom dans la base de données
    Public sValChampsSpeciaux() As String  ' * Leur valeur
    Public sTypeChampsSpeciaux() As String ' * Le type de chaque champ spécial, soit : "texte", "nombre", "nombre0", "nombre2", "date" ou "heure"

    ''' <summary>
    ''' Sizes the first dimension of sTableComboBox and sChampsComboBox. VisibleChanged fills only
    ''' row 0, and that row is for field 25.
    ''' </summary>
    Public NB_ComboBox As Integer = 2 ' * Nombre total de ComboBox dans cette Feuille 
    ''' <summary>
    ''' Example as filled in VisibleChanged: (0, 0) = "Contact" and (0, 1) = "25", meaning row 0
    ''' feeds ComboBox25.
    ''' </summary>
    Public sTableComboBox(,) As String ' * 1ere dimension = No entre 0 et NB_ComboBox-1 => Retourne le nom de la table que l'on lira pour remplir la ComboBox (0 = la 1re ComboBox...). 2e dimension = 0 => Table ; 2e dimension = 1 => No du champ dont on parle
    Public sChampsComboBox(,) As String  ' * 1ere dimension = No entre 0 et NB_ComboBox-1 => Retourne la liste (séparée par des virgules) des différents champs apparaissant dans la ComboBox. 2e dimension = 1 => No du champ dont on parle

    Public Const NB_GroupeOptions = 0
    Private NB_TotalRadioButtonsFeuille As Integer
    Public sListeRadioButtons(,) As String
    Public sListeGroupeOptions(,) As String


    ''' <summary>
    ''' Both name the Contact table. The UPDATE uses sTable, while the INSERT and the MAX key lookup
    ''' use sTableSeule; sChampsRef is the key column in the WHERE clause and in the lookup.
    ''' </summary>
    Public sTable As String = "Contact"
    Public sTableSeule As String = "Contact"
    Public sChampsRef As String = "ctNoSeq"

    ''' <summary>
    ''' One reader variable shared by every query in this form. LoadDataFeuille, RetQueryINSERTINTO
    ''' and the combo fill in VisibleChanged each pass it to LectureFBReader and then read from it.
    ''' </summary>
    Dim FBReader As System.Data.OleDb.OleDbDataReader
    Dim FbComm As New System.Data.OleDb.OleDbCommand

    'Les TextBoxes, les CheckBoxes, les RadiosButtons (+ GroupBox), les PictureBoxes, les DateTimePicker et les ComboBoxes seront rajoutés les uns aux autres dans une Collection au fur et à mesure de l'affichage de chaque Feuille (Création de la Feuille) :
    Public CasesTexte As New List(Of System.Windows.Forms.TextBox)
    Public CasesACocher As New List(Of System.Windows.Forms.CheckBox)
    Public BoitesImage As New List(Of PictureBox)
    Public DateTimePicks As New List(Of DateTimePicker)
    Public BoutonsRadio As New List(Of RadioButton)
    Public GroupBoxes As New List(Of GroupBox)
    Public GroupBoxes2 As New List(Of GroupBox)
    Public GroupBoxes3 As New List(Of GroupBox)
    Public ComboBoxes As New List(Of ComboBox)

    ''' <summary>
    ''' Shared loop variables. The For Each loops in several methods iterate through these fields
    ''' rather than through locals, so after a loop each one still points at the last control it
    ''' visited.
    ''' </summary>
    Dim Ctl As Control
    Dim Txt As TextBox
    Dim Chk As CheckBox
    Dim PicBox As PictureBox
    Dim DateTimePick As DateTimePicker
    Dim RadButt As RadioButton
    Dim GroupBox As GroupBox
    Dim ComboBox As ComboBox
    Dim ListeCasesTexte As New List(Of System.Windows.Forms.TextBox)

    ''' <summary>
    ''' Rebuilds the typed lists from the controls placed directly on the form and from those one
    ''' level inside each collected group box, keeping only controls whose name starts with the
    ''' expected prefix. Radio buttons are taken only from inside group boxes. LoadDataFeuille and
    ''' the combo fill find controls by walking these lists, so this must run before them.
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
            If TypeOf Ctl Is TextBox And Ctl.Name Like "Txt_Feuille*" Then
                CasesTexte.Add(Ctl)
            ElseIf TypeOf Ctl Is CheckBox And Ctl.Name Like "ChkBox*" Then
                CasesACocher.Add(Ctl)
            ElseIf TypeOf Ctl Is PictureBox And Ctl.Name Like "PictureBox*" Then
                BoitesImage.Add(Ctl)
            ElseIf TypeOf Ctl Is DateTimePicker And Ctl.Name Like "DateTimePicker*" Then
                DateTimePicks.Add(Ctl)
            ElseIf TypeOf Ctl Is GroupBox And Ctl.Name Like "GroupBox*" Then
                GroupBoxes.Add(Ctl)
            ElseIf TypeOf Ctl Is ComboBox And Ctl.Name Like "ComboBox*" Then
                ComboBoxes.Add(Ctl)
            End If
        Next
        ' Only direct children of the group boxes are scanned; controls nested deeper are not
        ' reached.
        For Each GroupBox In GroupBoxes
            For Each Ctl In GroupBox.Controls
                If TypeOf Ctl Is RadioButton And Ctl.Name Like "RadioButton*" Then
                    BoutonsRadio.Add(Ctl)
                End If
                If TypeOf Ctl Is TextBox And Ctl.Name Like "Txt_Feuille*" Then
                    CasesTexte.Add(Ctl)
                ElseIf TypeOf Ctl Is CheckBox And Ctl.Name Like "ChkBox*" Then
                    CasesACocher.Add(Ctl)
                ElseIf TypeOf Ctl Is PictureBox And Ctl.Name Like "PictureBox*" Then
                    BoitesImage.Add(Ctl)
                ElseIf TypeOf Ctl Is DateTimePicker And Ctl.Name Like "DateTimePicker*" Then
                    DateTimePicks.Add(Ctl)
                ElseIf TypeOf Ctl Is ComboBox And Ctl.Name Like "ComboBox*" Then
                    ComboBoxes.Add(Ctl)
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Writes values into the controls by finding, for each field index y, the control whose name
    ''' ends with y. In edit mode (gActionCONEnCours = 1) the values come from the row whose key is
    ''' gNoSeqCONEnCours. In add mode (2) they come from sValAjoutParDefautChampsEditable. Any other
    ''' action value leaves the controls untouched.
    ''' </summary>
    Sub LoadDataFeuille()


        Dim y As Integer, i As Integer
        Dim bModeEdition As Boolean

        If gActionCONEnCours = 1 Then 'modif fiche
            ' The row is fetched with its columns in sChampsEditable order, so GetValue(y) below
            ' is field y. Read is called once, so only the first returned row is used.
            LectureFBReader(FBReader, RetQuerySelonNoSeq(gNoSeqCONEnCours, NB_ChampsEditable, sChampsEditable, sTable, sChampsRef), Nothing)
            FBReader.Read()

            For y = 0 To NB_ChampsEditable - 1
                ' gChampsAModifier names the column the user asked to edit. Its control gets the
                ' focus, and if it is a text box, all of its text is selected.
                If sChampsEditable(y) = gChampsAModifier Then
                    bModeEdition = True
                Else
                    bModeEdition = False
                End If
                ' The control kind recorded for y decides which list is searched. Only the
                ' matching block below does work for that field.
                If sTypeControleChampsEditable(y) = "case_texte" Then
                    For Each Txt In CasesTexte 'pour chaque TextBox
                        If Txt.Name = "Txt_Feuille" & y.ToString Then 'Traite les modifs de cases textes
                            Txt.Text = FormatChampsDBase(sTypeChampsEditable(y), FBReader, y, "")
                            If bModeEdition = True Then
                                Txt.SelectionLength = Txt.Text.Length
                                Txt.SelectionStart = 0
                                Txt.Focus()
                            End If

                            FormatString(Txt, sTypeChampsEditable(y))
                            Exit For
                        End If
                    Next
                End If

                If sTypeControleChampsEditable(y) = "datetime_picker" Then
                    For Each DateTimePick In DateTimePicks 'pour chaque DateTimePicker
                        If DateTimePick.Name = "DateTimePicker" & y.ToString Then 'Traite les modifs des DateTimePicker
                            ' FormatChampsDBase gives the text "NULL" for an empty date. The
                            ' picker then shows the current time but unticked, so the field can
                            ' stay empty.
                            If FormatChampsDBase(sTypeChampsEditable(y), FBReader, y, "") = "NULL" Then
                                DateTimePick.Value = Date.Now.ToString
                                DateTimePick.Checked = False
                            Else
                                ' FormatChampsDBase is called a second time to get the value, and
                                ' the text is converted to a Date on assignment. The box is ticked
                                ' only when the picker shows a check box.
                                DateTimePick.Value = FormatChampsDBase(sTypeChampsEditable(y), FBReader, y, "")
                                If DateTimePick.ShowCheckBox = True Then
                                    DateTimePick.Checked = True
                                End If
                            End If

                            ' The picker format follows the field type. "date" uses the short
                            ' date. "heure" uses the user's locale time pattern with ":ss"
                            ' removed, so "HH:mm:ss" becomes "HH:mm". "heure:ss" uses the full
                            ' time format.
                            Select Case sTypeChampsEditable(y)
                                Case "date"
                                    DateTimePick.Format = DateTimePickerFormat.Short
                                Case "heure"
                                    DateTimePick.CustomFormat = Replace(GetLocaleInfo(GetLocaleInfoFlags.LOCALE_STIMEFORMAT), ":ss", "")
                                    DateTimePick.Format = DateTimePickerFormat.Custom
                                Case "heure:ss"
                                    DateTimePick.Format = DateTimePickerFormat.Time
                            End Select
                            If bModeEdition = True Then
                                DateTimePick.Focus()
                            End If
                            Exit For
                        End If
                    Next
                End If

                If sTypeControleChampsEditable(y) = "case_a_cocher" Then
                    For Each Chk In CasesACocher 'pour chaque CheckBox
                        If Chk.Name = "ChkBox" & y.ToString Then 'Traite les modifs de cases à cocher
                            ' The box is ticked only when the stored value converts to exactly 1;
                            ' 0 or any other number leaves it unticked.
                            If CInt(FBReader.GetValue(y)) = 1 Then
                                Chk.Checked = True
                            Else
                                Chk.Checked = False
                            End If
                            Exit For
                        End If
                    Next
                End If

                ' The stored number picks the button, so value 2 for field 5 checks
                ' RadioButton5_2. The other buttons are not unchecked here; with the default
                ' AutoCheck, checking one button clears the others in the same GroupBox.
                If sTypeControleChampsEditable(y) Like "boutons_radio*" Then
                    i = FBReader.GetValue(y)
                    For Each GroupBox In GroupBoxes 'Pour chaque GroupBox on vérifie
                        If GroupBox.Name = "GroupBox" & y.ToString Then
                            For Each RadButt In BoutonsRadio
                                If RadButt.Name = "RadioButton" & y.ToString & "_" & i.ToString Then
                                    RadButt.Checked = True
                                End If
                            Next
                        End If
                    Next
                End If

                If sTypeControleChampsEditable(y) = "boite_image" Then
                    For Each PicBox In BoitesImage 'pour chaque BoitePicture
                        If PicBox.Name = "PictureBox" & y.ToString Then 'Traite les modifs des boites images
                            ' If the file at the stored path cannot be loaded, the picture is
                            ' cleared and the rest of the record still loads. The image shown
                            ' before is disposed, which frees its file.
                            If Not PicBox.Image Is Nothing Then PicBox.Image.Dispose()
                            Try
                                PicBox.Image = System.Drawing.Image.FromFile(FBReader.GetString(y))
                                Exit For
                            Catch
                                PicBox.Image = Nothing
                                Exit For
                            End Try
                        End If
                    Next
                End If

                If sTypeControleChampsEditable(y) = "combobox" Then 'traite les modifs des ComboBox
                    For Each ComboBox In ComboBoxes 'pour chaque comoboBox
                        If ComboBox.Name = "ComboBox" & y.ToString Then 'on la traite
                            ' The items are ValueDescriptionPair entries built in VisibleChanged,
                            ' and the item whose Value equals the stored number is selected. If no
                            ' item matches, the selection made while filling (index 0) remains.
                            For i = 0 To ComboBox.Items.Count - 1
                                Trace.WriteLine(CType(ComboBox.Items(i), ValueDescriptionPair).Value)
                                If CInt(FBReader.GetValue(y)) = CInt(CType(ComboBox.Items(i), ValueDescriptionPair).Value) Then
                                    ComboBox.SelectedIndex = i
                                    Exit For
                                End If
                            Next
                        End If
                    Next
                End If
                If sTypeControleChampsEditable(y) = "dropdown" Then 'traite les modifs des ComboBox
                    For Each ComboBox In ComboBoxes 'pour chaque comoboBox
                        If ComboBox.Name = "ComboBox" & y.ToString Then 'on la traite
                            ' Setting Text rather than SelectedIndex shows the stored string as it
                            ' is, for example the SMS suffix saved for field 38.
                            ComboBox.Text = FormatChampsDBase(sTypeChampsEditable(y), FBReader, y, "")
                        End If
                    Next
                End If
            Next
        ElseIf gActionCONEnCours = 2 Then
            ' In add mode, each control list is searched by name for every field index, whatever
            ' kind sTypeControleChampsEditable gives for that field.
            For y = 0 To NB_ChampsEditable - 1
                For Each ComboBox In ComboBoxes
                    If ComboBox.Name = "ComboBox" & y.ToString Then
                        If sTypeControleChampsEditable(y) = "dropdown" Then
                            ComboBox.Text = sValAjoutParDefautChampsEditable(y)
                        Else
                            ' For "combobox" fields the default is an item position, not a stored
                            ' value. Field 22's "1" selects the second item (type value 2), and
                            ' field 25's "0" selects the first item (value -1).
                            ComboBox.SelectedIndex = CInt(sValAjoutParDefautChampsEditable(y))
                        End If
                    End If
                Next

                For Each Txt In CasesTexte 'pour chaque TextBox
                    If Txt.Name = "Txt_Feuille" & y.ToString Then  'Traite les modifs de cases textes
                        Txt.Text = sValAjoutParDefautChampsEditable(y)
                        FormatString(Txt, sTypeChampsEditable(y))
                    End If
                Next

                For Each DateTimePick In DateTimePicks 'pour chaque DateTimePicker
                    If DateTimePick.Name = "DateTimePicker" & y.ToString _
                            And InStr(DateTimePick.Name, "_Time") = 0 Then 'Traite le format des DateTimePicker
                        ' The field index is read back from the name. "DateTimePicker" has 14
                        ' characters, so Mid from position 15 for 2 characters takes the digits:
                        ' "DateTimePicker23" gives "23" and "DateTimePicker4" gives "4". That text
                        ' is then used as the array index.
                        Select Case sTypeChampsEditable(Microsoft.VisualBasic.Mid(DateTimePick.Name, 15, 2))
                            Case "date"
                                DateTimePick.Format = DateTimePickerFormat.Short
                            Case "heure"
                                DateTimePick.CustomFormat = Replace(GetLocaleInfo(GetLocaleInfoFlags.LOCALE_STIMEFORMAT), ":ss", "")
                                DateTimePick.Format = DateTimePickerFormat.Custom
                            Case "heure:ss"
                                DateTimePick.Format = DateTimePickerFormat.Time
                        End Select
                    End If
                    If DateTimePick.Name = "DateTimePicker" & y.ToString Then 'Traite la valeur des DateTimePicker
                        ' A "NULL" default shows the picker's check box and leaves it unticked.
                        ' Field 23's default is today's date as text, which is assigned as the
                        ' picker value.
                        If sValAjoutParDefautChampsEditable(y) = "NULL" Then
                            DateTimePick.ShowCheckBox = True
                            DateTimePick.Checked = False
                        Else
                            DateTimePick.Value = sValAjoutParDefautChampsEditable(y)
                        End If
                    End If
                Next

                For Each Chk In CasesACocher 'pour chaque CheckBox
                    If Chk.Name = "ChkBox" & y.ToString Then 'Traite les modifs de cases à cocher
                        ' The text default is compared with 0 numerically, so "0" unticks the box
                        ' and any other number ticks it.
                        If sValAjoutParDefautChampsEditable(y) = 0 Then
                            Chk.Checked = False
                        Else
                            Chk.Checked = True
                        End If
                    End If
                Next

                For Each PicBox In BoitesImage 'pour chaque BoitePicture
                    If PicBox.Name = "PictureBox" & y.ToString Then 'Traite les modifs des boites images
                        ' A new record starts without a picture.
                        PicBox.Image = Nothing
                    End If
                Next

                For Each GroupBox In GroupBoxes 'Pour chaque GroupBox on vérifie
                    If GroupBox.Name = "GroupBox" & y.ToString Then
                        ' Reads the number after the 8-character "GroupBox" prefix, so
                        ' "GroupBox12" gives 12; because the name matched above, this equals y.
                        ' The button whose name ends with "_" plus the default is then checked.
                        i = CInt(Microsoft.VisualBasic.Mid(GroupBox.Name, 9, 2))
                        For Each RadButt In BoutonsRadio
                            If RadButt.Name = "RadioButton" & i.ToString & "_" & sValAjoutParDefautChampsEditable(y) Then
                                RadButt.Checked = True
                            End If
                        Next
                    End If
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Builds and runs the INSERT for a new contact, then sets NouvNoSeq. The column list and the
    ''' values come from helpers fed with the same field tables, so both follow the sChampsEditable
    ''' order. RetListeValuesINSERT receives the form itself so it can read the controls. Returns
    ''' the SQL text that was run.
    ''' </summary>
    Function RetQueryINSERTINTO() As String

        Dim sQueryINSERTINTO As String
        Dim sListeValues As String, sChampsSpeciaux As String
        Dim sValeursSpeciales As String = ""  'Valeur des champs spéciaux

        sChampsSpeciaux = ""

        '...préparation de la ligne de sQueryINSERT INTO qui vient après la requête elle-même (donc après la liste des champs)
        sListeValues = RetListeValuesINSERT(Me, NB_ChampsEditable, NB_GroupeOptions, sTypeChampsEditable, sValEnCoursChampsEditable, sValChampsSpeciaux)

        'préparation des champs spéciaux :
        If RetListeChamps(NB_ChampsSpeciaux, sNomChampsSpeciaux, sTypeChampsSpeciaux, "", True) <> "" Then
            sChampsSpeciaux = ", " & RetListeChamps(NB_ChampsSpeciaux, sNomChampsSpeciaux, sTypeChampsSpeciaux, "", True)
        Else
            sChampsSpeciaux = ""
        End If

        sQueryINSERTINTO = "INSERT INTO " & sTableSeule & " (" _
            & RetListeChamps(NB_ChampsEditable, sChampsEditable, sTypeChampsEditable, "", True) & sChampsSpeciaux & ") VALUES(" & sListeValues & sValeursSpeciales & ")"

        ' The statement runs before the key lookup, so the lookup below already sees the new row.
        ExecuteQuery(sQueryINSERTINTO)


        'on retrouve le No de Sequence de la nouvelle fiche
        LectureFBReader(FBReader, "SELECT MAX(" & sChampsRef & ") FROM " & sTableSeule, Nothing)
        FBReader.Read()

        NouvNoSeq = FBReader.GetValue(0)

        Return sQueryINSERTINTO
    End Function


    ''' <summary>
    ''' Builds and runs the UPDATE of the open contact. The SET list comes from RetListeValuesUPDATE
    ''' reading the form's controls, and the WHERE clause targets the current key; key 42, for
    ''' example, gives "... WHERE ctNoSeq = 42". Returns the SQL text.
    ''' </summary>
    Function RetQueryUPDATE() As String

        Dim sListeUpdate As String, sQueryUpdate As String

        'préparation de la ligne de sQueryUpdate qui vient après la requête elle-même
        sListeUpdate = RetListeValuesUPDATE(Me, sChampsEditable, NB_ChampsEditable, NB_GroupeOptions, sTypeChampsEditable, sValEnCoursChampsEditable, sValChampsSpeciaux, sNomChampsSpeciaux)

        sQueryUpdate = "UPDATE  " & sTable & " SET  " & sListeUpdate _
                & " WHERE " & sChampsRef & " = " & gNoSeqCONEnCours.ToString
        ExecuteQuery(sQueryUpdate)
        Return sQueryUpdate
    End Function

    ''' <summary>
    ''' Saves according to gActionCONEnCours, then refreshes Frm_Main's contact grid with the saved
    ''' record's key: the existing key after an edit, NouvNoSeq after an add. For any other action
    ''' nothing is written, but the form still closes and is disposed.
    ''' </summary>
    Sub Enregistrer()
        If gActionCONEnCours = 1 Then 'modification d'un contact --> c'est un UPDATE
            RetQueryUPDATE()
            Frm_Main.RefreshIGridCON(False, False, False, True, 0, CInt(gNoSeqCONEnCours), False)
        ElseIf gActionCONEnCours = 2 Then  'ajout d'un contact -->c'est un INSERT
            RetQueryINSERTINTO()
            Frm_Main.RefreshIGridCON(False, False, False, True, 0, NouvNoSeq, False)
        End If

        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Each time the form is activated, SetFocusControle receives Txt_Feuille7, the field tables,
    ''' the current action and the control lists; it chooses which control gets the focus.
    ''' </summary>
    Private Sub Frm_CONAjoutModif_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetFocusControle(Txt_Feuille7, NB_ChampsEditable, sChampsEditable, sTypeControleChampsEditable, gActionCONEnCours, CasesTexte, DateTimePicks, ComboBoxes)
    End Sub

    ''' <summary>
    ''' Does the whole setup each time the form becomes visible; hiding it does nothing. The order
    ''' matters: the arrays are rebuilt, the controls are collected, the labels and combo lists are
    ''' filled, LoadDataFeuille writes the record or the defaults, and only then is bFormLoadFini
    ''' set.
    ''' </summary>
    Private Sub Frm_CONAjoutModif_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Dim y As Integer, i As Integer 'i = Index dans le groupe d'options


        If Me.Visible = True Then
            Dim sQuery As String = ""

            ' The arrays are recreated on every show, so values from an earlier display are
            ' dropped. New String(n - 1) {} gives n elements, 39 here.
            sValAjoutParDefautChampsEditable = New String(NB_ChampsEditable - 1) {}
            sChampsEditable = New String(NB_ChampsEditable - 1) {}
            sTitreChampsEditable = New String(NB_ChampsEditable - 1) {}
            sTypeChampsEditable = New String(NB_ChampsEditable - 1) {}
            sTypeControleChampsEditable = New String(NB_ChampsEditable - 1) {}
            sValEnCoursChampsEditable = New String(NB_ChampsEditable - 1) {}

            sNomChampsSpeciaux = New String(NB_ChampsSpeciaux - 1) {}
            sValChampsSpeciaux = New String(NB_ChampsSpeciaux - 1) {}
            sTypeChampsSpeciaux = New String(NB_ChampsSpeciaux - 1) {}

            sTableComboBox = New String(NB_ComboBox - 1, 1) {}
            sChampsComboBox = New String(NB_ComboBox - 1, 1) {}

            FillListeControles()
            If bProvFrm_Main = True Then FeuilleProvenance = Frm_Main

            ' The labels of the four user-defined fields show the captions in glblUDF1 to glblUDF4
            ' followed by " :". An empty caption shows ml_string entry 375, which is passed "(N/A)
            ' :" along with it.
            If glblUDF1 = "" Then lblUDF1.Text = ml_string(375, "(N/A) :") Else lblUDF1.Text = glblUDF1 & " :"
            If glblUDF2 = "" Then lblUDF2.Text = ml_string(375, "(N/A) :") Else lblUDF2.Text = glblUDF2 & " :"
            If glblUDF3 = "" Then lblUDF3.Text = ml_string(375, "(N/A) :") Else lblUDF3.Text = glblUDF3 & " :"
            If glblUDF4 = "" Then lblUDF4.Text = ml_string(375, "(N/A) :") Else lblUDF4.Text = glblUDF4 & " :"
            '---------------------------------------------------------------------------

            'Champs éditables
            sChampsEditable(0) = "CTPRENOM1"
            sChampsEditable(1) = "CTPRENOM2"
            sChampsEditable(2) = "CTNOM1"
            sChampsEditable(3) = "CTNOM2"
            sChampsEditable(4) = "CTDATENAISS1"
            sChampsEditable(5) = "CTDATENAISS2"
            sChampsEditable(6) = "ctCourriel"
            sChampsEditable(7) = "CTNOMCIE"
            sChampsEditable(8) = "ctTelephone1"
            sChampsEditable(9) = "ctTelephone2"
            sChampsEditable(10) = "ctTelephone3"
            sChampsEditable(11) = "ctDescrTel1"
            sChampsEditable(12) = "ctDescrTel2"
            sChampsEditable(13) = "ctDescrTel3"
            sChampsEditable(14) = "ctTelecopieur"
            sChampsEditable(15) = "ctSiteWeb"
            sChampsEditable(16) = "CTADRESSE1"
            sChampsEditable(17) = "CTADRESSE2"
            sChampsEditable(18) = "CTVILLE"
            sChampsEditable(19) = "CTPROVINCE"
            sChampsEditable(20) = "CTPAYS"
            sChampsEditable(21) = "CTCODEPOSTAL"
            sChampsEditable(22) = "ctType"
            sChampsEditable(23) = "CTDATEADHESION"
            sChampsEditable(24) = "CTNOMUSAGER"
            sChampsEditable(25) = "ctNoParrain"
            sChampsEditable(26) = "ctLevel"
            sChampsEditable(27) = "ctUDF1"
            sChampsEditable(28) = "ctUDF2"
            sChampsEditable(29) = "ctUDF3"
            sChampsEditable(30) = "ctUDF4"
            sChampsEditable(31) = "CTPHOTO1"
            sChampsEditable(32) = "ctNote"
            sChampsEditable(33) = "CTPHOTO1"
            sChampsEditable(34) = "ctBranch"
            sChampsEditable(35) = "ctAccountNumber"
            sChampsEditable(36) = "ctBankName"
            sChampsEditable(37) = "ctSMS_Phone"
            sChampsEditable(38) = "ctSMS_Carrier"

            ' Data types consumed by FormatChampsDBase, FormatString and the SQL helpers. The date
            ' types also set the picker format in LoadDataFeuille.
            sTypeChampsEditable(0) = "texte"
            sTypeChampsEditable(1) = "texte"
            sTypeChampsEditable(2) = "texte"
            sTypeChampsEditable(3) = "texte"
            sTypeChampsEditable(4) = "date"
            sTypeChampsEditable(5) = "date"
            sTypeChampsEditable(6) = "texte"
            sTypeChampsEditable(7) = "texte"
            sTypeChampsEditable(8) = "texte"
            sTypeChampsEditable(9) = "texte"
            sTypeChampsEditable(10) = "texte"
            sTypeChampsEditable(11) = "texte"
            sTypeChampsEditable(12) = "texte"
            sTypeChampsEditable(13) = "texte"
            sTypeChampsEditable(14) = "texte"
            sTypeChampsEditable(15) = "texte"
            sTypeChampsEditable(16) = "texte"
            sTypeChampsEditable(17) = "texte"
            sTypeChampsEditable(18) = "texte"
            sTypeChampsEditable(19) = "texte"
            sTypeChampsEditable(20) = "texte"
            sTypeChampsEditable(21) = "texte"
            sTypeChampsEditable(22) = "nombre0"
            sTypeChampsEditable(23) = "date"
            sTypeChampsEditable(24) = "texte"
            sTypeChampsEditable(25) = "nombre0"
            sTypeChampsEditable(26) = "nombre0"
            sTypeChampsEditable(27) = "texte"
            sTypeChampsEditable(28) = "texte"
            sTypeChampsEditable(29) = "texte"
            sTypeChampsEditable(30) = "texte"
            sTypeChampsEditable(31) = "image"
            sTypeChampsEditable(32) = "texte"
            sTypeChampsEditable(33) = "chemin_image"
            sTypeChampsEditable(34) = "texte"
            sTypeChampsEditable(35) = "texte"
            sTypeChampsEditable(36) = "texte"
            sTypeChampsEditable(37) = "texte"
            sTypeChampsEditable(38) = "texte"

            sValAjoutParDefautChampsEditable(0) = ""
            sValAjoutParDefautChampsEditable(1) = ""
            sValAjoutParDefautChampsEditable(2) = ""
            sValAjoutParDefautChampsEditable(3) = ""
            sValAjoutParDefautChampsEditable(4) = "NULL"
            sValAjoutParDefautChampsEditable(5) = "NULL"
            sValAjoutParDefautChampsEditable(6) = ""
            sValAjoutParDefautChampsEditable(7) = ""
            sValAjoutParDefautChampsEditable(8) = ""
            sValAjoutParDefautChampsEditable(9) = ""
            sValAjoutParDefautChampsEditable(10) = ""
            sValAjoutParDefautChampsEditable(11) = ""
            sValAjoutParDefautChampsEditable(12) = ""
            sValAjoutParDefautChampsEditable(13) = ""
            sValAjoutParDefautChampsEditable(14) = ""
            sValAjoutParDefautChampsEditable(15) = ""
            sValAjoutParDefautChampsEditable(16) = ""
            sValAjoutParDefautChampsEditable(17) = ""
            sValAjoutParDefautChampsEditable(18) = ""
            sValAjoutParDefautChampsEditable(19) = ""
            sValAjoutParDefautChampsEditable(20) = ""
            sValAjoutParDefautChampsEditable(21) = ""
            sValAjoutParDefautChampsEditable(22) = "1"
            ' Today's date as text in the current culture's format; LoadDataFeuille later assigns
            ' it to DateTimePicker23's value.
            sValAjoutParDefautChampsEditable(23) = Date.Today.ToString
            sValAjoutParDefautChampsEditable(24) = ""
            sValAjoutParDefautChampsEditable(25) = "0"
            sValAjoutParDefautChampsEditable(26) = "0"
            sValAjoutParDefautChampsEditable(27) = ""
            sValAjoutParDefautChampsEditable(28) = ""
            sValAjoutParDefautChampsEditable(29) = ""
            sValAjoutParDefautChampsEditable(30) = ""
            sValAjoutParDefautChampsEditable(31) = ""
            sValAjoutParDefautChampsEditable(32) = ""
            sValAjoutParDefautChampsEditable(33) = ""
            sValAjoutParDefautChampsEditable(34) = ""
            sValAjoutParDefautChampsEditable(35) = ""
            sValAjoutParDefautChampsEditable(36) = ""
            sValAjoutParDefautChampsEditable(37) = ""
            sValAjoutParDefautChampsEditable(38) = ""

            ' "case_texte" maps to a Txt_Feuille box, "datetime_picker" to a DateTimePicker,
            ' "combobox" and "dropdown" to a ComboBox, and "boite_image" to a PictureBox. The edit
            ' branch of LoadDataFeuille picks the control by this value.
            sTypeControleChampsEditable(0) = "case_texte"
            sTypeControleChampsEditable(1) = "case_texte"
            sTypeControleChampsEditable(2) = "case_texte"
            sTypeControleChampsEditable(3) = "case_texte"
            sTypeControleChampsEditable(4) = "datetime_picker"
            sTypeControleChampsEditable(5) = "datetime_picker"
            sTypeControleChampsEditable(6) = "case_texte"
            sTypeControleChampsEditable(7) = "case_texte"
            sTypeControleChampsEditable(8) = "case_texte"
            sTypeControleChampsEditable(9) = "case_texte"
            sTypeControleChampsEditable(10) = "case_texte"
            sTypeControleChampsEditable(11) = "case_texte"
            sTypeControleChampsEditable(12) = "case_texte"
            sTypeControleChampsEditable(13) = "case_texte"
            sTypeControleChampsEditable(14) = "case_texte"
            sTypeControleChampsEditable(15) = "case_texte"
            sTypeControleChampsEditable(16) = "case_texte"
            sTypeControleChampsEditable(17) = "case_texte"
            sTypeControleChampsEditable(18) = "case_texte"
            sTypeControleChampsEditable(19) = "case_texte"
            sTypeControleChampsEditable(20) = "case_texte"
            sTypeControleChampsEditable(21) = "case_texte"
            sTypeControleChampsEditable(22) = "combobox"
            sTypeControleChampsEditable(23) = "datetime_picker"
            sTypeControleChampsEditable(24) = "case_texte"
            sTypeControleChampsEditable(25) = "combobox"
            sTypeControleChampsEditable(26) = "case_texte"
            sTypeControleChampsEditable(27) = "case_texte"
            sTypeControleChampsEditable(28) = "case_texte"
            sTypeControleChampsEditable(29) = "case_texte"
            sTypeControleChampsEditable(30) = "case_texte"
            sTypeControleChampsEditable(31) = "boite_image"
            sTypeControleChampsEditable(32) = "case_texte"
            sTypeControleChampsEditable(33) = "case_texte"
            sTypeControleChampsEditable(34) = "case_texte"
            sTypeControleChampsEditable(35) = "case_texte"
            sTypeControleChampsEditable(36) = "case_texte"
            sTypeControleChampsEditable(37) = "case_texte"
            sTypeControleChampsEditable(38) = "dropdown"


            'Remplissage des tableaux sTableComboBox et sChampsComboBox pour les ComboBox
            If NB_ComboBox > 0 Then
                ' Display text for the sponsor list, with the company name first when present. A
                ' contact with company X, first name A, name B and user name C shows "X - A B
                ' (C)"; without a company it shows "A B (C)". The part in parentheses is dropped
                ' when ctNomUsager is empty, and || joins strings in the SQL.
                sChampsComboBox(0, 0) = "(CASE ctNomCIE WHEN '' THEN (ctPrenom1 || ' ' || ctNom1 || (CASE WHEN ctNomUsager <> '' THEN ' (' || ctNomUsager || ')' ELSE '' END)) ELSE (ctNomCIE || ' - ' || ctPrenom1 || ' ' || ctNom1 || (CASE WHEN ctNomUsager <> '' THEN ' (' || ctNomUsager || ')' ELSE '' END)) END)"
                sTableComboBox(0, 0) = "Contact"
                sTableComboBox(0, 1) = "25"
                ' ctNoSeq is appended as the second column, so the reader returns the text at
                ' column 0 and the key at column 1.
                sChampsComboBox(0, 0) = sChampsComboBox(0, 0) & ", ctNoSeq"
                sChampsComboBox(0, 1) = "25"

                For y = 0 To NB_ChampsEditable - 1
                    If sTypeControleChampsEditable(y) = "combobox" Then
                        For Each ComboBox In ComboBoxes
                            If ComboBox.Name = "ComboBox" & y.ToString Then
                                ' Field 22 uses a fixed list of four contact types with values 1
                                ' to 4. Value 2 is the one that enables the sponsor controls in
                                ' ComboBox22_SelectedIndexChanged.
                                If y = 22 Then
                                    ComboBox.Items.Add(New ValueDescriptionPair(1, ml_string(397, "Prospect")))
                                    ComboBox.Items.Add(New ValueDescriptionPair(2, ml_string(398, "Downline")))
                                    ComboBox.Items.Add(New ValueDescriptionPair(3, ml_string(28, "Upline")))
                                    ComboBox.Items.Add(New ValueDescriptionPair(4, ml_string(27, "Autres")))
                                    ComboBox.SelectedIndex = 0
                                Else
                                    ComboBox.Items.Clear()
                                    ' Finds the row of sChampsComboBox whose second entry equals
                                    ' the field index; for field 25 that is row 0.
                                    For i = 0 To NB_ComboBox - 1
                                        If CDbl(sChampsComboBox(i, 1)) = y Then
                                            ' Only contacts whose ctNoParrain is 0 or more are
                                            ' listed.
                                            sQuery = "SELECT " & sChampsComboBox(i, 0) & " FROM " & sTableComboBox(i, 0) & " WHERE ctNoParrain >= 0"
                                            Exit For
                                        End If
                                    Next
                                    LectureFBReader(FBReader, sQuery, Nothing)
                                    ' Two fixed entries come first, value -1 for no sponsor and
                                    ' value 0 for being one's own sponsor, so index 0 always
                                    ' carries -1.
                                    ComboBox.Items.Add(New ValueDescriptionPair(-1, "N/D"))
                                    ComboBox.Items.Add(New ValueDescriptionPair(0, "Je suis le parrain"))
                                    While FBReader.Read
                                        ' Value is the contact key from column 1 and the
                                        ' description is the built text from column 0.
                                        ComboBox.Items.Add(New ValueDescriptionPair(FBReader.GetValue(1), FBReader.GetString(0)))
                                    End While
                                    If ComboBox.Items.Count > 0 Then
                                        ComboBox.SelectedIndex = 0
                                    End If
                                End If

                            End If
                        Next
                    End If
                Next
            End If
            ' SMS address suffixes for field 38. LoadDataFeuille restores a saved choice by
            ' setting the combo's text, not its position.
            ComboBox38.Items.Add("@itelemigcelular.com.br")
            ComboBox38.Items.Add("@message.alltel.com")
            ComboBox38.Items.Add("@message.pioneerenidcellular.com")
            ComboBox38.Items.Add("@messaging.cellone-sf.com")
            ComboBox38.Items.Add("@messaging.centurytel.net")
            ComboBox38.Items.Add("@messaging.sprintpcs.com")
            ComboBox38.Items.Add("@mobile.att.net")
            ComboBox38.Items.Add("@mobile.cell1se.com")
            ComboBox38.Items.Add("@mobile.celloneusa.com")
            ComboBox38.Items.Add("@mobile.dobson.net")
            ComboBox38.Items.Add("@mobile.mycingular.com")
            ComboBox38.Items.Add("@mobile.mycingular.net")
            ComboBox38.Items.Add("@mobile.surewest.com")
            ComboBox38.Items.Add("@msg.acsalaska.com")
            ComboBox38.Items.Add("@msg.clearnet.com")
            ComboBox38.Items.Add("@msg.mactel.com")
            ComboBox38.Items.Add("@msg.myvzw.com")
            ComboBox38.Items.Add("@msg.telus.com")
            ComboBox38.Items.Add("@mycellular.com")
            ComboBox38.Items.Add("@mycingular.com")
            ComboBox38.Items.Add("@mycingular.net")
            ComboBox38.Items.Add("@mycingular.textmsg.com")
            ComboBox38.Items.Add("@o2.net.br")
            ComboBox38.Items.Add("@ondefor.com")
            ComboBox38.Items.Add("@pcs.rogers.com")
            ComboBox38.Items.Add("@personal-net.com.ar")
            ComboBox38.Items.Add("@personal.net.py")
            ComboBox38.Items.Add("@portafree.com")
            ComboBox38.Items.Add("@qwest.com")
            ComboBox38.Items.Add("@qwestmp.com")
            ComboBox38.Items.Add("@sbcemail.com")
            ComboBox38.Items.Add("@sms.bluecell.com")
            ComboBox38.Items.Add("@sms.cwjamaica.com")
            ComboBox38.Items.Add("@sms.edgewireless.com")
            ComboBox38.Items.Add("@sms.hickorytech.com")
            ComboBox38.Items.Add("@sms.net.nz")
            ComboBox38.Items.Add("@sms.pscel.com")
            ComboBox38.Items.Add("@smsc.vzpacifica.net")
            ComboBox38.Items.Add("@speedmemo.com")
            ComboBox38.Items.Add("@suncom1.com")
            ComboBox38.Items.Add("@sungram.com")
            ComboBox38.Items.Add("@telesurf.com.py")
            ComboBox38.Items.Add("@teletexto.rcp.net.pe")
            ComboBox38.Items.Add("@text.houstoncellular.net")
            ComboBox38.Items.Add("@text.telus.com")
            ComboBox38.Items.Add("@timnet.com")
            ComboBox38.Items.Add("@timnet.com.br")
            ComboBox38.Items.Add("@tms.suncom.com")
            ComboBox38.Items.Add("@tmomail.net")
            ComboBox38.Items.Add("@tsttmobile.co.tt")
            ComboBox38.Items.Add("@txt.bellmobility.ca")
            ComboBox38.Items.Add("@typetalk.ruralcellular.com")
            ComboBox38.Items.Add("@unistar.unifon.com.ar")
            ComboBox38.Items.Add("@uscc.textmsg.com")
            ComboBox38.Items.Add("@voicestream.net")
            ComboBox38.Items.Add("@vtext.com")
            ComboBox38.Items.Add("@wireless.bellsouth.com")
            ComboBox38.SelectedIndex = 0
            ' Runs after every list is filled, so the combo selections can be matched by value.
            LoadDataFeuille()

            bFormLoadFini = True

        End If
    End Sub


    ''' <summary>
    ''' Enter (character 13) saves the form, the same as the Save button.
    ''' </summary>
    Private Sub Frm_CONAjoutModif_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = ChrW(13) Then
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

    ''' <summary>
    ''' Highlights the text box or ComboBox38 that receives the focus, and the leave handler below
    ''' sets it back to white. sender is typed Object, so BackColor is set through late binding.
    ''' </summary>
    Private Sub Txt_Feuille0_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_Feuille7.Enter, Txt_Feuille24.Enter, Txt_Feuille26.Enter, Txt_Feuille33.Enter, Txt_Feuille32.Enter, Txt_Feuille19.Enter, Txt_Feuille18.Enter, Txt_Feuille17.Enter, Txt_Feuille16.Enter, Txt_Feuille21.Enter, Txt_Feuille20.Enter, Txt_Feuille3.Enter, Txt_Feuille6.Enter, Txt_Feuille1.Enter, Txt_Feuille0.Enter, Txt_Feuille15.Enter, Txt_Feuille2.Enter, Txt_Feuille8.Enter, Txt_Feuille11.Enter, Txt_Feuille12.Enter, Txt_Feuille9.Enter, Txt_Feuille14.Enter, Txt_Feuille13.Enter, Txt_Feuille10.Enter, Txt_Feuille29.Enter, Txt_Feuille30.Enter, Txt_Feuille28.Enter, Txt_Feuille27.Enter, Txt_Feuille37.Enter, Txt_Feuille36.Enter, Txt_Feuille35.Enter, Txt_Feuille34.Enter, ComboBox38.Enter
        sender.backcolor = Color.LightGoldenrodYellow
    End Sub

    Private Sub Txt_Feuille0_leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_Feuille7.leave, Txt_Feuille24.leave, Txt_Feuille26.leave, Txt_Feuille33.leave, Txt_Feuille32.leave, Txt_Feuille19.leave, Txt_Feuille18.leave, Txt_Feuille17.leave, Txt_Feuille16.leave, Txt_Feuille21.leave, Txt_Feuille20.leave, Txt_Feuille3.leave, Txt_Feuille6.leave, Txt_Feuille1.leave, Txt_Feuille0.leave, Txt_Feuille15.leave, Txt_Feuille2.leave, Txt_Feuille8.leave, Txt_Feuille11.leave, Txt_Feuille12.leave, Txt_Feuille9.leave, Txt_Feuille14.leave, Txt_Feuille13.leave, Txt_Feuille10.leave, Txt_Feuille29.leave, Txt_Feuille30.leave, Txt_Feuille28.leave, Txt_Feuille27.leave, Txt_Feuille37.leave, Txt_Feuille36.leave, Txt_Feuille35.leave, Txt_Feuille34.leave, ComboBox38.leave
        sender.backcolor = Color.White
    End Sub

    ''' <summary>
    ''' Lets the user pick an image file. The path goes into Txt_Feuille33, the field 33 text saved
    ''' with the record, and the picture goes into PictureBox31. A file that cannot be read as an
    ''' image clears the picture but keeps the path.
    ''' </summary>
    Private Sub btnSelImage31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelImage31.Click
        Dim ImagePath As String = ""

        ' The name is cleared first, so cancelling the dialog returns an empty name and both
        ' controls stay unchanged.
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()

        ImagePath = OpenFileDialog1.FileName
        If ImagePath = "" Then
            Exit Sub
        End If

        Txt_Feuille33.Text = ImagePath

        ' The image shown before is disposed, which frees its file.
        If Not PictureBox31.Image Is Nothing Then PictureBox31.Image.Dispose()
        Try
            PictureBox31.Image = System.Drawing.Image.FromFile(Txt_Feuille33.Text)

        Catch
            PictureBox31.Image = Nothing

        End Try
    End Sub

    ''' <summary>
    ''' Recomputes the level in Txt_Feuille26 from the chosen sponsor, whose key is the selected
    ''' item's Value. If the sponsor's ctLevel is 0 or more and its ctType is 2, the level is one
    ''' higher, so level 3 gives 4; otherwise the level is 0.
    ''' </summary>
    Private Sub ComboBox25_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox25.SelectedIndexChanged
        Dim iLevelParrain As Integer = CInt(RetUneValeurDBase("ctLevel", "Contact", "WHERE ctNoSeq = " & CInt(CType(ComboBox25.Items(ComboBox25.SelectedIndex), ValueDescriptionPair).Value), "INT"))
        If iLevelParrain >= 0 Then
            If RetUneValeurDBase("ctType", "Contact", "WHERE ctNoSeq = " & CInt(CType(ComboBox25.Items(ComboBox25.SelectedIndex), ValueDescriptionPair).Value), "INT") = 2 Then
                Txt_Feuille26.Text = CStr(iLevelParrain + 1)
            Else
                Txt_Feuille26.Text = "0"
            End If
        Else
            Txt_Feuille26.Text = "0"
        End If
    End Sub

    ''' <summary>
    ''' Opens Frm_SelContact as a selection window with bShowOnlyDownline set, then selects the
    ''' ComboBox25 item whose value equals the key left in gNoCONSelEnCours. Both flags are set
    ''' before ShowDialog and reset after it.
    ''' </summary>
    Private Sub btnSelParrain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelParrain.Click
        Dim y As Integer
        ' Placed before the dialog opens, so a key left from an earlier selection is not reused
        ' when the dialog sets nothing.
        gNoCONSelEnCours = 9999999
        Frm_SelContact.bShowOnlyDownline = True
        Frm_SelContact.bAsFenetreSelection = True
        Frm_SelContact.ShowDialog()

        Frm_SelContact.bAsFenetreSelection = False
        Frm_SelContact.bShowOnlyDownline = False

        ' The loop does not stop at the first match. If no item has the key, the current selection
        ' is left unchanged.
        For y = 0 To ComboBox25.Items.Count - 1
            If gNoCONSelEnCours = CType(ComboBox25.Items(y), ValueDescriptionPair).Value Then
                ComboBox25.SelectedIndex = y
            End If
        Next y

    End Sub

    ''' <summary>
    ''' Enables the sponsor choice only for contact type 2. Any other type disables the sponsor
    ''' combo and button, selects index 0 (value -1) and sets the level to 0. Setting that index
    ''' fires ComboBox25's handler first, and the level is then forced to "0".
    ''' </summary>
    Private Sub ComboBox22_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox22.SelectedIndexChanged
        ' Skipped until loading has finished, so the sponsor and level read from the record are
        ' kept.
        If bFormLoadFini = False Then Exit Sub
        If CInt(CType(ComboBox22.Items(ComboBox22.SelectedIndex), ValueDescriptionPair).Value) <> 2 Then
            ComboBox25.Enabled = False
            btnSelParrain.Enabled = False
            ComboBox25.SelectedIndex = 0
            Txt_Feuille26.Text = "0"
        Else
            ComboBox25.Enabled = True
            btnSelParrain.Enabled = True
        End If
    End Sub

    Private Sub Frm_CONAjoutModif_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
