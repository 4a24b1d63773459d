Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraPrinting
Imports System.Data.OleDb

Public Class Frm_REVAjoutModif

#Region "Initialiation"
    Public NoCONEnCours As Integer
    Dim bEscAJour As Boolean
    Dim ValInitEsc As Double
    ''' <summary>
    ''' Becomes True only at the very end of VisibleChanged, after LoadDataFeuille has put values
    ''' into every control.
    ''' </summary>
    Dim bFormLoadFini As Boolean = False
    Dim bDontDoChange As Boolean
    ''*Obsolete, Remplacer par Form.AddOwnedForm(ChildForm)
    ''*visibiliter avec
    ''*appeler avec Me.Owner.activate
    Public NoProjetEnCours As Integer
    Dim FeuilleAppelante As New Frm_Main
    ''' <summary>
    ''' Set to the Frm_Main instance only when the global bProvFrm_Main is True during
    ''' VisibleChanged; otherwise it stays Nothing.
    ''' </summary>
    Dim FeuilleProvenance As Object
    ''' <summary>
    ''' Key of the row created by RetQueryINSERTINTO, read back with MAX and handed to
    ''' RefreshIGridREV by Enregistrer.
    ''' </summary>
    Dim NouvNoSeq As Integer = 0
    ''' <summary>
    ''' Default text per field index used in Ajout mode; "NULL" for a date means an unchecked picker
    ''' rather than a date value.
    ''' </summary>
    Public sValAjoutParDefautChampsEditable() As String

    '---------------------
    ' Champs éditables
    '---------------------
    Public Const NB_ChampsEditable As Integer = 8
    Public sChampsEditable() As String
    Public sTitreChampsEditable() As String
    ''' <summary>
    ''' Type codes per field ("texte", "date", "argent2") that drive FormatChampsDBase, FormatString
    ''' and the picker format.
    ''' </summary>
    Public sTypeChampsEditable() As String
    ''' <summary>
    ''' Control kind per field, matched in LoadDataFeuille: case_texte, datetime_picker,
    ''' case_a_cocher, boutons_radio*, boite_image, combobox or dropdown.
    ''' </summary>
    Public sTypeControleChampsEditable() As String
    ''' <summary>
    ''' Passed to the INSERT and UPDATE builders together with the form; nothing in this class fills
    ''' it.
    ''' </summary>
    Public sValEnCoursChampsEditable() As String


    '--------------------------
    ' Champs spéciaux à faire
    '--------------------------
    Public Const NB_ChampsSpeciaux As Integer = 0
    ''' <summary>
    ''' With NB_ChampsSpeciaux at 0, VisibleChanged sizes these to upper bound -1, giving empty
    ''' arrays, so no extra columns reach the queries.
    ''' </summary>
    Public sNomChampsSpeciaux() As String
    Public sValChampsSpeciaux() As String
    Public sTypeChampsSpeciaux() As String

    '--------------------------
    ' Combo Box 
    '--------------------------
    Public NB_ComboBox As Integer = 0
    ''' <summary>
    ''' Two-column tables sized to NB_ComboBox rows; at 0 they are empty.
    ''' </summary>
    Public sTableComboBox(,) As String
    Public sChampsComboBox(,) As String
    '--------------------------
    ' GroupeOptions
    '--------------------------
    Public Const NB_GroupeOptions As Integer = 0
    ''' <summary>
    ''' Handed to RetListeValuesINSERT and RetListeValuesUPDATE; no code here assigns it, so it
    ''' stays at 0.
    ''' </summary>
    Private NB_TotalRadioButtonsFeuille As Integer
    Public sListeRadioButtons(,) As String
    Public sListeGroupeOptions(,) As String

    '-----------------------------------------------------
    ' Informations concernant le stockage dans la table
    '----------------------------------------------------
    Public sTable As String = "Revenus"
    ''' <summary>
    ''' sTableSeule is used for the INSERT and the MAX lookup, while sTable is used for the SELECT
    ''' and the UPDATE.
    ''' </summary>
    Public sTableSeule As String = "Revenus"
    ''' <summary>
    ''' Key column; the SELECT and the UPDATE filter on it, and its MAX is read after an insert.
    ''' </summary>
    Public sChampsRef As String = "rvNoSeq"

    ''' <summary>
    ''' Single reader reused for every query; it is opened by LectureFBReader and closed explicitly
    ''' after each use, before the next query reopens it.
    ''' </summary>
    Dim FBReader As OleDb.OleDbDataReader
    Dim FbComm As New OleDb.OleDbCommand

    ''' <summary>
    ''' Typed control lists rebuilt by FillListeControles; LoadDataFeuille and SetFocusControle find
    ''' a field's control in them by exact name.
    ''' </summary>
    Public CasesTexte As New List(Of TextBox)
    Public CasesACocher As New List(Of System.Windows.Forms.CheckBox)
    Public BoitesImage As New List(Of PictureBox)
    Public DateTimePicks As New List(Of Windows.Forms.DateTimePicker)
    Public BoutonsRadio As New List(Of Windows.Forms.RadioButton)
    Public GroupBoxes As New List(Of Windows.Forms.GroupBox)
    Public GroupBoxes2 As New List(Of Windows.Forms.GroupBox)
    Public GroupBoxes3 As New List(Of Windows.Forms.GroupBox)
    Public ComboBoxes As New List(Of Windows.Forms.ComboBox)

    ''' <summary>
    ''' Form-level loop variables shared by the For Each loops of FillListeControles and
    ''' LoadDataFeuille, so each loop overwrites them.
    ''' </summary>
    Dim Ctl As System.Windows.Forms.Control
    Dim Txt As TextBox
    Dim Chk As CheckBox
    Dim PicBox As PictureBox
    Dim DateTimePick As DateTimePicker
    Dim RadButt As RadioButton
    Dim GroupBox As GroupBox
    Dim ComboBox As ComboBox
    Dim ListeCasesTexte As New List(Of TextBox)

