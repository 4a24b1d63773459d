' Dialog that adds or edits one row of the Commandes table (an order tied to a contact, with date,
' number, total value, note and three user-defined text fields). Each time the form becomes
' visible it rebuilds parallel arrays describing the eight editable fields and collects the form's
' controls into typed lists. It then fills the contact ComboBox from the Contact table and loads
' either the existing row or the insert defaults. Field index i is tied to controls whose names
' end in i, such as Txt_Feuille2 or ComboBox0. Saving runs an UPDATE or INSERT, refreshes the
' calling window's grid with the row's key, then closes and disposes the form.
Imports System
Imports System.Drawing
Imports System.Data
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports DevExpress.XtraPrinting
Imports System.Text
Imports System.Math
Imports System.Drawing.Drawing2D
Imports System.Collections.Generic


Public Class Frm_COMAjoutModif
    ''' <summary>
    ''' Contact number for the order. In insert mode ComboBox0 is preselected to the item whose
    ''' value equals it, and Enregistrer overwrites it from the selected item before saving.
    ''' </summary>
    Public NoCONEnCours As Integer
    Dim bEscAJour As Boolean
    Dim ValInitEsc As Double
    Dim bFormLoadFini As Boolean = False
    Dim bDontDoChange As Boolean
    Public NoProjetEnCours As Integer
    ''' <summary>
    ''' Insert-mode default for each editable field, indexed like sChampsEditable. "NULL" leaves a
    ''' date picker unchecked, and "0" selects the first ComboBox item or clears a check box.
    ''' </summary>
    Public sValAjoutParDefautChampsEditable() As String


    Dim FeuilleAppelante As Frm_Main = New Frm_Main
    Dim FeuilleProvenance As Object
    ''' <summary>
    ''' Key of the row created by RetQueryINSERTINTO, passed to the calling grid's refresh after an
    ''' insert.
    ''' </summary>
    Dim NouvNoSeq As Integer = 0

    'Pour équivalences, voir fonction FillListeControles() et RetQueryINSERTINTO
    Public Const NB_ChampsEditable As Integer = 8
    ''' <summary>
    ''' Database column names of the editable fields. Index i here selects element i in every other
    ''' sChamps/sType array, reader column i in LoadDataFeuille, and the control whose name ends in
    ''' i.
    ''' </summary>
    Public sChampsEditable() As String
    Public sTitreChampsEditable() As String
    ''' <summary>
    ''' Data type of each field ("nombre0", "date", "texte", "argent2"). It drives formatting of
    ''' loaded values and the picker format.
    ''' </summary>
    Public sTypeChampsEditable() As String
    ''' <summary>
    ''' Kind of control bound to each field ("case_texte", "datetime_picker", "combobox", etc.).
    ''' LoadDataFeuille uses it to decide which control list to search.
    ''' </summary>
    Public sTypeControleChampsEditable() As String
    Public sValEnCoursChampsEditable() As String

    'Pour équivalences, voir fonction FillListeControles() et RetQueryINSERTINTO
    Public Const NB_ChampsSpeciaux As Integer = 0
    ''' <summary>
    ''' With NB_ChampsSpeciaux = 0 the ReDim in VisibleChanged makes these zero-length arrays, so no
    ''' special columns join the INSERT or UPDATE.
    ''' </summary>
    Public sNomChampsSpeciaux() As String
    Public sValChampsSpeciaux() As String
    Public sTypeChampsSpeciaux() As String

    'Départ à 1...les Txt_Feuille(Index+24) au IF correspondants
    Public NB_ComboBox As Integer = 1
    ''' <summary>
    ''' One row per lookup ComboBox: column 0 holds the table (or the SELECT list), column 1 the
    ''' editable-field index as text. For example, "0" binds the row to ComboBox0.
    ''' </summary>
    Public sTableComboBox(,) As String
    Public sChampsComboBox(,) As String

    'Pour équivalences, voir fonction FillListeControles() et RetQueryINSERTINTO
    Public Const NB_GroupeOptions As Integer = 0
    Private NB_TotalRadioButtonsFeuille As Integer
    Public sListeRadioButtons(,) As String
    Public sListeGroupeOptions(,) As String

    ''' <summary>
    ''' The target table and its key column. Every query built below uses sChampsRef both to find a
    ''' row and to read back a new row's number.
    ''' </summary>
    Public sTable As String = "Commandes"
    Public sTableSeule As String = "Commandes"
    Public sChampsRef As String = "comNoSeq"

    ''' <summary>
    ''' Single reader shared by every query this form runs. Each LectureFBReader call reuses it, so
    ''' a reader must be fully consumed before the next query is issued.
    ''' </summary>
    Dim FBReader As OleDb.OleDbDataReader
    Dim FbComm As New OleDbCommand

    ''' <summary>
    ''' Typed lists filled by FillListeControles. LoadDataFeuille and SetFocusControle find a
    ''' field's control by searching these lists by name.
    ''' </summary>
    Public CasesTexte As New List(Of TextBox)
    Public CasesACocher As New List(Of CheckBox)
    Public BoitesImage As New List(Of PictureBox)
    Public DateTimePicks As New List(Of DateTimePicker)
    Public BoutonsRadio As New List(Of RadioButton)
    Public GroupBoxes As New List(Of GroupBox)
    Public GroupBoxes2 As New List(Of GroupBox)
    Public GroupBoxes3 As New List(Of GroupBox)
    Public ComboBoxes As New List(Of ComboBox)

    ''' <summary>
    ''' Class-level variables that the For Each loops below use as their iteration variables. Nested
    ''' loops therefore share them rather than owning locals.
    ''' </summary>
    Dim Ctl As Control
    Dim Txt As TextBox
    Dim Chk As CheckBox
    Dim PicBox As PictureBox
    Dim DateTimePick As DateTimePicker
    Dim RadButt As RadioButton
    Dim GroupBox As Windows.Forms.GroupBox
    Dim ComboBox As Windows.Forms.ComboBox

    Dim ListeCasesTexte As New List(Of TextBox)

    ''' <summary>
    ''' Rebuilds the typed control lists by name prefix. It looks at controls placed directly on the
    ''' form and one level down inside GroupBox controls. Controls in other containers, or nested
    ''' deeper, are not collected. It must run before LoadDataFeuille, which only sees controls in
    ''' these lists.
    ''' </summary>
    Public Sub FillListeControles()

        CasesTexte.Clear()
        CasesACocher.Clear()
        BoitesImage.Clear()
        DateTimePicks.Clear()
        GroupBoxes.Clear()
        BoutonsRadio.Clear()
        ComboBoxes.Clear()

        ' First pass covers only the form's direct children. GroupBoxes gathered here drive the
        ' second pass.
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

        For Each GroupBox In GroupBoxes
            For Each Ctl In GroupBox.Controls
                ' Radio buttons are only picked up inside group boxes, and this test is separate
                ' from the If chain that follows.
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
    ''' Puts data into the controls. In edit mode (gActionCOMEnCours = 1) it reads the current row.
    ''' In insert mode (gActionCOMEnCours = 2) it applies sValAjoutParDefautChampsEditable. It
    ''' relies on the descriptor arrays and control lists already being filled by VisibleChanged.
    ''' </summary>
    Public Sub LoadDataFeuille()
        Dim i As Integer
        Dim ii As Integer
        Dim IndexCombo As Integer
        Dim bThisFieldMustHaveFocus As Boolean

        If gActionCOMEnCours = 1 Then 'MODIF

            ' Selects the row whose key is gNoSeqCOMEnCours, listing the columns of
            ' sChampsEditable. Reader column i is then read as field i throughout the loop.
            LectureFBReader(FBReader, RetQuerySelonNoSeq(gNoSeqCOMEnCours, NB_ChampsEditable, sChampsEditable, sTable, sChampsRef), Nothing)

            FBReader.Read()

            For i = 0 To (NB_ChampsEditable - 1)

                ' gChampsAModifier names the field the caller wants focused. At most one field
                ' matches, and it gets its text selected or its control focused.
                If sChampsEditable(i) = gChampsAModifier Then
                    bThisFieldMustHaveFocus = True
                Else
                    bThisFieldMustHaveFocus = False
                End If


                If sTypeControleChampsEditable(i) = "case_texte" Then
                    For Each Txt In CasesTexte
                        If Txt.Name = "Txt_Feuille" & i.ToString Then
                            Txt.Text = FormatChampsDBase(sTypeChampsEditable(i), FBReader, i, "")
                            If bThisFieldMustHaveFocus Then
                                ' Selects the whole loaded text so typing replaces it.
                                Txt.SelectionLength = Txt.Text.Length
                                Txt.SelectionStart = 0
                                Txt.Focus()
                            End If
                            FormatString(Txt, sTypeChampsEditable(i))
                            Exit For
                        End If
                    Next
                End If
                If sTypeControleChampsEditable(i) = "datetime_picker" Then
                    For Each DateTimePick In DateTimePicks
                        If DateTimePick.Name = "DateTimePicker" & i.ToString Then
                            ' A database null comes back from FormatChampsDBase as the string
                            ' "NULL". The picker then shows the current time but stays unchecked,
                            ' meaning no date.
                            If FormatChampsDBase(sTypeChampsEditable(i), FBReader, i, "") = "NULL" Then
                                DateTimePick.Value = System.DateTime.Now.ToString
                                DateTimePick.Checked = False
                            Else
                                DateTimePick.Value = FormatChampsDBase(sTypeChampsEditable(i), FBReader, i, "")
                                If DateTimePick.ShowCheckBox Then
                                    DateTimePick.Checked = True
                                End If
                            End If
                            Select Case sTypeChampsEditable(i)
                                Case "date"
                                    DateTimePick.Format = DateTimePickerFormat.Short
                                Case "heure"
                                    ' Takes the locale's time pattern and drops the seconds. For
                                    ' example, "HH:mm:ss" becomes "HH:mm".
                                    DateTimePick.CustomFormat = Replace(GetLocaleInfo(GetLocaleInfoFlags.LOCALE_STIMEFORMAT), ":ss", "")
                                    DateTimePick.Format = DateTimePickerFormat.Custom
                                Case "heure:ss"
                                    DateTimePick.Format = DateTimePickerFormat.Time
                            End Select

                            ' Both branches end the search once the matching picker is handled.
                            ' The focused one just receives focus first.
                            If bThisFieldMustHaveFocus Then
                                DateTimePick.Focus()
                            Else
                                Exit For
                            End If

                            Exit For
                        End If
                    Next
                End If
                If sTypeControleChampsEditable(i) = "case_a_cocher" Then
                    For Each Chk In CasesACocher
                        If Chk.Name = "ChkBox" & i.ToString Then
                            ' The stored value 1 means checked. Any other number clears the box.
                            If CInt(FBReader.GetValue(i)) = 1 Then
                                Chk.Checked = True
                            Else
                                Chk.Checked = False
                            End If
                            Exit For
                        End If
                    Next
                End If
                If sTypeControleChampsEditable(i) Like "boutons_radio*" Then
                    ' The stored number picks the button named RadioButton{i}_{value}. For
                    ' example, value 2 on field 3 checks RadioButton3_2.
                    IndexCombo = CInt(FBReader.GetValue(i))
                    For Each GroupBox In GroupBoxes
                        If GroupBox.Name = "GroupBox" & i.ToString Then
                            For Each RadButt In BoutonsRadio
                                If RadButt.Name = "RadioButton" & i.ToString & "_" & IndexCombo.ToString Then
                                    RadButt.Checked = True
                                End If
                            Next
                        End If
                    Next
                End If
                If sTypeControleChampsEditable(i) = "boite_image" Then
                    For Each PicBox In BoitesImage
                        If PicBox.Name = "PictureBox" & i.ToString Then
                            Try
                                ' The column is treated as an image file path. Any failure to load
                                ' it, such as a missing file, leaves the box empty.
                                PicBox.Image = Image.FromFile(FBReader.GetString(i))
                                Exit For
                            Catch
                                PicBox.Image = Nothing
                                Exit For
                            End Try
                        End If
                    Next
                End If

                If sTypeControleChampsEditable(i) = "combobox" Then
                    For Each ComboBox In ComboBoxes
                        If ComboBox.Name = "ComboBox" & i.ToString Then
                            For ii = 0 To ComboBox.Items.Count - 1
                                Trace.WriteLine(CType(ComboBox.Items.Item(ii), ValueDescriptionPair).Value)
                                ' Compares the stored key with each item's Value, and the first
                                ' equal item becomes the selection. If none match, the selection
                                ' set when the list was filled stays.
                                If CInt(FBReader.GetValue(i)) = CInt(CType(ComboBox.Items.Item(ii), ValueDescriptionPair).Value) Then
                                    ComboBox.SelectedIndex = ii
                                    Exit For
                                End If
                            Next
                        End If
                    Next
                End If

                If sTypeControleChampsEditable(i) = "dropdown" Then
                    For Each ComboBox In ComboBoxes
                        If ComboBox.Name = "ComboBox" & i.ToString Then
                            ' A "dropdown" field is free text, so the formatted value is written
                            ' straight into the ComboBox text.
                            ComboBox.Text = FormatChampsDBase(sTypeChampsEditable(i), FBReader, i, "")
                        End If
                    Next
                End If

            Next


            'Pour s'assurer que la commande sélectionée est bien dans le ComboBox corresponennt au No de contact actuel
        ElseIf gActionCOMEnCours = 2 Then 'INSERT

            ' Each pass applies field i's default to every control whose name ends in i, whatever
            ' its kind.
            For i = 0 To (NB_ChampsEditable - 1)

                For Each ComboBox In ComboBoxes
                    If ComboBox.Name = "ComboBox" & i.ToString Then
                        If sTypeControleChampsEditable(i) = "dropdown" Then
                            ComboBox.Text = sValAjoutParDefautChampsEditable(i)
                        Else
                            ' The default is a string converted implicitly to an index. For field
                            ' 0 the default "0" selects the first contact until the loop at the
                            ' end of this pass reselects by NoCONEnCours.
                            ComboBox.SelectedIndex = sValAjoutParDefautChampsEditable(i)
                        End If
                    End If
                Next

                For Each Txt In CasesTexte
                    If Txt.Name = "Txt_Feuille" & i.ToString Then
                        Txt.Text = sValAjoutParDefautChampsEditable(i)
                        FormatString(Txt, sTypeChampsEditable(i))
                    End If
                Next
                '1. Formattage dates+heures pour tous les dateTimePicker (date+heure)
                For Each DateTimePick In DateTimePicks
                    ' Names containing "_Time" are skipped for formatting. Mid from position 15
                    ' takes the digits after the 14-letter prefix "DateTimePicker", so
                    ' "DateTimePicker1" yields 1.
                    If DateTimePick.Name = "DateTimePicker" & i.ToString And InStr(DateTimePick.Name, "_Time") = 0 Then
                        Select Case sTypeChampsEditable(CType(Mid(DateTimePick.Name, 15, 2), Integer))
                            Case "date"
                                DateTimePick.Format = DateTimePickerFormat.Short
                            Case "heure"
                                DateTimePick.CustomFormat = Replace(GetLocaleInfo(GetLocaleInfoFlags.LOCALE_STIMEFORMAT), ":ss", "")
                                DateTimePick.Format = DateTimePickerFormat.Custom
                            Case "heure:ss"
                                DateTimePick.Format = DateTimePickerFormat.Time
                        End Select
                    End If

                    If DateTimePick.Name = "DateTimePicker" & i.ToString Then
                        ' A "NULL" default shows the picker's check box unchecked, so a new order
                        ' starts with no date, as field 1 does.
                        If sValAjoutParDefautChampsEditable(i) = "NULL" Then
                            DateTimePick.ShowCheckBox = True
                            DateTimePick.Checked = False

                        Else
                            DateTimePick.Value = sValAjoutParDefautChampsEditable(i)
                        End If
                    End If
                Next

                For Each Chk In CasesACocher
                    If Chk.Name = "ChkBox" & i.ToString Then
                        ' The string default is compared numerically: "0" clears the box and
                        ' anything else checks it.
                        If sValAjoutParDefautChampsEditable(i) = 0 Then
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
                        ' Mid from position 9 skips the 8-letter "GroupBox" prefix to recover the
                        ' field index used in the radio-button names.
                        IndexCombo = CInt(Mid(GroupBox.Name, 9, 2))
                        For Each RadButt In BoutonsRadio
                            If RadButt.Name = "RadioButton" & IndexCombo.ToString & "_" & sValAjoutParDefautChampsEditable(i) Then
                                RadButt.Checked = True
                            End If
                        Next
                    End If
                Next

                ' Reselects the contact whose number equals NoCONEnCours. This runs on every pass
                ' of the field loop, and without an Exit For the last matching item wins.
                For ii = 0 To ComboBox0.Items.Count - 1
                    If Me.NoCONEnCours = CLng(CType(ComboBox0.Items.Item(ii), ValueDescriptionPair).Value) Then
                        ComboBox0.SelectedIndex = ii
                    End If
                Next

            Next
        End If

    End Sub
    ''' <summary>
    ''' Inserts a new order from the current control values, then stores its key in NouvNoSeq and
    ''' returns the SQL text. The INSERT has the shape INSERT INTO Commandes (columns[, specials])
    ''' VALUES(values).
    ''' </summary>
    Public Function RetQueryINSERTINTO() As String

        Dim sQuery As String
        Dim sListeValues As String
        Dim sValeursSpeciales As String
        Dim sChampsSpeciaux As String
        sValeursSpeciales = ""
        sChampsSpeciaux = ""


        sListeValues = RetListeValuesINSERT(Me, NB_ChampsEditable, NB_GroupeOptions, sTypeChampsEditable, sValEnCoursChampsEditable, sValChampsSpeciaux)

        ' The special columns are only appended, behind a comma, when their list is not empty.
        ' This keeps the column list and the VALUES list the same length.
        If RetListeChamps(NB_ChampsSpeciaux, sNomChampsSpeciaux, sTypeChampsSpeciaux, "", True) <> "" Then
            sChampsSpeciaux = ", " & RetListeChamps(NB_ChampsSpeciaux, sNomChampsSpeciaux, sTypeChampsSpeciaux, "", True)
        Else
            sChampsSpeciaux = ""
        End If

        sQuery = "INSERT INTO " & sTableSeule & " (" & RetListeChamps(NB_ChampsEditable, sChampsEditable, sTypeChampsEditable, "", True) & sChampsSpeciaux & ") VALUES(" & sListeValues & sValeursSpeciales & ")"
        ExecuteQuery(sQuery)

        ' The new row's key is taken as the largest comNoSeq in the table right after the insert.
        ' Enregistrer then passes it to the grid refresh.
        LectureFBReader(FBReader, "SELECT MAX(" & sChampsRef & ") FROM " & sTableSeule, Nothing)
        FBReader.Read()
        NouvNoSeq = CInt(FBReader.GetValue(0))

        Return sQuery
    End Function
    ''' <summary>
    ''' Updates the row being edited. For example, with gNoSeqCOMEnCours = 42 the statement ends
    ''' with WHERE comNoSeq = 42. It returns the SQL text.
    ''' </summary>
    Public Function RetQueryUPDATE() As String

        Dim sQuery As String
        Dim sInfoMAJ As String

        sInfoMAJ = RetListeValuesUPDATE(Me, sChampsEditable, NB_ChampsEditable, NB_GroupeOptions, sTypeChampsEditable, sValEnCoursChampsEditable, sValChampsSpeciaux, sNomChampsSpeciaux)

        sQuery = "UPDATE  " & sTable & " SET  " & sInfoMAJ & " WHERE " & sChampsRef & " = " & gNoSeqCOMEnCours.ToString
        ExecuteQuery(sQuery)

        Return sQuery

    End Function
    ''' <summary>
    ''' Save path used by the button and the Enter key. It checks the contact choice, writes the
    ''' row, refreshes the grid of whichever window opened the dialog with the row's key, then
    ''' closes and disposes the form.
    ''' </summary>
    Public Sub Enregistrer()

        ' A contact must be chosen unless the dialog came from Frm_Main, where the contact is
        ' fixed and ComboBox0 is disabled.
        If bProvFrm_Main = False Then
            If Not isComboBoxSel(ComboBox0) Then
                MsgBox(ml_string(382, "Vous devez sélectionner un contact!"))
                ComboBox0.Focus()
                Exit Sub
            End If
        End If
        ' The contact number saved with the order comes from the selected item's Value, which is
        ' ctNoSeq as loaded in VisibleChanged.
        NoCONEnCours = CType(ComboBox0.Items.Item(ComboBox0.SelectedIndex), ValueDescriptionPair).Value

        If gActionCOMEnCours = 1 Then 'MODIF
            'Va updater la base de données
            RetQueryUPDATE()


            If bProvFrm_Main Then
                Frm_Main.RefreshIGridCOM(False, False, False, True, 0, gNoSeqCOMEnCours, False)
            ElseIf bProvFrm_Commandes Then
                Frm_Commandes.RefreshIGridCOM(False, False, False, True, 0, Frm_Commandes.NoSeqEnCoursCOM, False)
            End If

        ElseIf gActionCOMEnCours = 2 Then 'INSERT
            RetQueryINSERTINTO()

            If bProvFrm_Main Then
                Frm_Main.RefreshIGridCOM(False, False, False, True, 0, NouvNoSeq, False)
            ElseIf bProvFrm_Commandes Then
                Frm_Commandes.RefreshIGridCOM(False, False, False, True, 0, NouvNoSeq, False)
            End If

        End If
        ' Dispose follows Close, so this instance is not reused after saving.
        Me.Close()
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' Focus is set through SetFocusControle every time the form is activated. It receives
    ''' Txt_Feuille2 (the order-number box), the field descriptors and the control lists.
    ''' </summary>
    Private Sub Frm_COMAjoutModif_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Call SetFocusControle(Txt_Feuille2, NB_ChampsEditable, sChampsEditable, sTypeControleChampsEditable, gActionCOMEnCours, CasesTexte, DateTimePicks, ComboBoxes)
    End Sub


    ''' <summary>
    ''' Full setup, run each time the form becomes visible. The order matters: size the arrays,
    ''' collect the controls, fill the field descriptors, fill the lookup ComboBox, then load the
    ''' data. LoadDataFeuille reads all of these.
    ''' </summary>
    Private Sub Frm_COMAjoutModif_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Dim i As Integer
        Dim ii As Integer
        Dim sQuery As String
        Dim sFieldsToDisplay As String
        If Me.Visible = True Then
            sQuery = ""

            ' Array sizes come from the constants. NB_ChampsEditable = 8 gives indexes 0 to 7, and
            ' a count of 0 gives an empty array.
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
            End If

            '************** DÉFINIR LES VALEURS AJOUTÉES PAR DÉFAUT (a la creation) **************
            '*************************************************************************************

            If glblCOM_UDF1 = "" Then
                lblUDF1.Text = ml_string(375, "(N/A) :")
            Else
                lblUDF1.Text = glblCOM_UDF1 & " :"
            End If

            If glblCOM_UDF2 = "" Then
                lblUDF2.Text = ml_string(375, "(N/A) :")
            Else
                lblUDF2.Text = glblCOM_UDF2 & " :"
            End If

            If glblCOM_UDF3 = "" Then
                lblUDF3.Text = ml_string(375, "(N/A) :")
            Else
                lblUDF3.Text = glblCOM_UDF3 & " :"
            End If

            ' Index order here must match the control names: field 0 is ComboBox0, field 1 is
            ' DateTimePicker1, and fields 2 to 7 are Txt_Feuille2 to Txt_Feuille7.
            sChampsEditable(0) = "comNoContact"
            sChampsEditable(1) = "comDate"
            sChampsEditable(2) = "comNumero"
            sChampsEditable(3) = "comValeurTotale"
            sChampsEditable(4) = "comNote"
            sChampsEditable(5) = "comUDF1"
            sChampsEditable(6) = "comUDF2"
            sChampsEditable(7) = "comUDF3"

            sTypeChampsEditable(0) = "nombre0"
            sTypeChampsEditable(1) = "date"
            sTypeChampsEditable(2) = "texte"
            sTypeChampsEditable(3) = "argent2"
            sTypeChampsEditable(4) = "texte"
            sTypeChampsEditable(5) = "texte"
            sTypeChampsEditable(6) = "texte"
            sTypeChampsEditable(7) = "texte"

            sValAjoutParDefautChampsEditable(0) = "0"
            sValAjoutParDefautChampsEditable(1) = "NULL"
            sValAjoutParDefautChampsEditable(2) = ""
            sValAjoutParDefautChampsEditable(3) = "0"
            sValAjoutParDefautChampsEditable(4) = ""
            sValAjoutParDefautChampsEditable(5) = ""
            sValAjoutParDefautChampsEditable(6) = ""
            sValAjoutParDefautChampsEditable(7) = ""

            sTypeControleChampsEditable(0) = "combobox"
            sTypeControleChampsEditable(1) = "datetime_picker"
            sTypeControleChampsEditable(2) = "case_texte"
            sTypeControleChampsEditable(3) = "case_texte"
            sTypeControleChampsEditable(4) = "case_texte"
            sTypeControleChampsEditable(5) = "case_texte"
            sTypeControleChampsEditable(6) = "case_texte"
            sTypeControleChampsEditable(7) = "case_texte"


            '*************************************************************************************
            '*************************************************************************************

            If NB_ComboBox > 0 Then

                ' SQL display text for a contact. With no company it reads "A B (C)" for first
                ' name A, last name B and user name C. With company X it reads "X - A B (C)". The
                ' parenthesised user part is dropped when ctNomUsager is empty. Chr(39) closes the
                ' quoted ')' literal.
                sFieldsToDisplay = "(CASE ctNomCIE WHEN '' THEN (ctPrenom1 || ' ' || ctNom1 || (CASE WHEN ctNomUsager <> '' THEN ' (' || ctNomUsager || " & Chr(39) & ")" & Chr(39) & " ELSE '' END))" & " ELSE (ctNomCIE || ' - ' || ctPrenom1 || ' ' || ctNom1 || (CASE WHEN ctNomUsager <> '' THEN ' (' || ctNomUsager || " & Chr(39) & ")" & Chr(39) & " ELSE '' END)) " & "END)"

                sTableComboBox(0, 0) = "Contact"
                sTableComboBox(0, 1) = "0"
                ' The display expression comes first and ctNoSeq second. The read loop relies on
                ' this order: column 1 becomes the item Value and column 0 its description.
                sChampsComboBox(0, 0) = sFieldsToDisplay & ", ctNoSeq"
                sChampsComboBox(0, 1) = "0"

                For i = 0 To NB_ChampsEditable - 1
                    If sTypeControleChampsEditable(i) = "combobox" Then
                        'SINON C'EST QUE C'EST DE TYPE TABLE GLOBALE ET DEDANS is voudrai dire que yen a 2 dans le meme dialog donc faudrai trouvé le bon combobox0-9 plutot que celui qui correspond a l'index i
                        'Populer les ComboBox de la feuille correctement
                        For Each ComboBox In ComboBoxes
                            If ComboBox.Name = "ComboBox" & i.ToString Then
                                ComboBox.Items.Clear()
                                For ii = 0 To (NB_ComboBox - 1)
                                    ' Finds the mapping row whose field index equals i. Here "0"
                                    ' ties the Contact query to ComboBox0.
                                    If CDbl(sChampsComboBox(ii, 1)) = i Then

                                        'Si ce ComboBox fait allusion à la Table Globale:
                                        sQuery = "SELECT " & sChampsComboBox(ii, 0) & " FROM " & sTableComboBox(ii, 0) & " WHERE ctInactif = 0"
                                        Exit For
                                    End If
                                Next

                                LectureFBReader(FBReader, sQuery, Nothing)

                                'ce reader étant global (n'est pas une copie comme le Reader il n'est pas besoin de le fermer si personne ne l'a READ
                                'Puisqu'il est readé par tous les comboBox de la feuille (dialog) alors il ne doit pas être fermé car n'a qu'une seule instance

                                Do While FBReader.Read()
                                    ' Each item pairs the contact number (Value) with its display
                                    ' text. Only contacts with ctInactif = 0 are listed.
                                    ComboBox.Items.Add(New ValueDescriptionPair(FBReader.GetValue(1), FBReader.GetString(0)))
                                    '.Value       .Descripton
                                Loop

                                If ComboBox.Items.Count > 0 Then ComboBox.SelectedIndex = 0 'Oblige à selectionner une table si ya des items dans le combo
                            End If
                        Next
                    End If
                Next
            End If

            LoadDataFeuille()

            ' From Frm_Main the contact is fixed, so both the ComboBox and the contact picker
            ' button are disabled after the data is loaded.
            If bProvFrm_Main Then
                ComboBox0.Enabled = False
                btnSelContact.Enabled = False
            End If
            bFormLoadFini = True

        End If

    End Sub

    ''' <summary>
    ''' Pressing Enter saves, exactly as the Enregistrer button does.
    ''' </summary>
    Private Sub Frm_COMAjoutModif_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = Chr(Keys.Return) Then
            Call Enregistrer()
        End If
    End Sub

    Private Sub btnEnregistrer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEnregistrer.Click
        Call Enregistrer()

    End Sub
    ''' <summary>
    ''' Cancel closes and disposes without writing anything.
    ''' </summary>
    Private Sub btnAnnuler_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAnnuler.Click
        Me.Close()
        Me.Dispose()

    End Sub


    ''' <summary>
    ''' Highlights the text boxes for fields 2, 3, 5, 6 and 7 while they have focus. The Leave
    ''' handler restores white.
    ''' </summary>
    Private Sub Txt_Feuille0_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt_Feuille2.Enter, Txt_Feuille3.Enter, Txt_Feuille6.Enter, Txt_Feuille7.Enter, Txt_Feuille5.Enter
        sender.backcolor = Color.LightGoldenrodYellow
    End Sub
    Private Sub Txt_Feuille0_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt_Feuille2.Leave, Txt_Feuille3.Leave, Txt_Feuille6.Leave, Txt_Feuille7.Leave, Txt_Feuille5.Leave
        sender.backcolor = Color.White
    End Sub

    Private Sub btnSelContact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelContact.Click

        ' The global is set to 9999999 before opening the picker. Afterwards ComboBox0 changes
        ' only if some item's Value equals the global, and the last equal item wins.
        gNoCONSelEnCours = 9999999
        Frm_SelContact.bShowOnlyDownline = False
        Frm_SelContact.bAsFenetreSelection = True
        Frm_SelContact.ShowDialog()

        ' The picker is a shared form instance, so its selection-mode flags are reset once the
        ' dialog closes.
        Frm_SelContact.bAsFenetreSelection = False
        Frm_SelContact.bShowOnlyDownline = False

        For ii = 0 To ComboBox0.Items.Count - 1
            If gNoCONSelEnCours = CType(ComboBox0.Items.Item(ii), ValueDescriptionPair).Value Then
                ComboBox0.SelectedIndex = ii
            End If
        Next

    End Sub

