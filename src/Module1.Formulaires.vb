Imports System.Environment
Imports System.Text
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.IO
Imports System.Object
Imports System.Type
Imports System.Reflection
Imports MySql.Data.MySqlClient
Imports System.EventArgs
Imports System.Runtime.InteropServices.Marshal
Imports System.Windows.Forms.Application
Imports DevExpress.XtraPrinting
Imports TenTec.Windows.iGridLib
Imports DevExpress.XtraReports
Imports DevExpress.XtraReports.UI

Imports System.Data.OleDb

Partial Module Module1
    'Objet SQLConnection pour faire les lectures dans UneVal

    Public Sub SetFocusControle(ByRef ControleParDefault As System.Windows.Forms.Control, ByVal NB_ChampsEditable As Integer, ByVal sChampsEditable As Array, ByVal sTypeControleChampsEditable As Array, ByVal ActionEnCours As Integer, ByRef CasesTexte As List(Of System.Windows.Forms.TextBox), ByRef DateTimePicks As List(Of System.Windows.Forms.DateTimePicker), ByRef ComboBoxes As List(Of System.Windows.Forms.ComboBox))
        'Cette fonction va focuser le champs de la forme correspondant à gChampsAModifier

        Dim bTrouveChampsAFocuserParDefault As Boolean

        ' ActionEnCours 1 (Ajouter) focuses the editable field whose name matches
        ' gChampsAModifier. ActionEnCours 2 (Modifier) focuses ControleParDefault. Any other value
        ' changes no focus.
        If ActionEnCours = 1 Then
            'Ajouter
            Dim j As Integer
            Dim oTxtTmp As System.Windows.Forms.TextBox
            Dim oCboTmp As System.Windows.Forms.ComboBox
            Dim oDtPickerTmp As System.Windows.Forms.DateTimePicker
            Try
                ' Reading element 0 throws when sChampsEditable is empty or Nothing, so the sub
                ' leaves before the loop instead of failing inside it.
                sChampsEditable(0) = sChampsEditable(0)
            Catch ex As Exception
                Exit Sub
            End Try

            ' Index j ties three things together: sChampsEditable(j),
            ' sTypeControleChampsEditable(j) and the control whose name ends in j. For example,
            ' field 3 of type case_texte is the TextBox named Txt_Feuille3, and field 5 of type
            ' combobox is ComboBox5.
            For j = 0 To NB_ChampsEditable - 1
                'Trouver à quel numéro de case correspond ce champs
                If UCase(sChampsEditable(j)) = UCase(gChampsAModifier) Then
                    bTrouveChampsAFocuserParDefault = True
                Else
                    bTrouveChampsAFocuserParDefault = False
                    'Passer au champs suivant
                    Continue For
                End If

                ' Only the control list for the declared type is searched. A type string other
                ' than case_texte, datetime_picker or combobox gets no focus, even when the name
                ' matched.
                If sTypeControleChampsEditable(j) = "case_texte" Then
                    For Each oTxtTmp In CasesTexte
                        If oTxtTmp.Name = "Txt_Feuille" & j.ToString Then
                            If bTrouveChampsAFocuserParDefault = True Then
                                ' Selecting the whole text lets the user type over the current
                                ' value as soon as the box has focus.
                                oTxtTmp.SelectionLength = oTxtTmp.Text.Length
                                oTxtTmp.SelectionStart = 0
                                oTxtTmp.Focus()
                            End If
                            ' The search stops at the first control whose name carries index j.
                            Exit For
                        End If
                    Next
                End If

                If sTypeControleChampsEditable(j) = "datetime_picker" Then
                    For Each oDtPickerTmp In DateTimePicks
                        If oDtPickerTmp.Name = "DateTimePicker" & j.ToString Then
                            If bTrouveChampsAFocuserParDefault = True Then
                                oDtPickerTmp.Focus()
                            End If
                            Exit For
                        End If
                    Next
                End If

                If sTypeControleChampsEditable(j) = "combobox" Then
                    For Each oCboTmp In ComboBoxes
                        If oCboTmp.Name = "ComboBox" & j.ToString Then
                            If bTrouveChampsAFocuserParDefault = True Then
                                oCboTmp.Focus()
                            End If
                            Exit For
                        End If
                    Next
                End If
            Next
        ElseIf ActionEnCours = 2 Then
            'Modifier
            ControleParDefault.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Only direct children named GroupBox1 are searched, and only one level inside them.
    ''' </summary>
    Public Sub SetFocusCaseRecherche(ByVal controls As System.Windows.Forms.Control.ControlCollection, Optional ByVal IndexCaseRech As Integer = 0, Optional ByRef CaseTexteEnCours As System.Windows.Forms.TextBox = Nothing)
        'Trouver la première case texte de la Groupbox1 pour la focuser par défaut

        Dim ctrl As System.Windows.Forms.Control
        Dim ctrl2 As System.Windows.Forms.Control
        For Each ctrl2 In controls
            If ctrl2.Name = "GroupBox1" Then
                'Focuser un contrôle spécifique ou pas
                For Each ctrl In ctrl2.Controls
                    ' The pattern holds no wildcard, so Like acts as an exact name match: index 0
                    ' focuses Txt_Rech0 and index 2 focuses Txt_Rech2. If no name matches, the
                    ' focus stays where it was.
                    If ctrl.Name Like "Txt_Rech" & IndexCaseRech.ToString Then
                        ctrl.Focus()
                        Exit Sub
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Snapshots the text of each search box and search combo in GroupBox1 into
    ''' sMemChampsRecherche. Slot i receives the text of the control whose name ends in i. FormKeyUp
    ''' later compares against this snapshot, so this must run on key down before FormKeyUp runs on
    ''' key up.
    ''' </summary>
    Public Sub FormKeyDown(ByVal controls As System.Windows.Forms.Control.ControlCollection, ByVal NB_ChampsRecherche As Integer, ByRef sMemChampsRecherche As Array)
        Dim ctrl As System.Windows.Forms.Control
        Dim ctrl2 As System.Windows.Forms.Control
        Dim i As Integer
        For Each ctrl2 In controls
            If ctrl2.Name = "GroupBox1" Then
                For Each ctrl In ctrl2.Controls
                    ' The prefix tests sort controls into text boxes and combos, and the inner
                    ' loop then finds the exact index. Txt_Rech12 is stored in slot 12 only when
                    ' NB_ChampsRecherche is above 12. Otherwise it is not stored at all.
                    If ctrl.Name Like "Txt_Rech*" Then
                        For i = 0 To NB_ChampsRecherche - 1
                            If ctrl.Name = "Txt_Rech" & i.ToString Then
                                ' The slot index comes straight from the control name, so
                                ' sMemChampsRecherche must hold at least NB_ChampsRecherche slots.
                                sMemChampsRecherche(i) = ctrl.Text
                                Exit For
                            End If
                        Next
                    ElseIf ctrl.Name Like "ComboBoxRech*" Then
                        For i = 0 To NB_ChampsRecherche - 1
                            If ctrl.Name = "ComboBoxRech" & i.ToString Then
                                sMemChampsRecherche(i) = ctrl.Text
                                Exit For
                            End If
                        Next
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns True only when the focused search box or combo now holds text that differs from the
    ''' FormKeyDown snapshot. For example, typing "c" in Txt_Rech1 turns "ab" into "abc" and returns
    ''' True. An arrow key changes no text and returns False, and so does a change in a control
    ''' without focus.
    ''' </summary>
    Public Function FormKeyUp(ByVal controls As System.Windows.Forms.Control.ControlCollection, ByVal NB_ChampsRecherche As Integer, ByVal sMemChampsRecherche As Array) As Boolean
        Dim ctrl As System.Windows.Forms.Control
        Dim ctrl2 As System.Windows.Forms.Control
        Dim bReqParLaGrille As Boolean = False
        Dim i As Integer
        For Each ctrl2 In controls
            If ctrl2.Name = "GroupBox1" Then
                For Each ctrl In ctrl2.Controls
                    If ctrl.Name Like "Txt_Rech*" Then
                        For i = 0 To NB_ChampsRecherche - 1
                            ' VB's And evaluates every operand, so sMemChampsRecherche(i) is read
                            ' for each i from 0 to NB_ChampsRecherche - 1 whether or not the name
                            ' matches.
                            If (ctrl.Name = "Txt_Rech" & i.ToString And ctrl.Focused) And sMemChampsRecherche(i) <> ctrl.Text Then
                                bReqParLaGrille = True
                                ' The jump stops the scan at the first changed control, skipping
                                ' the remaining controls.
                                GoTo ExitRech
                            End If
                        Next
                    ElseIf ctrl.Name Like "ComboBoxRech*" Then
                        For i = 0 To NB_ChampsRecherche - 1
                            If (ctrl.Name = "ComboBoxRech" & i.ToString And ctrl.Focused) And sMemChampsRecherche(i) <> ctrl.Text Then
                                bReqParLaGrille = True
                                GoTo ExitRech
                            End If
                        Next
                    End If
                Next
            End If
        Next
        ' Reached only when no focused search control changed.
        Return False
ExitRech:
        Return bReqParLaGrille
    End Function


    ''' <summary>
    ''' Value 1 checks RadBtnPerAnnee, 2 checks RadBtnPeriode and 3 checks RadBtnTous. Any other
    ''' value leaves all three buttons as they are.
    ''' </summary>
    Public Sub RefreshGroupBoxPeriode(ByVal FeuilleAppelante As System.Windows.Forms.Form, ByVal iRadBtnSelected As Integer, ByVal DateDebut As Date, ByVal DateFin As Date, ByRef RadBtnPerAnnee As RadioButton, ByRef RadBtnPeriode As RadioButton, ByRef RadBtnTous As RadioButton)
        If iRadBtnSelected = 1 Then
            RadBtnPerAnnee.Checked = True
            Exit Sub
        ElseIf iRadBtnSelected = 2 Then
            RadBtnPeriode.Checked = True
            Exit Sub
        ElseIf iRadBtnSelected = 3 Then
            RadBtnTous.Checked = True
            Exit Sub
        End If
    End Sub

    Public Function RetUneValeurDBase(ByVal sNomChamps As String, ByVal sTable As String, Optional ByVal sClauseWhere As String = "", Optional ByVal sTypeVal As String = "String") As String
        'CETTE FONCTION EST AU COMPLET ET ROBUSTE!!!

        Dim ReaderTmp As OleDbDataReader = Nothing
        Dim sRetTmp As String
        ' Runs "SELECT sNomChamps FROM sTable " followed by sClauseWhere, so the clause must bring
        ' its own WHERE keyword. LectureFBReaderResRetUneVal fills ReaderTmp through the ByRef
        ' argument on SQLConnResRetUneValDBase. Only the first column of the first row is used.
        LectureFBReaderResRetUneVal(ReaderTmp, "SELECT " & sNomChamps & " FROM " & sTable & " " & sClauseWhere, SQLConnResRetUneValDBase)

        If ReaderTmp.Read() Then
            If sTypeVal = "String" Then
                'Tenter un getstring sur une données vide planterait à cause de NULLVALUE
                '-----
                Try
                    ' GetString throws on a NULL column and on a column that is not a string, so
                    ' the Catch below handles both cases.
                    sRetTmp = ReaderTmp.GetString(0)
                Catch ex As Exception
                    'Si ça arrive ici, c'est qu'il y a une couverture ou une TString de vide


                    If ReaderTmp.GetValue(0) Is DBNull.Value Then
                        sRetTmp = ""
                    Else
                        ' A non-null value of another type is stored through implicit conversion
                        ' to String.
                        sRetTmp = ReaderTmp.GetValue(0)
                    End If
                End Try
            ElseIf sTypeVal = "Date" Then
                ' A non-null date is returned in the string form that the implicit conversion
                ' gives. NULL becomes "".
                If ReaderTmp.GetValue(0) Is DBNull.Value Then
                    sRetTmp = ""
                Else
                    sRetTmp = ReaderTmp.GetValue(0)
                End If
            Else
                'On assume que c'est un nombre (Integer, Double,etc)
                '-----------------------------------------------------
                sRetTmp = ReaderTmp.GetValue(0).ToString
                ' An empty string here means the column was NULL. Assigning 0 to the String stores
                ' "0", so numeric reads never return "".
                If sRetTmp = "" Then
                    'Si c'est une valeur numérique, retourner ces valeurs par défaut c'est plus sécuritaire
                    sRetTmp = 0
                End If
            End If
        Else
            'Le retour est obligatoire sinon le système waitfor un retour
            If sTypeVal <> "String" And sTypeVal <> "date" And sTypeVal <> "Date" And sTypeVal <> "DATE" Then
                ' With no row, numeric types give "0" and text or date types give "". This test
                ' treats date, Date and DATE as date types, while the read branch above takes the
                ' date path only for the exact spelling Date.
                sRetTmp = "0"
            Else
                sRetTmp = ""
            End If
        End If

        ' Both the reader and the shared connection are closed on the normal path, so each call
        ' performs its own query.
        ReaderTmp.Close()
        SQLConnResRetUneValDBase.Close()

        Return sRetTmp

    End Function

    ''' <summary>
    ''' Builds a list prefixed by ", " from column ColARetourner. For example, rows holding 4 and 7
    ''' give ", 4, 7", and callers strip or rewrite the leading separator. The result is "" when no
    ''' row qualifies.
    ''' </summary>
    Public Function RetReqListeValIGrid(ByVal Grid As iGrid, ByVal ColARetourner As Integer, Optional ByVal NoColCaseACocher As Integer = -1) As String
        Dim sValeurARetourner As String = ""
        Dim iRow As Integer
        For iRow = 0 To Grid.Rows.Count - 1
            If NoColCaseACocher = -1 Then
                'Aucune case à cocher : récupérer la valeur des rows sélectionnées
                If Grid.Rows(iRow).Selected Then
                    ' Without a checkbox column, a selected row is counted only if its value is
                    ' not empty.
                    If Grid.Rows(iRow).Cells(ColARetourner).Value.ToString <> "" Then

                        sValeurARetourner = sValeurARetourner & ", " & Grid.Rows(iRow).Cells(ColARetourner).Value.ToString
                    End If

                End If
            Else
                'Avec case à cocher : Si la case à cocher est cochée, récupérer la valeur
                If Grid.Rows(iRow).Cells(NoColCaseACocher).Value IsNot DBNull.Value Then
                    ' With a checkbox column, DBNull cells are skipped and only a value that
                    ' converts to exactly 1 counts. Such a row's value is appended even when it is
                    ' empty.
                    If CInt(Grid.Rows(iRow).Cells(NoColCaseACocher).Value) = 1 Then
                        sValeurARetourner = sValeurARetourner & ", " & Grid.Rows(iRow).Cells(ColARetourner).Value.ToString
                    End If
                End If
            End If
        Next

        Return sValeurARetourner
    End Function

    ''' <summary>
    ''' Turns the rows selected in dgv into an SQL fragment (sReqItem) and a summary text
    ''' (sTexteReqItem). Returns the number of selected rows.
    ''' </summary>
    Public Function TrouverReqListeItem(ByVal sNomChamps As String, ByVal sNomChampsLong As String, ByVal dgv As iGrid, ByVal NB_ChampsGrid As Integer, ByVal iNoChampsTexte As Integer, ByVal bSelTous As Boolean, ByRef sReqItem As String, ByRef sTexteReqItem As String) As Integer
        'sNomChamps = item du combobox à rechercher
        'sNomChampsLong = text du combobox
        'dgv = frm.DataGridTravailleurs
        'NB_ChampsGrid = 6 : Nombre de champs dans le Grid à vérifier si sélectionné
        'iNoChampsTexte = 2 : No de champs dans le grid (base 0) qui contient le text long du champs à rechercher
        'bSelTous = si oui ou non la recherche de contient pas cocher "Tous"
        'sReqItem = Requete trouvée ex: " AND MembershipLevelIDTrav = 4"
        'sTexteReqItem = texte trouvé à afficher dans le résumé

        'Ramméne le code de 40 lignes à 1 seule!

        Dim iNBChampsIGridRows As Integer
        iNBChampsIGridRows = dgv.SelectedRows.Count
        ' With no selected row, the filter compares sNomChamps with the fixed value 999999 and the
        ' summary shows the "Aucun" text.
        If dgv.SelectedRows.Count <= 0 Then
            'Dans le cas des rubriques, aucun produit ne sera associé, donc on aura 0 row
            sReqItem = " AND " & sNomChamps & " = 999999 "
            sTexteReqItem = sNomChampsLong & ml_string(478, " : Aucun")
        Else
            ' NB_ChampsGrid is passed as the column index whose values build the filter.
            sReqItem = RetReqListeValIGrid(dgv, NB_ChampsGrid)

            ' A selection whose filter column is empty everywhere produces the same 999999 filter,
            ' unless bSelTous is set.
            If sReqItem = "" And bSelTous = False Then
                sReqItem = " AND " & sNomChamps & " = 999999 "
                sTexteReqItem = sNomChampsLong & ml_string(478, " : Aucun")
            Else
                ' Mid from 2 drops the leading comma of the list from column iNoChampsTexte,
                ' leaving the long names joined by ", ".
                sTexteReqItem = sNomChampsLong & " : " & Mid(RetReqListeValIGrid(dgv, iNoChampsTexte), 2)
                If sReqItem = "" Then
                    sReqItem = " AND " & sNomChamps & " = 999999 "
                    sTexteReqItem = sNomChampsLong & ml_string(478, " : Aucun")
                Else
                    ' Trace for ", 4, 7" with field X: the replace gives " OR X =  4 OR X =  7".
                    ' The next line's Mid from 4 drops the first " OR" and wraps the rest as " AND
                    ' ( X =  4 OR X =  7) ".
                    sReqItem = Replace(sReqItem, ",", " OR " & sNomChamps & " = ")
                    sReqItem = " AND (" & Mid(sReqItem, 4, Len(sReqItem) - 3) & ") "
                End If
                ' bSelTous overrides any selection: the filter becomes no filter and the summary
                ' shows the "Tous" text.
                If bSelTous = True Then
                    sReqItem = " "
                    sTexteReqItem = sNomChampsLong & ml_string(479, " : Tous")
                End If
            End If
        End If

        ' The count covers the selected rows even when bSelTous or an empty filter discards them.
        Return iNBChampsIGridRows

    End Function

    Public Function IsURLValid(ByVal sURL As String) As Boolean
        Dim WebReq As System.Net.WebRequest = Nothing
        ' Returns True only if the request gets a response. A malformed URI, a network failure or
        ' an HTTP error status (thrown by GetResponse) all end in the Catch and return False. The
        ' call blocks until a response arrives or the request times out.
        Try
            ' Create a new Uri object; an empty or malformed URL throws and gives False.
            Dim Uri As New Uri(sURL)

            ' Create a new WebRequest object to the mentioned URL.
            WebReq = System.Net.WebRequest.Create(Uri)

            ' The WebResponse object is assigned the response of the WebRequest.

            Dim WebResp As System.Net.WebResponse = WebReq.GetResponse()

            ' Close the response object.
            WebResp.Close()

            ' Now set request to NOTHING.
            WebReq = Nothing

            Return True

        Catch ex As Exception

            WebReq = Nothing
            Return False

        End Try

    End Function

    Public Function CalculPrixAvecTaxes(ByVal Prix As Object) As Object

    End Function

    ''' <summary>
    ''' Builds a date filter and its summary text from iPerSelectionnee: 1 year, 2 month, 3 custom
    ''' range, 5 fiscal year, 6 last 183 days, 7 last 365 days. Any other value means no filter.
    ''' </summary>
    Public Sub TrouverReqPeriode(ByVal sNomChampsDate As String, ByRef sReqPeriode As String, ByRef sTexteReqPeriode As String, ByVal iPerSelectionnee As Integer, ByVal DatePerDebut As Date, ByVal DatePerFin As Date, ByVal iCmbAnnee As Integer, ByVal iCmbPerMois As Integer, ByVal iCmbPerMoisAnnee As Integer, Optional ByVal sNomChampsDateFin As String = "")
        'sNomChampsDate = champs de date de la table sur lequel éxécuter requete
        '               ou si plusieurs champs de date, les mettre sous forme textuelle "..."
        'sReqPeriode = requete construite de la période
        'sTexteReqPeriode = le texte qui apparaira sous "Période"
        'iPerSelectionéee (1=annee, 2=Mois,...) = l'id du Radio bouton sélectionné
        'DateDebut = la date que l'on a de la période
        'iCmbAnnee = l'annee sélectionnée dans le combobox de période par annee
        'iCmbPerMois (entier) = le mois sélectionnée dans le combobox de période par mois
        'iCmbPerMoisAnnee = l'année du mois selectionnée dans le combobox de période par mois

        Dim DatePremierJourDuMois As Date
        Dim DateDebutAnneeFiscale As Date
        Dim DateDebutAnnee As Date
        Dim DateFinAnnee As Date
        Dim DateFinAnneeFiscale As Date
        Dim NbJoursDansLeMois As Integer
        Dim DateDernierJourDuMois As Date
        Dim sMoisFiscalDebut As String
        Dim sJourFiscalDebut As String

        ' The fiscal year starts on month 05 day 01. For year Y it runs from Y-05-01 to
        ' (Y+1)-04-30, as computed by the AddYears/AddDays pair below.
        sMoisFiscalDebut = "05"
        sJourFiscalDebut = "01"
        ' This date is built for every mode, not just the month mode, so the month and year inputs
        ' must always form a date that CDate accepts.
        DatePremierJourDuMois = CDate(iCmbPerMoisAnnee.ToString & "-" & iCmbPerMois.ToString & "-" & "01")

        NbJoursDansLeMois = System.DateTime.DaysInMonth(DatePremierJourDuMois.Year, DatePremierJourDuMois.Month)
        ' Day is always 1 here, so this adds the days in the month minus 1. A 30-day month gives
        ' day 30, and a leap February gives day 29.
        DateDernierJourDuMois = DatePremierJourDuMois.AddDays(NbJoursDansLeMois - DatePremierJourDuMois.Day)

        ' The calendar year bounds come from iCmbAnnee, not from the month selection.
        DateDebutAnnee = CDate(iCmbAnnee.ToString & "-" & "01" & "-" & "01")
        DateFinAnnee = CDate(iCmbAnnee.ToString & "-" & "12" & "-" & "31")
        ' The fiscal year of the selected year starts on sMoisFiscalDebut/sJourFiscalDebut and ends the day before a year later.
        DateDebutAnneeFiscale = CDate(iCmbAnnee.ToString & "-" & sMoisFiscalDebut & "-" & sJourFiscalDebut)
        DateFinAnneeFiscale = DateDebutAnneeFiscale.AddYears(1).AddDays(-1)

        ' When sNomChampsDateFin is given, a row matches if its start date or its end date falls
        ' in the range. Only modes 1 to 3 are handled in that case; modes 5, 6 and 7 fall through
        ' to no filter.
        If sNomChampsDateFin = "" Then
            If iPerSelectionnee = 1 Then
                ' Ranges are half-open: the end is moved one day later and compared with <. Values
                ' with a time of day on the last day still match, while the next day's midnight
                ' does not.
                sReqPeriode = " AND " & sNomChampsDate & " >= " & FormatDateDBase(DateDebutAnnee, "d") & " AND " & sNomChampsDate & " < " & FormatDateDBase(DateFinAnnee.AddDays(1), "d") & " "
                sTexteReqPeriode = ml_string(480, "Année : ") & iCmbAnnee.ToString


            ElseIf iPerSelectionnee = 2 Then
                sReqPeriode = " AND " & sNomChampsDate & " >= " & FormatDateDBase(DatePremierJourDuMois, "d") & " AND " & sNomChampsDate & " < " & FormatDateDBase(DateDernierJourDuMois.AddDays(1), "d") & ""
                sTexteReqPeriode = ml_string(481, "Mois : ") & Format(DatePremierJourDuMois, "d")

            ElseIf iPerSelectionnee = 3 Then
                sReqPeriode = " AND " & sNomChampsDate & " >= " & FormatDateDBase(DatePerDebut, "d") & " AND " & sNomChampsDate & " < " & FormatDateDBase(DatePerFin.AddDays(1), "d") & " "
                sTexteReqPeriode = ml_string(482, "Période : ") & Format(DatePerDebut, "d") & " au " & Format(DatePerFin, "d")

            ElseIf iPerSelectionnee = 5 Then
                ' The fiscal mode uses an inclusive BETWEEN that ends on the last fiscal day
                ' itself, rather than the day-after bound used by the other modes.
                sReqPeriode = " AND " & sNomChampsDate & " BETWEEN " & FormatDateDBase(DateDebutAnneeFiscale, "d") & " AND " & FormatDateDBase(DateFinAnneeFiscale, "d") & " "
                sTexteReqPeriode = ml_string(483, "Année fiscale : ") & Format(DateDebutAnneeFiscale, "d") & " au " & Format(DateFinAnneeFiscale, "d")


            ElseIf iPerSelectionnee = 6 Then
                ' The count goes back from today's date: 183 days for six months and 365 for
                ' twelve. The end is tomorrow, so anything dated today is included.
                sReqPeriode = " AND " & sNomChampsDate & " >= " & FormatDateDBase(Today.Date.AddDays(-183), "d") & " AND " & sNomChampsDate & " < " & FormatDateDBase(Today.Date.AddDays(1), "d") & " "
                sTexteReqPeriode = ml_string(484, "Période : Les 6 derniers mois")

            ElseIf iPerSelectionnee = 7 Then
                sReqPeriode = " AND " & sNomChampsDate & " >= " & FormatDateDBase(Today.Date.AddDays(-365), "d") & " AND " & sNomChampsDate & " < " & FormatDateDBase(Today.Date.AddDays(1), "d") & " "
                sTexteReqPeriode = ml_string(485, "Période : Les 12 derniers mois")

            Else
                ' A single space keeps the fragment safe to concatenate when there is no filter.
                sReqPeriode = " "
                sTexteReqPeriode = ml_string(486, "Période : Tous")
            End If
        Else
            If iPerSelectionnee = 1 Then
                ' BETWEEN is inclusive and its upper bound is the day after the range, so a value
                ' falling exactly at that next midnight also matches.
                sReqPeriode = " AND (" & sNomChampsDate & " BETWEEN " & FormatDateDBase(DateDebutAnnee, "d") & " AND " & FormatDateDBase(DateFinAnnee.AddDays(1), "d") & _
                              " OR " & sNomChampsDateFin & " BETWEEN " & FormatDateDBase(DateDebutAnnee, "d") & " AND " & FormatDateDBase(DateFinAnnee.AddDays(1), "d") & ") "
                sTexteReqPeriode = ml_string(480, "Année : ") & iCmbAnnee.ToString


            ElseIf iPerSelectionnee = 2 Then
                sReqPeriode = " AND (" & sNomChampsDate & " BETWEEN " & FormatDateDBase(DatePremierJourDuMois, "d") & " AND " & FormatDateDBase(DateDernierJourDuMois.AddDays(1), "d") & _
                              " OR " & sNomChampsDateFin & " BETWEEN " & FormatDateDBase(DatePremierJourDuMois, "d") & " AND " & FormatDateDBase(DateDernierJourDuMois.AddDays(1), "d") & ") "
                sTexteReqPeriode = ml_string(481, "Mois : ") & Format(DatePremierJourDuMois, "d")

            ElseIf iPerSelectionnee = 3 Then
                sReqPeriode = " AND (" & sNomChampsDate & " BETWEEN " & FormatDateDBase(DatePerDebut, "d") & " AND " & FormatDateDBase(DatePerFin.AddDays(1), "d") & _
                              " OR " & sNomChampsDateFin & " BETWEEN " & FormatDateDBase(DatePerDebut, "d") & " AND " & FormatDateDBase(DatePerFin.AddDays(1), "d") & ") "
                sTexteReqPeriode = ml_string(482, "Période : ") & Format(DatePerDebut, "d") & " au " & Format(DatePerFin, "d")

            Else
                sReqPeriode = " "
                sTexteReqPeriode = ml_string(486, "Période : Tous")
            End If
        End If


    End Sub


    ''' <summary>
    ''' Leaves the grid with no selected row. A grid with nothing selected is left unchanged.
    ''' </summary>
    Public Sub UnselectAllRows(ByRef iGridEnCours As iGrid)
        Dim iRow As Integer
        ' Backwards, as each unselected row leaves SelectedRows.
        For iRow = iGridEnCours.SelectedRows.Count - 1 To 0 Step -1
            iGridEnCours.SelectedRows(iRow).Selected = False
        Next
    End Sub

    ''' <summary>
    ''' Returns the value of column sNomChampsNoSeq in the first selected row, implicitly converted
    ''' to Integer. No selection or a NULL cell gives 0.
    ''' </summary>
    Public Function RetNoSeqSelIGrid(ByVal iGridEnCours As iGrid, ByVal sNomChampsNoSeq As String) As Integer
        If iGridEnCours.SelectedRows.Count > 0 Then
            If iGridEnCours.SelectedRows(0).Cells(sNomChampsNoSeq).Value Is DBNull.Value Then
                Return 0
            Else
                Return iGridEnCours.SelectedRows(0).Cells(sNomChampsNoSeq).Value
            End If
        Else
            Return 0
        End If
    End Function

End Module