#End Region

#Region "Inscription des textbox dans la liste formelle"

    ''' <summary>
    ''' Rebuilds the control lists in two passes: top-level controls first, then the children of
    ''' each collected GroupBox. Controls nested deeper than one GroupBox, and radio buttons outside
    ''' a GroupBox named GroupBox*, are never collected. GroupBoxes2 and GroupBoxes3 are left
    ''' untouched.
    ''' </summary>
    Public Sub FillListeControles()
        ' Efface les listes sous forme de New List (N'efface pas le contenu d'un tableau - Set!)
        CasesTexte.Clear() : CasesACocher.Clear() : BoitesImage.Clear() : DateTimePicks.Clear() : GroupBoxes.Clear() : BoutonsRadio.Clear()
        ComboBoxes.Clear()

        '--------------------------------------------------------------------
        ' Méthode 1 : Remplie les groupbox et top level controls dans le form
        ' mais ne remplie pas les controls dans un GroupBox
        '--------------------------------------------------------------------
        For Each Ctl In Controls
            ' A prefix match only, so Txt_Feuille3 and any longer name starting the same way both
            ' qualify; the exact name check happens later in LoadDataFeuille.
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
        Next Ctl

        '--------------------------------------------------------------------------------------------------
        ' Méthode 2 : Remplie les radiobuttons et les controls enfants d'un groupBox
        ' Cette méthode ne fonctionne pas pour les groupbox et controls de top level
        '--------------------------------------------------------------------------------------------------
        For Each GroupBox In GroupBoxes
            ' Only GroupBoxes found in the first pass are searched, so this pass depends on the
            ' first one having run.
            For Each Ctl In GroupBox.Controls
                ' Kept as a separate If so radio buttons are gathered independently of the ElseIf
                ' chain below.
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
            Next Ctl
        Next GroupBox

    End Sub

#End Region