#Region "UDFS"

    ''' <summary>
    ''' Renames user-defined field 1. The prompt starts with the current name. An empty answer,
    ''' which includes cancelling InputBox, or an unchanged name writes nothing. Otherwise every row
    ''' of REGLESCOMPIL gets the new name, which is then read back into the global and the label.
    ''' </summary>
    Private Sub lblRechUDF1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblUDF1.Click
        Dim sAns As String
        sAns = InputBox(ml_string(376, "Inscrivez le nom du champs pré-défini :"), "MLM Network Marketing Helper", glblCOM_UDF1)
        If glblCOM_UDF1 <> sAns And sAns <> "" Then
            ' The answer passes through CheckApos before being embedded in the quoted SQL literal.
            ExecuteQuery("UPDATE REGLESCOMPIL SET rcCOM_UDF1 = '" & CheckApos(sAns) & "'")
            glblCOM_UDF1 = RetUneValeurDBase("rcCOM_UDF1", "REGLESCOMPIL", "", "String")
            If glblCOM_UDF1 = "" Then
                lblUDF1.Text = ml_string(375, "(N/A) :")
            Else
                lblUDF1.Text = glblCOM_UDF1 & " :"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same rename flow as field 1, applied to rcCOM_UDF2, glblCOM_UDF2 and lblUDF2.
    ''' </summary>
    Private Sub lblRechUDF2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblUDF2.Click
        Dim sAns As String
        sAns = InputBox(ml_string(376, "Inscrivez le nom du champs pré-défini :"), "MLM Network Marketing Helper", glblCOM_UDF2)
        If glblCOM_UDF2 <> sAns And sAns <> "" Then
            ExecuteQuery("UPDATE REGLESCOMPIL SET rcCOM_UDF2 = '" & CheckApos(sAns) & "'")
            glblCOM_UDF2 = RetUneValeurDBase("rcCOM_UDF2", "REGLESCOMPIL", "", "String")
            If glblCOM_UDF2 = "" Then
                lblUDF2.Text = ml_string(375, "(N/A) :")
            Else
                lblUDF2.Text = glblCOM_UDF2 & " :"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same rename flow as field 1, applied to rcCOM_UDF3, glblCOM_UDF3 and lblUDF3.
    ''' </summary>
    Private Sub lblRechUDF3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblUDF3.Click
        Dim sAns As String
        sAns = InputBox(ml_string(376, "Inscrivez le nom du champs pré-défini :"), "MLM Network Marketing Helper", glblCOM_UDF3)
        If glblCOM_UDF3 <> sAns And sAns <> "" Then
            ExecuteQuery("UPDATE REGLESCOMPIL SET rcCOM_UDF3 = '" & CheckApos(sAns) & "'")
            glblCOM_UDF3 = RetUneValeurDBase("rcCOM_UDF3", "REGLESCOMPIL", "", "String")
            If glblCOM_UDF3 = "" Then
                lblUDF3.Text = ml_string(375, "(N/A) :")
            Else
                lblUDF3.Text = glblCOM_UDF3 & " :"
            End If
        End If
    End Sub


#End Region


    Private Sub Frm_COMAjoutModif_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Private Sub Txt_Feuille7_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_Feuille7.TextChanged

    End Sub
End Class
