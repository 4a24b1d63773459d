' Sends SMTP mail after checking both addresses, and maintains the Alertes table for contact
' reminders. MAJQuotidienneAlertes rebuilds alerts only when its stored date is earlier than
' today. It walks the active contacts and calls UpdateAlertes for each one. UpdateAlertes asks
' RetrieveEtatRappel whether each reminder's due date has passed, then re-creates or deletes the
' matching alert and stores the state in ContactRappel. Readers open at the same time use
' different connection fields, and writes go through ExecuteQuery; the remaining helpers cover
' controls, files, a machine-derived code, web pages and right-click grid selection.
Imports System.Text
Imports System.Security.Permissions
Imports System.Windows.Forms.ScrollBar
Imports System.Reflection
Imports Microsoft.Win32
Imports System.Data.OleDb
Imports System.Net.Mail
Imports System.Data.SqlClient
Imports System.Math

Partial Module Module1

    Private Const DELETE As Integer = &H10000

    ''' <summary>
    ''' Returns False when either address fails IsValidEmail or the send raises an SmtpException or
    ''' other general exception. Each failure is shown in a message box instead of being thrown.
    ''' NoEmpl only matters for the invalid-recipient case, where it lets the message name the
    ''' employee.
    ''' </summary>
    Function SendSMS(ByVal sTo As String, ByVal sFrom As String, ByVal sSubject As String, ByVal sMailServer As String, ByVal sMsg As String, Optional ByVal NoEmpl As Long = 0) As Boolean

        Dim oRead As OleDbDataReader = Nothing
        Dim sNomComplet As String
        Dim bSendmailRetourne As Boolean = True

        If Not IsValidEmail(sTo) Then
            If NoEmpl > 0 Then
                ' Joins the employee's first and last name with a space. With no matching row,
                ' Read returns False and GetString throws, so NoEmpl must exist in Employes.
                LectureFBReader(oRead, "SELECT (emPrenom + ' ' + emNom) AS NomComplet FROM Employes WHERE emNoEmpl = " & NoEmpl, Nothing)
                oRead.Read()
                sNomComplet = oRead.GetString(0)
                oRead.Close()
                MsgBox(MLString.ml_string(487, "Le message n'a pu être envoyé au contact ") & sNomComplet & MLString.ml_string(492, " car son adresse n'est pas configuré ou est invalide."), MsgBoxStyle.Exclamation)
            Else
                MsgBox(MLString.ml_string(493, "Le message n'a pu être envoyé car l'adresse du destinataire est invalide."), MsgBoxStyle.Exclamation)
            End If
            bSendmailRetourne = False
        ElseIf Not IsValidEmail(sFrom) Then
            MsgBox(MLString.ml_string(494, "Le message n'a pas pu être envoyé car l'adresse de l'envoyeur est invalide. Vérifiez les paramètres de votre serveur de messagerie en vous rendant dans la fenêtre des paramètres via le menu 'Configuration - Paramètres globaux'."), MsgBoxStyle.Exclamation)
            bSendmailRetourne = False
        Else
            Try
                ' Using disposes both the message and the client even when Send throws.
                Using oMsg As MailMessage = New MailMessage(sFrom, sTo, sSubject, sMsg), oClientMail As SmtpClient = New SmtpClient(sMailServer)
                    ' The message is sent with the current Windows user's credentials (Mono has none and throws), and the server
                    ' comes from sMailServer.
                    oClientMail.UseDefaultCredentials = Type.GetType("Mono.Runtime") Is Nothing
                    oClientMail.Send(oMsg)
                End Using
            Catch Fmt_Ex As System.FormatException
                ' The exception's own message supplies the reason, appended after the recipient
                ' address.
                MsgBox(MLString.ml_string(495, "Le message n'a pas pu être envoyé au destinataire ") & sTo & MLString.ml_string(496, " car : ") & Fmt_Ex.Message, MsgBoxStyle.Exclamation)
            Catch SMTP_Ex As System.Net.Mail.SmtpException
                MsgBox(SMTP_Ex.Message & MLString.ml_string(497, ". Vérifiez les paramètres de votre serveur de messagerie en vous rendant dans la fenêtre des paramètres via le menu 'Configuration - Paramètres globaux'."), MsgBoxStyle.Exclamation)
                bSendmailRetourne = False
            Catch Ex As Exception
                MsgBox(Ex.Message & MLString.ml_string(497, ". Vérifiez les paramètres de votre serveur de messagerie en vous rendant dans la fenêtre des paramètres via le menu 'Configuration - Paramètres globaux'."), MsgBoxStyle.Exclamation)
                bSendmailRetourne = False
            End Try
        End If

        Return bSendmailRetourne

    End Function

    Function ConvertCheckToINT(ByVal ChkBox As CheckBox) As Integer
        If ChkBox.Checked Then ConvertCheckToINT = 1 Else ConvertCheckToINT = 0
    End Function

    Public Function FileExist(ByVal sTestFile As String) As Boolean
        ' -1 is a sentinel. FileLen raises an error for a missing path, On Error Resume Next skips
        ' the assignment, and the sentinel survives to give False. An existing empty file returns
        ' 0 and so counts as present.
        Dim lTest As Long = -1
        On Error Resume Next
        lTest = FileLen(sTestFile)
        If lTest > -1 Then
            FileExist = True
        Else
            FileExist = False
        End If
    End Function

    ''' <summary>
    ''' Builds a code from ComputerName. Each character equal to the upper-case form of a listed
    ''' letter, digit or underscore appends a digit string. The result is then padded, cut to 8
    ''' characters and suffixed with "V30".
    ''' </summary>
    Function RetrieveCodeSelonComputerUserName() As String

        Dim i As Integer
        Dim sCodeFromName As String

        sCodeFromName = ""
        For i = 1 To ComputerName.Length - 1
            ' The tests run independently for each character, and values above 9 append two
            ' digits, so a "P" adds "10" and the digit string can outgrow the name.
            If Mid(ComputerName, i, 1) = UCase("a") Then sCodeFromName = sCodeFromName & "1"
            If Mid(ComputerName, i, 1) = UCase("b") Then sCodeFromName = sCodeFromName & "2"
            If Mid(ComputerName, i, 1) = UCase("v") Then sCodeFromName = sCodeFromName & "3"
            If Mid(ComputerName, i, 1) = UCase("i") Then sCodeFromName = sCodeFromName & "4"
            If Mid(ComputerName, i, 1) = UCase("n") Then sCodeFromName = sCodeFromName & "5"
            If Mid(ComputerName, i, 1) = UCase("c") Then sCodeFromName = sCodeFromName & "6"
            If Mid(ComputerName, i, 1) = UCase("e") Then sCodeFromName = sCodeFromName & "7"
            If Mid(ComputerName, i, 1) = UCase("t") Then sCodeFromName = sCodeFromName & "8"
            If Mid(ComputerName, i, 1) = UCase("r") Then sCodeFromName = sCodeFromName & "9"
            If Mid(ComputerName, i, 1) = UCase("p") Then sCodeFromName = sCodeFromName & "10"
            If Mid(ComputerName, i, 1) = UCase("n") Then sCodeFromName = sCodeFromName & "11"
            If Mid(ComputerName, i, 1) = UCase("f") Then sCodeFromName = sCodeFromName & "12"
            If Mid(ComputerName, i, 1) = UCase("g") Then sCodeFromName = sCodeFromName & "13"
            If Mid(ComputerName, i, 1) = UCase("k") Then sCodeFromName = sCodeFromName & "14"
            If Mid(ComputerName, i, 1) = UCase("u") Then sCodeFromName = sCodeFromName & "15"
            If Mid(ComputerName, i, 1) = UCase("l") Then sCodeFromName = sCodeFromName & "16"
            If Mid(ComputerName, i, 1) = UCase("s") Then sCodeFromName = sCodeFromName & "17"
            If Mid(ComputerName, i, 1) = UCase("w") Then sCodeFromName = sCodeFromName & "18"
            If Mid(ComputerName, i, 1) = UCase("z") Then sCodeFromName = sCodeFromName & "19"
            If Mid(ComputerName, i, 1) = UCase("x") Then sCodeFromName = sCodeFromName & "20"
            If Mid(ComputerName, i, 1) = UCase("y") Then sCodeFromName = sCodeFromName & "21"
            If Mid(ComputerName, i, 1) = UCase("q") Then sCodeFromName = sCodeFromName & "22"
            If Mid(ComputerName, i, 1) = UCase("h") Then sCodeFromName = sCodeFromName & "23"
            If Mid(ComputerName, i, 1) = UCase("j") Then sCodeFromName = sCodeFromName & "24"
            If Mid(ComputerName, i, 1) = UCase("m") Then sCodeFromName = sCodeFromName & "25"
            If Mid(ComputerName, i, 1) = UCase("o") Then sCodeFromName = sCodeFromName & "26"
            If Mid(ComputerName, i, 1) = UCase("_") Then sCodeFromName = sCodeFromName & "27"
            If Mid(ComputerName, i, 1) = UCase("0") Then sCodeFromName = sCodeFromName & "28"
            If Mid(ComputerName, i, 1) = UCase("1") Then sCodeFromName = sCodeFromName & "29"
            If Mid(ComputerName, i, 1) = UCase("2") Then sCodeFromName = sCodeFromName & "30"
            If Mid(ComputerName, i, 1) = UCase("3") Then sCodeFromName = sCodeFromName & "31"
            If Mid(ComputerName, i, 1) = UCase("4") Then sCodeFromName = sCodeFromName & "32"
            If Mid(ComputerName, i, 1) = UCase("5") Then sCodeFromName = sCodeFromName & "33"
            If Mid(ComputerName, i, 1) = UCase("6") Then sCodeFromName = sCodeFromName & "34"
            If Mid(ComputerName, i, 1) = UCase("7") Then sCodeFromName = sCodeFromName & "35"
            If Mid(ComputerName, i, 1) = UCase("8") Then sCodeFromName = sCodeFromName & "36"
            If Mid(ComputerName, i, 1) = UCase("9") Then sCodeFromName = sCodeFromName & "37"
        Next i

        ' Short results get the fixed padding appended so the cut below always yields exactly 8
        ' characters. An empty result plus the padding is already 8 characters long.
        If sCodeFromName.Length < 8 Then
            sCodeFromName = sCodeFromName & "85467393"
        End If
        ' Mid from position 1 with length 8 keeps only the first 8 characters, e.g. a 14-digit
        ' collection keeps digits 1 to 8.
        sCodeFromName = Mid(sCodeFromName, 1, 8)
        RetrieveCodeSelonComputerUserName = sCodeFromName & "V30"

    End Function

    ''' <summary>
    ''' Reports a selection only when SelectedItem casts to ValueDescriptionPair and its Value
    ''' converts to a non-zero integer. A Value of 0, or any exception in the cast or conversion,
    ''' counts as no selection. ComboBox is typed Object, so the property access is late bound.
    ''' </summary>
    Function isComboBoxSel(ByVal ComboBox As Object) As Boolean

        Dim iTag As Integer

        Try
            iTag = CInt(CType(ComboBox.SelectedItem, ValueDescriptionPair).Value)
        Catch
            iTag = 0
        End Try

        If iTag = 0 Then isComboBoxSel = False Else isComboBoxSel = True

    End Function

    'Alertes
    '-------
    Sub UpdateAlertes(Optional ByVal NoContact As Integer = 0)

        ' Always starts by deleting CONRAP alerts whose alNoContact has no Contact row, whatever
        ' NoContact is.
        Dim oRead As OleDbDataReader = Nothing
        Dim iEtatRappel As Integer
        Dim sqlContactsRappel As String


        'Mise à jour des alertes d'entretien
        '-----------------------------------

        'Suppression des alertes d'entretiens qui ne concernent plus un contact actif
        ExecuteQuery("DELETE FROM Alertes WHERE alTypeAlerte = 'CONRAP' AND (SELECT COUNT(ctNoSeq) FROM Contact WHERE ctNoSeq = alNoContact) = 0")

        ' The default NoContact of 0 runs only that cleanup; a positive value rebuilds the alert
        ' of each reminder belonging to that contact.
        If NoContact > 0 Then

            Dim iContactseqRappel As Integer = 0

            ' Recherche de chaque activité due aujourd'hui ou avant aujourd'hui dont activiteterminee = False et qui nest pas encore dans alertes
            ' liée à ce contact actif

            'Parcours des entretiens d'aujourd'hui ou avant aujourd'hui non terminés
            ' avec aucune alerte non terminé ayant un DueDate postérieur à la date de l'entretien

            sqlContactsRappel = "SELECT crNoSeq FROM ContactRappel WHERE crNoContact = " & NoContact.ToString()

            ' This reader stays open on mConnResUpdateAlerte while the loop runs other statements,
            ' and RetrieveEtatRappel reads on its own connection field.
            LectureFBReader(oRead, sqlContactsRappel, mConnResUpdateAlerte)


            While oRead.Read()

                iContactseqRappel = CInt(oRead.GetValue(0))

                ' Only an overdue reminder takes the first branch, because RetrieveEtatRappel
                ' returns 2 when the next due date is before today and 0 otherwise.
                iEtatRappel = RetrieveEtatRappel(iContactseqRappel)


                If iEtatRappel > 0 Then

                    'Produire une nouvelle alerte
                    ExecuteQuery("DELETE FROM Alertes WHERE alNoContact = " & NoContact.ToString() & " AND alTypeAlerte = 'CONRAP' AND ALPROVNOSEQ = " & oRead.GetValue(0).ToString())
                    ' Deleting before inserting keeps at most one CONRAP alert per contact and
                    ' reminder, and the new row carries today's creation date. A reminder overdue
                    ' for several days is replaced each time this runs rather than duplicated.
                    ExecuteQuery("INSERT INTO Alertes (alTypeAlerte, ALDATECREE, alDateRef, alNoContact, ALPROVNOSEQ) VALUES('CONRAP', " & FormatDateDBase(Date.Today, "d") & ", NULL, " & NoContact.ToString() & ", " & oRead.GetValue(0).ToString() & ")")

                    ' Stores the computed state, 2 here, on the reminder row matched by contact
                    ' and sequence.
                    ExecuteQuery("UPDATE ContactRappel SET crEtatRappel = " & iEtatRappel.ToString & " WHERE crNoContact = " & NoContact.ToString() & " AND crNoSeq = " & oRead.GetValue(0).ToString())

                Else

                    'Effacer toutes les alertes qui concernent cette activite et remettre le crEtatRappel à 0 de cette activite
                    ExecuteQuery("DELETE FROM Alertes WHERE alNoContact = " & NoContact.ToString() & " AND alTypeAlerte = 'CONRAP' AND ALPROVNOSEQ = " & oRead.GetValue(0).ToString())
                    ' A reminder that is no longer overdue loses its alert and gets its state
                    ' reset to 0, e.g. after its next due date moves forward.
                    ExecuteQuery("UPDATE ContactRappel SET crEtatRappel = 0 WHERE crNoContact = " & NoContact.ToString() & " AND crNoSeq = " & oRead.GetValue(0).ToString())

                End If

            End While

            oRead.Close()

            Try
                ' Refreshes the state display for the first selected row of the contacts grid. Any
                ' exception here is swallowed so the alert work already done stands.
                Frm_Main.UpdDGVEtatCON(Frm_Main.iGridCON.SelectedRows(0).Index)
            Catch ex As Exception
                'Rien
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Returns 1 only when three things hold: the stored date was earlier than today, the flag is
    ''' True, and an alert with alLu = 0 exists after the rebuild. Every other path returns 0,
    ''' including a second call on the same day.
    ''' </summary>
    Function MAJQuotidienneAlertes(Optional ByVal bVerifSiAlerteNonLuExiste As Boolean = False) As Integer

        Dim dDateDerniereMAJAlertes As Date
        Dim iNbContacts As Integer
        Dim oRead As OleDbDataReader = Nothing

        MAJQuotidienneAlertes = 0

        'Lecture de la date de la dernière mise à jour des alertes d'entretiens
        LectureFBReader(oRead, "SELECT rcDateDerniereMAJAlertes FROM REGLESCOMPIL", FbConnResUpdateAlertes)
        oRead.Read()
        ' GetDateTime throws if REGLESCOMPIL is empty or the column is NULL, so one dated row is a
        ' precondition.
        dDateDerniereMAJAlertes = oRead.GetDateTime(0)
        oRead.Close()

        ' Only a stored date strictly before today triggers the rebuild. Stored yesterday gives
        ' Compare < 0 and the loop runs; stored today gives 0 and nothing more happens.
        FbConnResUpdateAlertes.Close()

        'Comparaison pour détecter un changement de date
        If DateTime.Compare(dDateDerniereMAJAlertes, Date.Today) < 0 Then

            'Changement de date
            '------------------

            'Lecture du nombre de contacts actifs
            iNbContacts = CInt(RetUneValeurDBase("COUNT(ctNoSeq)", "Contact", " WHERE ctInactif = 0 ", "Int"))

            'Affichage d'un message d'attente
            Frm_PrgBar.lblMessage.Text = MLString.ml_string(488, "Mise à jour quotidienne des alertes en cours...")
            Frm_PrgBar.Show()
            ' The maximum is the active-contact count read before the loop, matching one increment
            ' per contact below.
            Frm_PrgBar.ProgressBar1.Maximum = iNbContacts
            Frm_PrgBar.ProgressBar1.Minimum = 0
            Frm_PrgBar.ProgressBar1.Value = 0

            'Parcours des contacts actifs
            LectureFBReader(oRead, "SELECT ctNoSeq FROM Contact WHERE ctInactif = 0", FbConnResUpdateAlertes)
            While oRead.Read()

                ' Each call repeats the orphan cleanup and rebuilds that contact's reminders. Its
                ' own reader is on mConnResUpdateAlerte, so this reader on FbConnResUpdateAlertes
                ' can stay open.
                UpdateAlertes(oRead.GetInt32(0))

                Frm_PrgBar.ProgressBar1.Value += 1
                ' Refresh repaints the progress form after each step so the bar visibly advances
                ' during the loop.
                Frm_PrgBar.Refresh()

            End While

            oRead.Close()

            FbConnResUpdateAlertes.Close()

            ' The date is written only after every active contact is processed. An exception in
            ' the loop leaves the old date, so the rebuild runs again on the next call.
            ExecuteQuery("UPDATE REGLESCOMPIL SET rcDateDerniereMAJAlertes = " & FormatDateDBase(Date.Today, "d"))

            If bVerifSiAlerteNonLuExiste Then
                ' Counts unread alerts across all contacts, not just those rebuilt above.
                LectureFBReader(oRead, "SELECT COUNT(alNoSeq) FROM Alertes WHERE alLu = 0", FbConnResUpdateAlertes)
                oRead.Read()
                If oRead.GetInt32(0) > 0 Then
                    MAJQuotidienneAlertes = 1
                End If
                oRead.Close()

                FbConnResUpdateAlertes.Close()
            End If

            Frm_PrgBar.Close()

        End If

    End Function

    Function RetrieveEtatAlertesContact(ByVal NoContact As Integer) As Integer

        Dim oRead As OleDbDataReader = Nothing

        RetrieveEtatAlertesContact = 0

        ' Returns 1 when the contact has at least one alert with alLu = 0, else 0. For example,
        ' two unread alerts give a count of 2 and a result of 1. GetValue returns Object, so the
        ' comparison with 0 is late bound.
        LectureFBReader(oRead, "SELECT COUNT(alNoSeq) FROM Alertes WHERE alLu = 0 AND alNoContact = " & NoContact.ToString(), FbConnResRetrieveEtatAlertesContact)

        oRead.Read()

        If oRead.GetValue(0) > 0 Then
            RetrieveEtatAlertesContact = 1
        Else
            RetrieveEtatAlertesContact = 0
        End If

        oRead.Close()
        FbConnResRetrieveEtatAlertesContact.Close()

    End Function

    Function RetrieveEtatRappel(ByVal NoContactRappel As Integer) As Integer

        Dim oRead As OleDbDataReader = Nothing
        Dim dNextDueDate As Date
        Dim iEtatRappel As Integer

        ' Only two states come out: 0 by default, and 2 when the due date is strictly before
        ' today.
        iEtatRappel = 0

        'Lecture de la date autorisée du prochain entretien
        '--------------------------------------------------
        LectureFBReader(oRead, "SELECT crNextDueDate, crNoContact FROM ContactRappel WHERE crNoSeq = " & NoContactRappel.ToString(), FbConnResRetrieveEtatEntretien)

        oRead.Read()

        ' GetDateTime throws if no row matches NoContactRappel or if crNextDueDate is NULL, so the
        ' reminder must exist with a date.
        dNextDueDate = oRead.GetDateTime(0)

        'Comparer avec aujourd'hui et condition si la date de l'entretient est soit inclusivement
        'plus avancée ou moins avancée que aujourd'hui
        If DateTime.Compare(dNextDueDate, Today.Date) < 0 Then
            ' A due date of yesterday gives Compare < 0 and state 2; a due date of today or later
            ' leaves state 0.
            iEtatRappel = 2
        End If

        oRead.Close()
        FbConnResRetrieveEtatEntretien.Close()


        Return iEtatRappel


    End Function

    ''' <summary>
    ''' On a right click over a cell, an unselected row replaces the current selection. A row
    ''' already selected leaves the selection as it is, so a multi-row selection survives. sender is
    ''' late bound and must expose HitTest, while dgv is the grid whose rows change.
    ''' </summary>
    Sub dgvRightClickSel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs, ByVal dgv As System.Windows.Forms.DataGridView)
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim dgvHti As DataGridView.HitTestInfo
            dgvHti = sender.HitTest(e.X, e.Y)
            If dgvHti.Type = DataGridViewHitTestType.Cell Then
                If Not dgv.Rows(dgvHti.RowIndex).Selected Then
                    dgv.ClearSelection()
                    dgv.Rows(dgvHti.RowIndex).Selected = True
                End If
            End If
        End If
    End Sub

    Sub GotoOrderPage()
        'Aller au site web pour lachat online
        Try
            ' Opens the localized address through OuvrirURL; any failure to start the process is
            ' swallowed.
            OuvrirURL(MLString.ml_string(489, "http://www.vendor.example/fr/order.html#bkmarkBuyMLM"))
        Catch ex As Exception

        End Try
    End Sub

    ' Mono's Process.Start(url) fails outside Windows, so the URL is handed to xdg-open there.
    Sub OuvrirURL(ByVal sURL As String)
        ' Only the Win32NT platform ID passes the URL straight to Process.Start; every other
        ' platform ID goes through xdg-open.
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then Process.Start(sURL) Else Process.Start("xdg-open", sURL)
    End Sub

    Sub GotoContactPage()
        Try
            ' As in GotoOrderPage, failures from OuvrirURL are ignored.
            OuvrirURL(MLString.ml_string(490, "http://www.vendor.example/fr/support.html"))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills a two-row array in grid order. Row 0 holds each selected grid row index and row 1 that
    ''' row's value in column sChampsNoSeq. Both ByRef arguments are replaced.
    ''' </summary>
    Sub RemplirTabl_iTablSelectedRows(ByRef NB_SelectedRowsEnCours As Integer, ByRef iTablSelectedRows(,) As Integer, ByVal IGridEnCours As TenTec.Windows.iGridLib.iGrid, ByVal sChampsNoSeq As String)

        Dim iRowCourante As Integer
        Dim iCompteLigneSelected As Integer

        NB_SelectedRowsEnCours = IGridEnCours.SelectedRows.Count
        ' The array is sized from SelectedRows.Count, so that count must equal the number of rows
        ' whose Selected is True. For example, selecting rows 2 and 5 gives (0,0)=2 and (0,1)=5.
        ReDim iTablSelectedRows(1, NB_SelectedRowsEnCours - 1)

        iCompteLigneSelected = 0
        For iRowCourante = 0 To IGridEnCours.Rows.Count - 1

            If IGridEnCours.Rows(iRowCourante).Selected Then

                iTablSelectedRows(0, iCompteLigneSelected) = iRowCourante

                If IGridEnCours.Rows(iRowCourante).Cells(sChampsNoSeq).Value Is DBNull.Value Then
                    ' A DBNull sequence number is stored as 0, e.g. row 5 without a value gives
                    ' (1,1)=0.
                    iTablSelectedRows(1, iCompteLigneSelected) = 0
                Else
                    iTablSelectedRows(1, iCompteLigneSelected) = CInt(IGridEnCours.Rows(iRowCourante).Cells(sChampsNoSeq).Value)
                End If

                iCompteLigneSelected += 1

            End If
        Next

    End Sub

    Sub iGridRightClickSel(e As TenTec.Windows.iGridLib.iGCellMouseDownEventArgs, iGridView As TenTec.Windows.iGridLib.iGrid)

        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' Unlike dgvRightClickSel, a right click always clears the selection and selects only
            ' the clicked row, even when that row was already part of a multi-row selection.
            iGridView.PerformAction(TenTec.Windows.iGridLib.iGActions.DeselectAll)
            iGridView.Rows(e.RowIndex).Selected = True
        End If

    End Sub

End Module