#Region "LoadDataFeuille"

    ''' <summary>
    ''' Must run after FillListeControles and after the field arrays are filled, since it looks up
    ''' controls by name and reads sChampsEditable, sTypeChampsEditable and
    ''' sTypeControleChampsEditable. In Modification mode it reads one row, and in Ajout mode it
    ''' writes sValAjoutParDefautChampsEditable into the controls.
    ''' </summary>
    Public Sub LoadDataFeuille()
        Dim I, J As Integer
        Dim bFocusForm As Boolean
        Dim RetGroupButt As Integer

        '-------------------------------------------
        ' Remplie la feuille avec les champs du CON
        '-------------------------------------------
        If gActionREVEnCours = TypeAction.Modification Then
            ' Builds a SELECT of the NB_ChampsEditable columns for the row whose sChampsRef equals
            ' gNoSeqREVEnCours, and opens FBReader on it.
            Call LectureFBReader(FBReader, RetQuerySelonNoSeq(gNoSeqREVEnCours, NB_ChampsEditable, sChampsEditable, sTable, sChampsRef), Nothing)

            'Lecture FBReader
            FBReader.Read()

            ' Each field index is checked against every control kind, but only the branch matching
            ' its kind finds a control with that index.
            For I = 0 To NB_ChampsEditable - 1
                'Set the focus
                If sChampsEditable(I) = gChampsAModifier Then
                    bFocusForm = True
                Else
                    bFocusForm = False
                End If

                If sTypeControleChampsEditable(I) = "case_texte" Then
                    For Each Txt In CasesTexte
                        If Txt.Name = "Txt_Feuille" & I.ToString Then
                            Txt.Text = FormatChampsDBase(sTypeChampsEditable(I), FBReader, I, "")
                            ' In a single-line If, every colon-separated statement belongs to the
                            ' Then part, so selection and focus change only for the chosen field.
                            If bFocusForm Then Txt.SelectionLength = Txt.Text.Length : Txt.SelectionStart = 0 : Txt.Focus() 'Highlight text
                            ' Applied after the text is set, so the formatting for the type code
                            ' (for example argent2 on rvValeurTotale) works on the loaded value.
                            FormatString(Txt, sTypeChampsEditable(I)) 'Include format $ % 0
                            Exit For
                        End If
                    Next Txt
                End If

                If sTypeControleChampsEditable(I) = "datetime_picker" Then
                    For Each DateTimePick In DateTimePicks
                        If DateTimePick.Name = "DateTimePicker" & I.ToString Then
                            ' A null database date comes back as "NULL"; the picker then shows
                            ' today's date but is unchecked, so it reads as empty.
                            If FormatChampsDBase(sTypeChampsEditable(I), FBReader, I, "") = "NULL" Then
                                DateTimePick.Value = Date.Now.ToString
                                DateTimePick.Checked = False
                            Else
                                DateTimePick.Value = FormatChampsDBase(sTypeChampsEditable(I), FBReader, I, "")
                                ' Checked is set only when the picker shows a checkbox; otherwise
                                ' the value alone represents the date.
                                If DateTimePick.ShowCheckBox Then
                                    DateTimePick.Checked = True
                                End If
                            End If

                            Select Case sTypeChampsEditable(I)
                                Case "date"
                                    DateTimePick.Format = Windows.Forms.DateTimePickerFormat.Short
                                Case "heure"
                                    ' Uses the locale time pattern without seconds; a pattern such
                                    ' as "HH:mm:ss" becomes "HH:mm".
                                    DateTimePick.CustomFormat = Replace(GetLocaleInfo(GetLocaleInfoFlags.LOCALE_STIMEFORMAT), ":ss", "")
                                    DateTimePick.Format = Windows.Forms.DateTimePickerFormat.Custom
                                Case "heure:ss"
                                    DateTimePick.Format = Windows.Forms.DateTimePickerFormat.Time
                            End Select

                            ' Both paths leave the loop once the named picker is handled; only the
                            ' focus call differs.
                            If bFocusForm Then
                                DateTimePick.Focus()
                                Exit For
                            Else
                                Exit For
                            End If

                        End If
                    Next DateTimePick
                End If
                If sTypeControleChampsEditable(I) = "case_a_cocher" Then
                    For Each Chk In CasesACocher
                        If Chk.Name = "ChkBox" & I.ToString Then
                            ' The column is read as an integer; 1 checks the box and any other
                            ' number clears it.
                            If CInt(FBReader.GetValue(I)) = 1 Then
                                Chk.Checked = True
                            Else
                                Chk.Checked = False
                            End If
                            Exit For
                        End If
                    Next Chk
                End If

                If sTypeControleChampsEditable(I) Like "boutons_radio*" Then
                    ' The stored number picks the button: a value of 2 in field 5 checks
                    ' RadioButton5_2 inside GroupBox5.
                    RetGroupButt = FBReader.GetValue(I)
                    For Each GroupBox In GroupBoxes
                        If GroupBox.Name = "GroupBox" & I.ToString Then
                            For Each RadButt In BoutonsRadio
                                If RadButt.Name = "RadioButton" & I.ToString & "_" & RetGroupButt.ToString Then
                                    RadButt.Checked = True
                                End If
                            Next RadButt
                        End If
                    Next GroupBox
                End If

                If sTypeControleChampsEditable(I) = "boite_image" Then
                    For Each PicBox In BoitesImage
                        If PicBox.Name = "PictureBox" & I.ToString Then
                            Try
                                ' The column holds a file path; if the file cannot be loaded, the
                                ' catch leaves the box empty instead of failing the load.
                                PicBox.Image = Image.FromFile(FBReader.GetString(I))
                                Exit For
                            Catch
                                PicBox.Image = Nothing
                                Exit For
                            End Try
                        End If
                    Next PicBox
                End If

                If sTypeControleChampsEditable(I) = "combobox" Then
                    For Each ComboBox In ComboBoxes
                        If ComboBox.Name = "ComboBox" & I.ToString Then
                            For J = 0 To ComboBox.Items.Count - 1
                                ' Writes each item's value to the trace output while searching.
                                Trace.WriteLine(CType(ComboBox.Items(J), ValueDescriptionPair).Value)
                                ' Items must be ValueDescriptionPair objects; the first item whose
                                ' Value equals the stored integer is selected, and if none match,
                                ' the selection stays as it was.
                                If CInt(FBReader.GetValue(I)) = CInt(CType(ComboBox.Items(J), ValueDescriptionPair).Value) Then
                                    ComboBox.SelectedIndex = J
                                    Exit For
                                End If
                            Next J
                        End If
                    Next ComboBox
                End If

                If sTypeControleChampsEditable(I) = "dropdown" Then
                    For Each ComboBox In ComboBoxes
                        If ComboBox.Name = "ComboBox" & I.ToString Then
                            ' Dropdowns show the formatted column text directly rather than
                            ' selecting an item.
                            ComboBox.Text = FormatChampsDBase(sTypeChampsEditable(I), FBReader, I, "")
                        End If
                    Next ComboBox
                End If

            Next I
            ' Closing here frees FBReader for the next LectureFBReader call.
            FBReader.Close()
        ElseIf gActionREVEnCours = TypeAction.Ajout Then
            For I = 0 To NB_ChampsEditable - 1
                For Each ComboBox In ComboBoxes
                    If ComboBox.Name = "ComboBox" & I.ToString Then
                        If sTypeControleChampsEditable(I) = "dropdown" Then
                            ComboBox.Text = sValAjoutParDefautChampsEditable(I)
                        Else
                            ' For non-dropdown combos, the default string is converted to an item
                            ' index.
                            ComboBox.SelectedIndex = sValAjoutParDefautChampsEditable(I)
                        End If
                    End If
                Next
                For Each Txt In CasesTexte
                    If Txt.Name = "Txt_Feuille" & I.ToString Then
                        Txt.Text = sValAjoutParDefautChampsEditable(I)
                        FormatString(Txt, sTypeChampsEditable(I))
                    End If
                Next Txt
                For Each DateTimePick In DateTimePicks
                    ' "DateTimePicker" is 14 characters, so Mid from position 15 yields the index:
                    ' "DateTimePicker1" gives "1", which selects sTypeChampsEditable(1) = "date".
                    If DateTimePick.Name = "DateTimePicker" & I.ToString And InStr(DateTimePick.Name, "_Time") = False Then
                        Select Case sTypeChampsEditable(Mid(DateTimePick.Name, 15, 2))
                            Case "date"
                                DateTimePick.Format = Windows.Forms.DateTimePickerFormat.Short
                            Case "heure"
                                DateTimePick.CustomFormat = Replace(GetLocaleInfo(GetLocaleInfoFlags.LOCALE_STIMEFORMAT), ":ss", "")
                                DateTimePick.Format = Windows.Forms.DateTimePickerFormat.Custom
                            Case "heure:ss"
                                DateTimePick.Format = Windows.Forms.DateTimePickerFormat.Time
                        End Select
                    End If
                    If DateTimePick.Name = "DateTimePicker" & I.ToString Then
                        ' The date field's default "NULL" shows the checkbox unchecked; any other
                        ' default is converted to a Date.
                        If sValAjoutParDefautChampsEditable(I) = "NULL" Then
                            DateTimePick.ShowCheckBox = True
                            DateTimePick.Checked = False
                        Else
                            DateTimePick.Value = sValAjoutParDefautChampsEditable(I)
                        End If
                    End If
                Next DateTimePick
                For Each Chk In CasesACocher
                    If Chk.Name = "ChkBox" & I.ToString Then
                        ' The default is compared numerically with 0: "0" leaves the box
                        ' unchecked, and any other number checks it.
                        If sValAjoutParDefautChampsEditable(I) = 0 Then
                            Chk.Checked = False
                        Else
                            Chk.Checked = True
                        End If
                    End If
                Next Chk
                For Each PicBox In BoitesImage
                    If PicBox.Name = "PictureBox" & I.ToString Then
                        ' New rows start with no image.
                        PicBox.Image = Nothing
                    End If
                Next PicBox
                For Each GroupBox In GroupBoxes
                    If GroupBox.Name = "GroupBox" & I.ToString Then
                        ' "GroupBox" is 8 characters, so Mid from position 9 recovers the index:
                        ' "GroupBox5" gives 5, the same value as I.
                        RetGroupButt = CInt(Mid(GroupBox.Name, 9, 2))
                        For Each RadButt In BoutonsRadio
                            If RadButt.Name = "RadioButton" & RetGroupButt.ToString & "_" & sValAjoutParDefautChampsEditable(I) Then
                                RadButt.Checked = True
                            End If
                        Next RadButt
                    End If
                Next GroupBox
            Next I

        End If

    End Sub

