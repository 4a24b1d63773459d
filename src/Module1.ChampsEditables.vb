Option Strict Off
Option Explicit On

Imports MySql.Data.MySqlClient
Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.Drawing
Imports System.Windows.Forms
Partial Module Module1


#Region "Fonctions appelable "
#Region "Form"

    'This subroutine fills the array sValEnCoursChampsEditable from the value of the controls
    Public Sub RemplirTabl_sValEnCoursChampsEditable(ByVal FenetreAppelante As Object)
        ' Each editable field index from 0 to NB_ChampsEditable - 1 is turned into the text of a
        ' SQL value (a quoted string, a bare number, 0/1 or NULL) and stored in
        ' sValEnCoursChampsEditable at the same index. The calling form is reached late-bound, so
        ' it must expose every member used below. The control is found by its name ending in that
        ' index. When no control of that name exists, the slot keeps its earlier value.
        Dim NuChpEdit As Integer
        For NuChpEdit = 0 To FenetreAppelante.NB_ChampsEditable - 1
            If FenetreAppelante.sTypeControleChampsEditable(NuChpEdit) = "variable" Then
                ' Only indexes 0 to 14 are mapped to the form's variable0 to variable14, so a
                ' "variable" field at index 15 or above leaves its slot unchanged.
                Select Case NuChpEdit
                    Case 0 : FenetreAppelante.sValEnCoursChampsEditable(NuChpEdit) = FenetreAppelante.variable0
                    Case 1 : FenetreAppelante.sValEnCoursChampsEditable(NuChpEdit) = FenetreAppelante.variable1
                    Case 2 : FenetreAppelante.sValEnCoursChampsEditable(NuChpEdit) = FenetreAppelante.variable2
                    Case 3 : FenetreAppelante.sValEnCoursChampsEditable(NuChpEdit) = FenetreAppelante.variable3
                    Case 4 : FenetreAppelante.sValEnCoursChampsEditable(NuChpEdit) = FenetreAppelante.variable4.ToString
                    Case 5 : FenetreAppelante.sValEnCoursChampsEditable(NuChpEdit) = FenetreAppelante.variable5
                    Case 6 : FenetreAppelante.sValEnCoursChampsEditable(NuChpEdit) = FenetreAppelante.variable6
                    Case 7 : FenetreAppelante.sValEnCoursChampsEditable(NuChpEdit) = FenetreAppelante.variable7
                    Case 8 : FenetreAppelante.sValEnCoursChampsEditable(NuChpEdit) = FenetreAppelante.variable8
                    Case 9 : FenetreAppelante.sValEnCoursChampsEditable(NuChpEdit) = FenetreAppelante.variable9
                    Case 10 : FenetreAppelante.sValEnCoursChampsEditable(NuChpEdit) = FenetreAppelante.variable10
                    Case 11 : FenetreAppelante.sValEnCoursChampsEditable(NuChpEdit) = FenetreAppelante.variable11
                    Case 12 : FenetreAppelante.sValEnCoursChampsEditable(NuChpEdit) = FenetreAppelante.variable12
                    Case 13 : FenetreAppelante.sValEnCoursChampsEditable(NuChpEdit) = FenetreAppelante.variable13
                    Case 14 : FenetreAppelante.sValEnCoursChampsEditable(NuChpEdit) = FenetreAppelante.variable14
                End Select
            End If
            If FenetreAppelante.sTypeControleChampsEditable(NuChpEdit) = "case_texte" Then 'debut

                ' The box is matched by name, so field 3 reads Txt_Feuille3.
                For Each TxtBox As TextBox In FenetreAppelante.CasesTexte
                    If TxtBox.Name = "Txt_Feuille" & NuChpEdit.ToString Then
                        If FenetreAppelante.sTypeChampsEditable(NuChpEdit) = "texte" Then
                            ' CheckApos runs before the text is wrapped in single quotes, so the
                            ' stored value is already a quoted literal, for example 'abc'.
                            FenetreAppelante.sValEnCoursChampsEditable(NuChpEdit) = "'" & CheckApos(TxtBox.Text) & "'"
                        ElseIf FenetreAppelante.sTypeChampsEditable(NuChpEdit) Like "argent*" Then
                            ' "argent*" and "nombre*" both go through FormatValMoneyDBase and are
                            ' stored unquoted, as numbers; this line also sends the same formatted
                            ' value to the trace listeners.
                            Trace.WriteLine(FormatValMoneyDBase(TxtBox.Text))
                            FenetreAppelante.sValEnCoursChampsEditable(NuChpEdit) = FormatValMoneyDBase(TxtBox.Text)
                        ElseIf FenetreAppelante.sTypeChampsEditable(NuChpEdit) Like "nombre*" Then
                            FenetreAppelante.sValEnCoursChampsEditable(NuChpEdit) = FormatValMoneyDBase(TxtBox.Text)
                        ElseIf FenetreAppelante.sTypeChampsEditable(NuChpEdit) Like "chemin_image" Then
                            ' An image path is stored as quoted text, like a "texte" field.
                            FenetreAppelante.sValEnCoursChampsEditable(NuChpEdit) = "'" & CheckApos(TxtBox.Text) & "'"
                        End If
                    End If
                Next TxtBox 'fin
            End If
            If FenetreAppelante.sTypeControleChampsEditable(NuChpEdit) = "datetime_picker" Then
                For Each DateTimePck As DateTimePicker In FenetreAppelante.DateTimePicks
                    ' Both DateTimePicker3 and DateTimePicker3_Time match field 3. When both
                    ' exist, the one met last in DateTimePicks sets the value.
                    If DateTimePck.Name = "DateTimePicker" & NuChpEdit.ToString Or DateTimePck.Name = "DateTimePicker" & NuChpEdit.ToString & "_Time" Then
                        Select Case (FenetreAppelante.sTypeChampsEditable(NuChpEdit))
                            Case "heure"
                                ' "HH:mm" gives a 24-hour time such as '14:05'. "heure:ss" below
                                ' uses the culture's long time pattern "T", which includes
                                ' seconds.
                                FenetreAppelante.sValEnCoursChampsEditable(NuChpEdit) = "'" & Format(DateTimePck.Value, "HH:mm") & "'"
                            Case "date"
                                FenetreAppelante.sValEnCoursChampsEditable(NuChpEdit) = FormatDateDBase(DateTimePck.Value, "d")
                            Case "heure:ss"
                                FenetreAppelante.sValEnCoursChampsEditable(NuChpEdit) = "'" & Format(DateTimePck.Value, "T") & "'"
                        End Select
                        ' This runs after the format step so it can overwrite it. A picker that
                        ' shows a checkbox and is unchecked always gives NULL, whatever its Value.
                        If DateTimePck.ShowCheckBox = True And Not DateTimePck.Checked Then
                            FenetreAppelante.sValEnCoursChampsEditable(NuChpEdit) = "NULL"
                        End If
                    End If
                Next DateTimePck
            End If
            If FenetreAppelante.sTypeControleChampsEditable(NuChpEdit) = "maskeditbox" Then
                For Each MskBox As MaskedTextBox In FenetreAppelante.MaskEditBoxes
                    If MskBox.Name = "MaskEditBox" & NuChpEdit.ToString Then
                        Select Case (FenetreAppelante.sTypeChampsEditable(NuChpEdit))
                            Case "date"
                                ' Text that IsDate cannot read as a date, such as a half-filled
                                ' mask, is stored as NULL instead of a date.
                                FenetreAppelante.sValEnCoursChampsEditable(NuChpEdit) = If(IsDate(MskBox.Text), FormatDateDBase(CType(MskBox.Text, DateTime), "d"), "NULL")
                            Case "texte"
                                FenetreAppelante.sValEnCoursChampsEditable(NuChpEdit) = "'" & CheckApos(MskBox.Text) & "'"
                        End Select
                    End If
                Next MskBox
            End If
            If FenetreAppelante.sTypeControleChampsEditable(NuChpEdit) = "case_a_cocher" Then
                For Each ChkBox As CheckBox In FenetreAppelante.CasesACocher
                    If ChkBox.Name = "ChkBox" & NuChpEdit.ToString Then
                        If ChkBox.Checked Then

                            ' A checked box gives 1 and an unchecked one gives 0.
                            FenetreAppelante.sValEnCoursChampsEditable(NuChpEdit) = "1"
                        Else
                            FenetreAppelante.sValEnCoursChampsEditable(NuChpEdit) = "0"
                        End If
                    End If
                Next ChkBox
            End If
            If FenetreAppelante.sTypeControleChampsEditable(NuChpEdit) = "case_a_cocher_inv" Then
                For Each ChkBox As CheckBox In FenetreAppelante.CasesACocher
                    If ChkBox.Name = "ChkBox" & NuChpEdit.ToString Then
                        If ChkBox.Checked Then
                            ' The "_inv" variant stores the opposite bit: checked gives 0 and
                            ' unchecked gives 1.
                            FenetreAppelante.sValEnCoursChampsEditable(NuChpEdit) = "0"
                        Else
                            FenetreAppelante.sValEnCoursChampsEditable(NuChpEdit) = "1"
                        End If
                    End If
                Next ChkBox
            End If
            ' Every control kind that starts with "boutons_radio" takes this path. The radio
            ' buttons must be named RadioButton<field>_<option>, and the stored value is the
            ' option number.
            If FenetreAppelante.sTypeControleChampsEditable(NuChpEdit) Like "boutons_radio*" Then
                For Each GrpBox As GroupBox In FenetreAppelante.GroupBoxes
                    If GrpBox.Name = "GroupBox" & NuChpEdit.ToString Then
                        For Each RadButton As RadioButton In FenetreAppelante.BoutonsRadio
                            If RadButton.Checked = True And RadButton.Name Like "RadioButton" & NuChpEdit.ToString & "_*" Then

                                ' "RadioButton" is 11 characters, so the option number starts at
                                ' position 14 for a one-digit field and at 15 for a two-digit one.
                                ' For RadioButton3_2, Mid(…,14,2) is "2", so 2 is stored. For
                                ' RadioButton12_4 it is "_4", Val gives 0, and the Else branch
                                ' reads "4" from position 15. Option 0 ends up as "0" by either
                                ' branch. The string is compared with 0 as a number because Option
                                ' Strict is Off.
                                If Val(Mid(RadButton.Name, 14, 2)).ToString > 0 Then
                                    FenetreAppelante.sValEnCoursChampsEditable(NuChpEdit) = Val(Mid(RadButton.Name, 14, 2)).ToString

                                Else

                                    ' If more than one matching button is checked, the last one in
                                    ' BoutonsRadio wins.
                                    FenetreAppelante.sValEnCoursChampsEditable(NuChpEdit) = Val(Mid(RadButton.Name, 15, 2)).ToString
                                End If
                            End If
                        Next RadButton
                    End If
                Next GrpBox
            End If
            If FenetreAppelante.sTypeControleChampsEditable(NuChpEdit) = "boite_image" Then
                If FenetreAppelante.sTypeChampsEditable(NuChpEdit) = "image" Then
                    ' An image field takes its value straight from sChampsEditable at the same
                    ' index, without reading any control.
                    FenetreAppelante.sValEnCoursChampsEditable(NuChpEdit) = FenetreAppelante.sChampsEditable(NuChpEdit)
                End If
            End If
            'desambiguisation car Pb de switch
            If FenetreAppelante.sTypeControleChampsEditable(NuChpEdit) = "combobox" Or FenetreAppelante.sTypeControleChampsEditable(NuChpEdit) = "combobox_unbound" Then

                ' "combobox" and "combobox_unbound" share this path. A "texte" field stores the
                ' typed or shown text as a quoted literal. Every other field type stores the Value
                ' of the selected ValueDescriptionPair.
                For Each ComBox As ComboBox In FenetreAppelante.ComboBoxes
                    If ComBox.Name = "ComboBox" & NuChpEdit.ToString Then
                        Select Case FenetreAppelante.sTypeChampsEditable(NuChpEdit)
                            Case "texte"
                                Try
                                    FenetreAppelante.sValEnCoursChampsEditable(NuChpEdit) = "'" & CheckApos(ComBox.Text) & "'"
                                Catch ex As Exception
                                    ' If building the quoted text throws, an empty string is
                                    ' stored instead of a quoted literal.
                                    FenetreAppelante.sValEnCoursChampsEditable(NuChpEdit) = ""
                                End Try
                            Case Else
                                Try
                                    FenetreAppelante.sValEnCoursChampsEditable(NuChpEdit) = CType(ComBox.SelectedItem, ValueDescriptionPair).Value
                                Catch ex As Exception
                                    ' If the selected item cannot be read as a
                                    ' ValueDescriptionPair, for example when nothing is selected,
                                    ' 0 is stored.
                                    FenetreAppelante.sValEnCoursChampsEditable(NuChpEdit) = 0
                                End Try
                        End Select
                    End If
                Next ComBox
            End If
            If FenetreAppelante.sTypeControleChampsEditable(NuChpEdit) = "dropdown" Then
                For Each ComBox As ComboBox In FenetreAppelante.ComboBoxes
                    If ComBox.Name = "ComboBox" & NuChpEdit.ToString Then
                        Try
                            ' A dropdown always stores its text as a quoted literal, whatever its
                            ' sTypeChampsEditable.
                            FenetreAppelante.sValEnCoursChampsEditable(NuChpEdit) = "'" & CheckApos(ComBox.Text) & "'"
                        Catch ex As Exception
                            FenetreAppelante.sValEnCoursChampsEditable(NuChpEdit) = ""
                        End Try
                    End If
                Next ComBox
            End If


        Next NuChpEdit
    End Sub


#End Region
#End Region


End Module