#End Region

#Region "RetQueryINSERTINTO"
    ''' <summary>
    ''' Builds and executes the INSERT from the controls' current values, then reads back the new
    ''' key into NouvNoSeq. The return value is the SQL text that was run.
    ''' </summary>
    Public Function RetQueryINSERTINTO() As String
        Dim sListeValues As String
        Dim sChampsSpeciaux As String
        Dim sValeursSpeciales As String = ""

        'Liste values
        sChampsSpeciaux = ""
        ' Reads the values from the controls on Me, in the same field order as the column list
        ' below.
        sListeValues = RetListeValuesINSERT(Me, NB_ChampsEditable, NB_TotalRadioButtonsFeuille, sTypeChampsEditable, sValEnCoursChampsEditable, sValChampsSpeciaux)
        ' The comma is added only when there are special fields, so with none the column list gets
        ' no trailing ", ".
        If RetListeChamps(NB_ChampsSpeciaux, sNomChampsSpeciaux, sTypeChampsSpeciaux, "", True) <> "" Then sChampsSpeciaux = ", " & RetListeChamps(NB_ChampsSpeciaux, sNomChampsSpeciaux, sTypeChampsSpeciaux, "", True) Else sChampsSpeciaux = ""
        ' Produces INSERT INTO Revenus (editable columns) VALUES(values); sValeursSpeciales stays
        ' empty here.
        RetQueryINSERTINTO = "INSERT INTO " & sTableSeule & " (" & RetListeChamps(NB_ChampsEditable, sChampsEditable, sTypeChampsEditable, "", True) & sChampsSpeciaux & ") VALUES(" & sListeValues & sValeursSpeciales & ")"
        ExecuteQuery(RetQueryINSERTINTO)

        'Retourne le NoSeqSeq
        Call LectureFBReader(FBReader, "SELECT MAX(" & sChampsRef & ") FROM " & sTableSeule, Nothing)
        FBReader.Read()
        ' The largest rvNoSeq after the insert is taken as the new row's key.
        NouvNoSeq = FBReader.GetValue(0)
        FBReader.Close()

    End Function
#End Region

#Region "RetQueryUPDATE"
    ''' <summary>
    ''' Builds and executes an UPDATE of every editable column, restricted to the row
    ''' gNoSeqREVEnCours, which is the same key LoadDataFeuille read.
    ''' </summary>
    Public Function RetQueryUPDATE() As String
        Dim sListeChampsValues As String

        sListeChampsValues = RetListeValuesUPDATE(Me, sChampsEditable, NB_ChampsEditable, NB_TotalRadioButtonsFeuille, sTypeChampsEditable, sValEnCoursChampsEditable, sValChampsSpeciaux, sNomChampsSpeciaux)
        ' The WHERE clause uses the global key, not a value read from the form.
        RetQueryUPDATE = "UPDATE  " & sTable & " SET  " & sListeChampsValues & " WHERE " & sChampsRef & " = " & gNoSeqREVEnCours.ToString
        ExecuteQuery(RetQueryUPDATE)
    End Function
#End Region

#Region "Enregistrer"
    ''' <summary>
    ''' Writes according to gActionREVEnCours, refreshes the revenue grid at the affected key, and
    ''' always closes and disposes the form, even when the action is neither Modification nor Ajout.
    ''' </summary>
    Public Sub Enregistrer()
        If gActionREVEnCours = TypeAction.Modification Then
            Call RetQueryUPDATE()
            ' After an update, the grid is refreshed at Frm_revenus.NoSeqEnCoursREV; after an
            ' insert, at NouvNoSeq.
            Frm_revenus.RefreshIGridREV(False, False, False, True, 0, Frm_revenus.NoSeqEnCoursREV, False)
        ElseIf gActionREVEnCours = TypeAction.Ajout Then
            Call RetQueryINSERTINTO()
            Frm_revenus.RefreshIGridREV(False, False, False, True, 0, NouvNoSeq, False)
        End If
        ' Disposing releases the form, so it cannot be shown again afterward.
        Me.Close() : Me.Dispose()
    End Sub
#End Region

#Region "Activated"
    ''' <summary>
    ''' Runs on every activation, not only the first, passing Txt_Feuille2, the field arrays and the
    ''' control lists to SetFocusControle.
    ''' </summary>
    Private Sub Frm_REVAjoutModif_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        'Set focus
        SetFocusControle(Txt_Feuille2, NB_ChampsEditable, sChampsEditable, sTypeControleChampsEditable, gActionREVEnCours, CasesTexte, DateTimePicks, ComboBoxes)
    End Sub
#End Region

    ''' <summary>
    ''' Does all of the setup because it fires when the form is shown; the early exit skips the work
    ''' when the form is hidden. The order matters: arrays are sized, controls are collected, field
    ''' definitions are filled, then LoadDataFeuille reads them.
    ''' </summary>
    Private Sub Frm_REVAjoutModif_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        'visibility check
        If Me.Visible = False Then Exit Sub
        '---------------------------------------------------------
        ' Remplie la liste des sChamps et des TitreDeChamps
        '---------------------------------------------------------

        '---------------------------------------------------------------
        ' Initialise les listes sous forme de tableaux
        '---------------------------------------------------------------

        ReDim sValAjoutParDefautChampsEditable(NB_ChampsEditable - 1)
        ' ReDim without Preserve discards earlier contents, so each time the form is shown,
        ' everything is rebuilt from scratch.
        ReDim sChampsEditable(NB_ChampsEditable - 1)
        ReDim sTitreChampsEditable(NB_ChampsEditable - 1)
        ReDim sTypeChampsEditable(NB_ChampsEditable - 1)
        ReDim sTypeControleChampsEditable(NB_ChampsEditable - 1)
        ReDim sValEnCoursChampsEditable(NB_ChampsEditable - 1)
        ' NB_ChampsSpeciaux - 1 is -1, which creates empty arrays.
        ReDim sNomChampsSpeciaux(NB_ChampsSpeciaux - 1)
        ReDim sValChampsSpeciaux(NB_ChampsSpeciaux - 1)
        ReDim sTypeChampsSpeciaux(NB_ChampsSpeciaux - 1)
        ReDim sTableComboBox(NB_ComboBox - 1, 1)
        ReDim sChampsComboBox(NB_ComboBox - 1, 1)

        '--------------------------------------------------------------
        ' Initialise le formulaire
        '-------------------------------------------------------------

        Call FillListeControles()
        If bProvFrm_Main Then
            FeuilleProvenance = Frm_Main
        End If

        ' Remplie les libellés pour UDF (si disponible)
        If glblREV_UDF1 = "" Then
            ' Shows the localized "(N/A) :" caption when no custom name is stored for this field.
            lblUDF1.Text = ml_string(375, "(N/A) :")
        Else
            ' A stored custom name becomes the caption, followed by the localized separator from
            ' ml_string 425.
            lblUDF1.Text = glblREV_UDF1 & ml_string(425, " :")
        End If
        If glblREV_UDF2 = "" Then
            lblUDF2.Text = ml_string(375, "(N/A) :")
        Else
            lblUDF2.Text = glblREV_UDF2 & ml_string(425, " :")
        End If
        If glblREV_UDF3 = "" Then
            lblUDF3.Text = ml_string(375, "(N/A) :")
        Else
            lblUDF3.Text = glblREV_UDF3 & ml_string(425, " :")
        End If


        'Définition des champs modifiables
        sChampsEditable(0) = "rvDescription" : sChampsEditable(1) = "rvDate" : sChampsEditable(2) = "rvReference" : sChampsEditable(3) = "rvValeurTotale"
        ' Index order must match the control names: index 1 (rvDate) is DateTimePicker1, the rest
        ' are Txt_FeuilleN, and indexes 5 to 7 are the UDF columns labelled by lblUDF1 to lblUDF3.
        sChampsEditable(4) = "rvNote" : sChampsEditable(5) = "rvUDF1" : sChampsEditable(6) = "rvUDF2" : sChampsEditable(7) = "rvUDF3"

        'Définition des types de champs
        sTypeChampsEditable(0) = "texte" : sTypeChampsEditable(1) = "date" : sTypeChampsEditable(2) = "texte" : sTypeChampsEditable(3) = "argent2"
        ' "argent2" marks rvValeurTotale as a money field for formatting; all other fields except
        ' the date are plain text.
        sTypeChampsEditable(4) = "texte" : sTypeChampsEditable(5) = "texte" : sTypeChampsEditable(6) = "texte" : sTypeChampsEditable(7) = "texte"

        'Définition de la valeur par défaut lors d'un Ajout ou d'un Achat Rapide (Feuille de données)
        sValAjoutParDefautChampsEditable(0) = "" : sValAjoutParDefautChampsEditable(1) = "NULL" : sValAjoutParDefautChampsEditable(2) = ""
        ' New rows start with an amount of "0" and the date as "NULL", meaning unchecked.
        sValAjoutParDefautChampsEditable(3) = "0" : sValAjoutParDefautChampsEditable(4) = ""
        sValAjoutParDefautChampsEditable(5) = "" : sValAjoutParDefautChampsEditable(6) = "" : sValAjoutParDefautChampsEditable(7) = ""


        ' Only field 1 uses a date picker; the other seven are text boxes.
        sTypeControleChampsEditable(0) = "case_texte" : sTypeControleChampsEditable(1) = "datetime_picker"
        sTypeControleChampsEditable(2) = "case_texte" : sTypeControleChampsEditable(3) = "case_texte" : sTypeControleChampsEditable(4) = "case_texte" : sTypeControleChampsEditable(5) = "case_texte"
        sTypeControleChampsEditable(6) = "case_texte" : sTypeControleChampsEditable(7) = "case_texte"

        '-------------------------------------------------------
        ' Initialise le contenu des ComboBox
        ' et le lien vers la table
        '---------------------------------------------------------
        If NB_ComboBox > 0 Then
        End If

        'Remplie la feuille avec les données correspondant à l'index
        '---------------------------------------------------------------------
        Call LoadDataFeuille()

        ' Set last, so it is True only once every control holds its loaded or default value.
        bFormLoadFini = True



    End Sub


#Region "KeyPressAjoutModif"
    ''' <summary>
    ''' Pressing Enter saves immediately through Enregistrer, just like the save button.
    ''' </summary>
    Private Sub Frm_REVAjoutModif_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Enregistrer()
        End If
    End Sub
#End Region

#Region "Boutons"
    Private Sub btnEnregistrer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnregistrer.Click
        Call Enregistrer()
    End Sub

    ''' <summary>
    ''' Closes without running any query, so edits are discarded.
    ''' </summary>
    Private Sub btnAnnuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnuler.Click
        Me.Close() : Me.Dispose()
    End Sub
#End Region

#Region "Focus sur les controls"
    ''' <summary>
    ''' Txt_Feuille1 is absent from both handler lists because field 1 is a date picker; sender is
    ''' late-bound to reach BackColor.
    ''' </summary>
    Private Sub Txt_Feuille0_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt_Feuille3.Enter, Txt_Feuille4.Enter, Txt_Feuille5.Enter, Txt_Feuille2.Enter, Txt_Feuille0.Enter, Txt_Feuille6.Enter, Txt_Feuille7.Enter
        sender.backcolor = Color.LightGoldenrodYellow
    End Sub
    Private Sub Txt_Feuille0_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt_Feuille3.Leave, Txt_Feuille4.Leave, Txt_Feuille5.Leave, Txt_Feuille2.Leave, Txt_Feuille0.Leave, Txt_Feuille6.Leave, Txt_Feuille7.Leave
        sender.backcolor = Color.White
    End Sub
#End Region

#Region "Rech Nom Champs personalisé"
    ''' <summary>
    ''' Asks for a new caption for the first custom field. Cancelling returns "", so it exits along
    ''' with an unchanged name. Otherwise it stores the name in REGLESCOMPIL, reloads it into
    ''' glblREV_UDF1, and updates the label.
    ''' </summary>
    Private Sub lblRechUDF1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblUDF1.Click
        Dim sTemp As String
        sTemp = InputBox(ml_string(376, "Inscrivez le nom du champs pré-défini :"), "MLM Network Marketing Helper", glblREV_UDF1)
        If glblREV_UDF1 = sTemp Or sTemp = "" Then Exit Sub
        ' The UPDATE has no WHERE clause, so it sets rcREV_UDF1 on every REGLESCOMPIL row; the
        ' text passes through CheckApos before being quoted.
        Call ExecuteQuery("UPDATE REGLESCOMPIL SET rcREV_UDF1 = '" & CheckApos(sTemp) & "'")
        ' The global is re-read from the database rather than copied from sTemp, so the label
        ' shows what was actually stored.
        glblREV_UDF1 = RetUneValeurDBase("rcREV_UDF1", "REGLESCOMPIL", "", "String")
        If glblREV_UDF1 = "" Then
            lblUDF1.Text = ml_string(375, "(N/A) :")
        Else
            lblUDF1.Text = glblREV_UDF1 & ml_string(425, " :")
        End If
    End Sub

    ''' <summary>
    ''' Same flow as lblRechUDF1_Click, applied to rcREV_UDF2, glblREV_UDF2 and lblUDF2.
    ''' </summary>
    Private Sub lblRechUDF2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblUDF2.Click
        Dim sTemp As String
        sTemp = InputBox(ml_string(376, "Inscrivez le nom du champs pré-défini :"), "MLM Network Marketing Helper", glblREV_UDF2)
        If glblREV_UDF2 = sTemp Or sTemp = "" Then Exit Sub
        ' Again no WHERE clause, so all REGLESCOMPIL rows receive the new rcREV_UDF2 value.
        Call ExecuteQuery("UPDATE REGLESCOMPIL SET rcREV_UDF2 = '" & CheckApos(sTemp) & "'")
        glblREV_UDF2 = RetUneValeurDBase("rcREV_UDF2", "REGLESCOMPIL", "", "String")
        If glblREV_UDF2 = "" Then
            lblUDF2.Text = ml_string(375, "(N/A) :")
        Else
            lblUDF2.Text = glblREV_UDF2 & ml_string(425, " :")
        End If
    End Sub

    ''' <summary>
    ''' Same flow as lblRechUDF1_Click, applied to rcREV_UDF3, glblREV_UDF3 and lblUDF3.
    ''' </summary>
    Private Sub lblRechUDF3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblUDF3.Click
        Dim sTemp As String
        sTemp = InputBox(ml_string(376, "Inscrivez le nom du champs pré-défini :"), "MLM Network Marketing Helper", glblREV_UDF3)
        If glblREV_UDF3 = sTemp Or sTemp = "" Then Exit Sub
        Call ExecuteQuery("UPDATE REGLESCOMPIL SET rcREV_UDF3 = '" & CheckApos(sTemp) & "'")
        ' Reloading the stored value keeps glblREV_UDF3 in step with the database, and
        ' LoadDataFeuille's caption logic relies on that global the next time the form is shown.
        glblREV_UDF3 = RetUneValeurDBase("rcREV_UDF3", "REGLESCOMPIL", "", "String")
        If glblREV_UDF3 = "" Then
            lblUDF3.Text = ml_string(375, "(N/A) :")
        Else
            lblUDF3.Text = glblREV_UDF3 & ml_string(425, " :")
        End If
    End Sub
#End Region

End Class
