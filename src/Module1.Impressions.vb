Imports System.Math
Imports System.Drawing.Color
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports MySql.Data.MySqlClient
Imports DevExpress.XtraEditors
Imports DevExpress.XtraReports
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI

Partial Module Module1


    ''' <summary>
    ''' Builds the alert report from sReqWhere and then prints it, previews it, or loads it into the
    ''' main window. bShowPreviewOnly takes precedence over bShowOnly.
    ''' </summary>
    Public Sub PrintAlertes(ByVal sReqWhere As String, ByVal bShowOnly As Boolean, Optional ByVal bShowPreviewOnly As Boolean = False, Optional ByVal bNonGroupe As Boolean = False, Optional ByVal sChampsGroupe As String = "")
        ' One GroupField is shared by the grouped branches and is attached to GroupHeader1 only
        ' inside them, so the ungrouped path adds no group field at all.
        Dim xrGrp As New GroupField
        ' A new xrAlertes is built on every call, so the bindings and group field added below
        ' never pile up on an earlier instance.
        Dim rep As New xrAlertes
        ' FillDataGrid fills dt with the query's rows. Every field name bound below must be one of
        ' the query's column names: CTLEVEL, alDateCree, CRNEXTDUEDATE, Etat, TypeAlerte,
        ' TypeContact, Contact and the grouping column.
        Dim dt As New DataTable
        ' The query already has its own WHERE, so a leading " WHERE " is turned into " AND ". Only
        ' the first one is replaced, so " WHERE alLu = 0" becomes " AND alLu = 0". Any other
        ' filter must already start with " AND ".
        If sReqWhere Like " WHERE *" Then sReqWhere = Replace(sReqWhere, " WHERE ", " AND ", 1, 1)
        '============ GROUPES =================
        If bNonGroupe Then
            ' Ungrouped output hides both the group value and its caption and adds no GroupField.
            ' When bNonGroupe is False and sChampsGroupe is none of Contact, TypeContact or
            ' TypeAlerte, no GroupField is added either, but both labels stay visible and
            ' lblGroupe gets no binding.
            rep.lblGroupe.Visible = False
            rep.lblAffNomGroupe.Visible = False
        ElseIf sChampsGroupe = "Contact" Then
            ' The header label and the GroupField must use the same column, or the header would
            ' show a value the rows are not grouped by.
            rep.lblGroupe.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Contact")})
            ' A GroupField sorts ascending by default, so grouped rows come out ordered by Contact
            ' rather than by the query's ORDER BY ctNom1.
            xrGrp.FieldName = "Contact"
            ' The caption comes from MLString.ml_string with key 53 and the French default shown.
            ' PrintCommandes uses the same pair for its Contact group.
            rep.lblAffNomGroupe.Text = MLString.ml_string(53, "Contact :")
            rep.GroupHeader1.GroupFields.Add(xrGrp)
        ElseIf sChampsGroupe = "TypeContact" Then
            rep.lblGroupe.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "TypeContact")})
            ' TypeContact is the text the query builds from ctType, so each group is one of the
            ' four type labels set there.
            xrGrp.FieldName = "TypeContact"
            rep.lblAffNomGroupe.Text = MLString.ml_string(304, "Type de contact :")
            rep.GroupHeader1.GroupFields.Add(xrGrp)
        ElseIf sChampsGroupe = "TypeAlerte" Then
            ' Grouping uses the simple alert type while each detail line shows the full
            ' TypeAlerte.
            rep.lblGroupe.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "TypeAlerteSimple")})
            xrGrp.FieldName = "TypeAlerteSimple"
            rep.lblAffNomGroupe.Text = MLString.ml_string(491, "Type d'alerte :")
            rep.GroupHeader1.GroupFields.Add(xrGrp)
        End If
        '============ FIN DES GROUPES =============

        rep.lblNiveau.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "CTLEVEL")})
        ' alDateCree is the alert's own creation date, while CRNEXTDUEDATE below comes from
        ' ContactRappel.
        rep.lblCreeLe.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "alDateCree")})
        ' Only the date is printed, so a time of day stored in alDateCree does not appear on the
        ' report.
        rep.lblCreeLe.DataBindings(0).FormatString = "{0:d}"
        ' CRNEXTDUEDATE comes through the second LEFT JOIN, which needs both crNoSeq = alProvNoSeq
        ' and crNoContact = ctNoSeq. It is NULL for an alert whose alProvNoSeq matches no reminder
        ' of that same contact.
        rep.lblDateDu.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "CRNEXTDUEDATE")})
        rep.lblDateDu.DataBindings(0).FormatString = "{0:d}"
        ' Etat is alLu mapped by the query: 1 gives sSTR_Reconnue and 0 gives sSTR_NonReconnue.
        rep.lblEtat.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Etat")})
        rep.lblTypeAlerte.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "TypeAlerte")})
        ' lblType and the TypeContact grouping read the same column, so a report grouped by type
        ' repeats the group value on each line.
        rep.lblType.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "TypeContact")})
        rep.lblNomContact.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Contact")})
        ' ctNoSeq = ctNoSeq is an anchor so every filter can be appended with AND. With the LEFT
        ' JOIN it also drops alerts that have no matching contact, because NULL never equals NULL.
        ' A ctType outside 1 to 4, or an alLu other than 0 or 1, gives a NULL label.
        FillDataGrid(dt, "SELECT alDateCree, ctLevel, " & gsContact & " AS Contact, (CASE WHEN ctType = 1 THEN '" & sSTR_Prospect & "' WHEN ctType = 2 THEN '" & sSTR_Downline & "' WHEN ctType = 3 THEN '" & sSTR_Upline & "' WHEN ctType = 4 THEN '" & sSTR_Autres & "' end) AS TypeContact, ctNomCIE, ctPrenom1, ctNom1, CTNOMUSAGER, " & gsTypeRappel & " AS TypeAlerte, " & gsTypeRappelSimple & " AS TypeAlerteSimple, CRNEXTDUEDATE, (CASE alLu WHEN 1 THEN '" & sSTR_Reconnue & "' WHEN 0 THEN '" & sSTR_NonReconnue & "' END) AS Etat, alNoSeq, alProvNoSeq, alTypeAlerte, alLu FROM Alertes LEFT JOIN Contact ON ctNoSeq = ALNOCONTACT LEFT JOIN ContactRappel ON crNoSeq = alProvNoSeq AND crNoContact = ctNoSeq WHERE ctNoSeq = ctNoSeq " & sReqWhere & " ORDER BY ctNom1", "")
        ' The data source is set only after the query has filled dt, and nothing is rendered until
        ' one of the output calls below.
        rep.DataSource = dt

        ' The report is fully bound and filled before any of the three outputs runs.
        If Not bShowPreviewOnly Then
            If Not bShowOnly Then
                ' When neither flag is set, the report goes straight to the print dialog without a
                ' preview.
                rep.PrintDialog()
            Else
                ' When only bShowOnly is set, the report opens in its own preview window instead
                ' of printing.
                rep.ShowPreview()
            End If
        Else
            ' The print control must get this PrintingSystem before CreateDocument, so the pages
            ' it builds appear in the main window and not in a separate preview.
            Frm_Main.PrintControl1.PrintingSystem = rep.PrintingSystem
            rep.CreateDocument()
            ' Once the document is built, PrintingSystemCommand value 15 is executed on the main
            ' window's print control.
            Frm_Main.PrintControl1.ExecCommand(CType(15, DevExpress.XtraPrinting.PrintingSystemCommand))
        End If
    End Sub

    ''' <summary>
    ''' Builds the orders report from Commandes joined to Contact, optionally grouped by Contact
    ''' with a total per contact. It sends the report to the same three outputs as PrintAlertes,
    ''' chosen by the same two flags.
    ''' </summary>
    Public Sub PrintCommandes(ByVal sReqWhere As String, ByVal bShowOnly As Boolean, ByVal sReqPeriode As String, ByVal sReqTextePeriode As String, Optional ByVal bShowPreviewOnly As Boolean = False, Optional ByVal bNonGroupe As Boolean = False)
        Dim xrGrp As New GroupField
        ' A fresh xrCommandes on each call keeps the runtime bindings and the group field from
        ' stacking across calls.
        Dim rep As New xrCommandes
        Dim dt As New DataTable
        '============ GROUPES =================
        If bNonGroupe Then
            ' Unlike PrintAlertes, there is no choice of grouping column here: the report is
            ' grouped by Contact or not at all.
            rep.lblGroupe.Visible = False
            rep.lblAffNomGroupe.Visible = False
        Else
            ' Contact is the gsContact expression aliased in the query. The LEFT JOIN keeps orders
            ' whose comNoContact matches no contact row.
            rep.lblGroupe.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Contact")})
            xrGrp.FieldName = "Contact"
            rep.lblAffNomGroupe.Text = MLString.ml_string(53, "Contact :")
            rep.GroupHeader1.GroupFields.Add(xrGrp)
        End If
        '============ FIN DES GROUPES =============

        rep.lblDate.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "COMDATE")})
        rep.lblDate.DataBindings(0).FormatString = "{0:d}"
        rep.lblNoCommande.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "COMNUMERO")})
        rep.lblNomContact.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Contact")})
        rep.lblNote.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "comNote")})
        rep.lblValeur.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "COMVALEURTOTALE")})
        ' "{0:c}" and "{0:d}" follow the current culture's currency and short-date formats.
        rep.lblValeur.DataBindings(0).FormatString = "{0:c}"
        ' lblValeurTOT is bound to the same COMVALEURTOTALE column as lblValeur. Its Summary
        ' settings below make it show an aggregate instead of the row value.
        rep.lblValeurTOT.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "COMVALEURTOTALE")})
        rep.lblValeurTOT.Summary.FormatString = "{0:c}"
        ' The sum restarts for each Contact group.
        rep.lblValeurTOT.Summary.Running = DevExpress.XtraReports.UI.SummaryRunning.Group
        ' Summing over the group, a contact with orders of 10.00 and 15.50 shows 25.50 as its
        ' total, formatted as currency.
        rep.lblValeurTOT.Summary.Func = DevExpress.XtraReports.UI.SummaryFunc.Sum
        ' Both sReqWhere and sReqPeriode are appended as they are, with no WHERE-to-AND rewrite,
        ' so each must be empty or start with " AND ".
        FillDataGrid(dt, "SELECT  comDate, comNumero, comValeurTotale, comNote, " & gsContact & " AS Contact FROM Commandes LEFT JOIN Contact ON ctNoSeq = comNoContact WHERE comNoSeq = comNoSeq " & sReqWhere & sReqPeriode & " ORDER BY comDate DESC", "")
        ' Rows arrive ordered by comDate DESC. When grouping is on, the GroupField's default
        ' ascending sort on Contact decides the order of the groups.
        rep.DataSource = dt

        ' The branches run in the same order as in PrintAlertes, and the main window's print
        ' control gets this report's PrintingSystem before CreateDocument.
        If Not bShowPreviewOnly Then
            If Not bShowOnly Then
                rep.PrintDialog()
            Else
                rep.ShowPreview()
            End If
        Else
            Frm_Main.PrintControl1.PrintingSystem = rep.PrintingSystem
            rep.CreateDocument()
            Frm_Main.PrintControl1.ExecCommand(CType(15, DevExpress.XtraPrinting.PrintingSystemCommand))
        End If
    End Sub

    ''' <summary>
    ''' Builds the income report from the Revenus table alone, filtered only by sReqPeriode. It is
    ''' optionally grouped by rvReference with a total per reference, and it goes to the same three
    ''' outputs as the other reports here.
    ''' </summary>
    Public Sub PrintRevenus(ByVal bShowOnly As Boolean, ByVal sReqPeriode As String, ByVal sReqTextePeriode As String, Optional ByVal bShowPreviewOnly As Boolean = False, Optional ByVal bNonGroupe As Boolean = False)
        Dim xrGrp As New GroupField
        Dim rep As New xrRevenus
        Dim dt As New DataTable
        '============ GROUPES =================
        If bNonGroupe Then
            rep.lblGroupe.Visible = False
            rep.lblAffNomGroupe.Visible = False
        Else
            ' Income is grouped by its reference number, and the total restarts for each
            ' reference.
            rep.lblGroupe.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "rvReference")})
            ' The grouping column rvReference is also shown on each line by lblReference, so every
            ' row in a group repeats the group's reference.
            xrGrp.FieldName = "rvReference"
            rep.lblAffNomGroupe.Text = MLString.ml_string(285, "# Référence :")
            rep.GroupHeader1.GroupFields.Add(xrGrp)
        End If
        '============ FIN DES GROUPES =============

        rep.lblDate.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "rvDATE")})
        rep.lblDate.DataBindings(0).FormatString = "{0:d}"
        rep.lblReference.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "rvReference")})
        rep.lblDescription.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "rvDescription")})
        rep.lblNote.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "rvNote")})
        ' rvVALEURTOTALE is the query's rvValeurTotale column. The line value and the group total
        ' both read it.
        rep.lblValeur.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "rvVALEURTOTALE")})
        rep.lblValeur.DataBindings(0).FormatString = "{0:c}"
        rep.lblValeurTOT.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "rvVALEURTOTALE")})
        rep.lblValeurTOT.Summary.FormatString = "{0:c}"
        rep.lblValeurTOT.Summary.Running = DevExpress.XtraReports.UI.SummaryRunning.Group
        ' For example, two rows with reference R-1 worth 100.00 and 50.00 give a group total of
        ' 150.00. The next reference starts again from zero.
        rep.lblValeurTOT.Summary.Func = DevExpress.XtraReports.UI.SummaryFunc.Sum
        ' Only the period filter applies here. sReqPeriode must be empty or start with " AND ".
        FillDataGrid(dt, "SELECT  rvDate, rvReference, rvValeurTotale, rvDescription, rvNote FROM Revenus WHERE rvNoSeq = rvNoSeq " & sReqPeriode & " ORDER BY rvDate DESC", "")
        ' The data source is set only after FillDataGrid has filled dt, as in the other reports.
        rep.DataSource = dt
        If Not bShowPreviewOnly Then
            If Not bShowOnly Then
                rep.PrintDialog()
            Else
                rep.ShowPreview()
            End If
        Else
            Frm_Main.PrintControl1.PrintingSystem = rep.PrintingSystem
            rep.CreateDocument()
            Frm_Main.PrintControl1.ExecCommand(CType(15, DevExpress.XtraPrinting.PrintingSystemCommand))
        End If
    End Sub
    ''' <summary>
    ''' Lists contacts matching sReqWhere, which must be empty or start with " AND ". Unlike the
    ''' alert report, this has no grouping and no totals.
    ''' </summary>
    Public Sub PrintContactsListe(ByVal sReqWhere As String, ByVal bShowOnly As Boolean, Optional ByVal bShowPreviewOnly As Boolean = False)
        ' Each call builds its own xrContactsListe, so the bindings added next are applied only
        ' once.
        Dim rep As New xrContactsListe
        Dim dt As New DataTable
        rep.lblNiveau.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "CTLEVEL")})
        rep.lblDateAdhesion.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "CTDATEADHESION")})
        rep.lblDateAdhesion.DataBindings(0).FormatString = "{0:d}"
        rep.lblIDContact.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "CTNOMUSAGER")})
        ' The query builds NomComplet as the uppercased ctNom1, a comma and a space, then
        ' ctPrenom1. A last name 'abc' with first name 'Def' prints as 'ABC, Def'.
        rep.lblNomComplet.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "NomComplet")})
        rep.lblNomConjoint.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "NomConjoint")})
        rep.lblNomEntreprise.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "CTNOMCIE")})
        rep.lblParrain.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Parrain")})
        rep.lblTelephone.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "CTTELEPHONE1")})
        ' NomConjoint leaves out the missing half. It shows only the first name, only the
        ' uppercased last name, or "LAST, First" when both are set, and "" when neither is set.
        FillDataGrid(dt, "SELECT ctlevel, ctDateAdhesion, ctNomUsager, UPPER(ctNom1) || ', ' || ctPrenom1 AS NomComplet, (CASE WHEN ctPrenom2 = '' AND ctNom2 = '' THEN '' WHEN ctPrenom2 <> '' AND ctNom2 = '' THEN ctPrenom2 WHEN ctPrenom2 = '' AND ctNom2 <> '' THEN UPPER(ctNom2) ELSE UPPER(ctNom2) || ', ' || ctPrenom2 END) AS NomConjoint,  CTNOMCIE, CTTELEPHONE1, " & gsParrain & " AS Parrain FROM Contact WHERE ctNoSeq = ctNoSeq " & sReqWhere & " ORDER BY ctNom1", "")
        ' The rows are ordered by ctNom1, and this report adds no GroupField, so that order is the
        ' printed order.
        rep.DataSource = dt

        ' The output branches are the same as in the other reports in this module.
        If Not bShowPreviewOnly Then
            If Not bShowOnly Then
                rep.PrintDialog()
            Else
                rep.ShowPreview()
            End If
        Else
            Frm_Main.PrintControl1.PrintingSystem = rep.PrintingSystem
            rep.CreateDocument()
            Frm_Main.PrintControl1.ExecCommand(CType(15, DevExpress.XtraPrinting.PrintingSystemCommand))
        End If
    End Sub

    ''' <summary>
    ''' One detail sheet per contact matching sReqWhere, which must be empty or start with " AND ".
    ''' </summary>
    Public Sub PrintContactsDetail(ByVal sReqWhere As String, ByVal bShowOnly As Boolean, Optional ByVal bShowPreviewOnly As Boolean = False)
        ' Builds one detail layout per contact row. Most labels bind straight to Contact columns
        ' from SELECT Contact.*, and a few bind to values the query computes: Age1, Age2,
        ' TypeContact, DescrTel1 to DescrTel3, SMS and Parrain.
        Dim rep As New xrContactsDetail
        Dim dt As New DataTable
        rep.lblPrenom.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "CTPRENOM1")})
        rep.lblNom.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "CTNOM1")})
        rep.lblEntreprise.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "CTNOMCIE")})
        ' The query computes Age1 and Age2 with DATEDIFF in years, from ctDateNaiss1 and
        ' ctDateNaiss2 to CURRENT_DATE.
        rep.lblAge.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Age1")})
        rep.lblPrenom2.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "CTPRENOM2")})
        rep.lblNom2.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "CTNOM2")})
        rep.lblAge2.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Age2")})
        ' TypeContact uses the same ctType CASE as the alert report.
        rep.lblType.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "TypeContact")})
        rep.lblIDDistributeur.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "CTNOMUSAGER")})
        rep.lblDateAdhesion.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "CTDATEADHESION")})
        rep.lblDateAdhesion.DataBindings(0).FormatString = "{0:d}"
        rep.lblNiveau.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "CTLEVEL")})
        rep.lblParrain.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Parrain")})
        rep.lblAdresse1.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "CTADRESSE1")})
        rep.lblAdresse2.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "CTADRESSE2")})
        rep.lblVille.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "CTVILLE")})
        rep.lblProvEtat.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "CTPROVINCE")})
        rep.lblPays.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "CTPAYS")})
        rep.lblCodePostal.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "CTCODEPOSTAL")})
        ' Binding DescrTel1 here does not stop the query below from reading lblDescrTel1.Text,
        ' which passes through CheckApos before it goes inside the SQL quotes. A description that
        ' is set gets ' :' appended, so 'Bureau' prints as 'Bureau :'.
        rep.lblDescrTel1.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "DescrTel1")})
        rep.lblTel1.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "CTTELEPHONE1")})
        rep.lblDescrTel2.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "DescrTel2")})
        rep.lblTel2.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "CTTELEPHONE2")})
        rep.lblDescrTel3.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "DescrTel3")})
        rep.lblTel3.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "CTTELEPHONE3")})
        rep.lblTelecopieur.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "CTTELECOPIEUR")})
        rep.lblCourriel.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "CTCOURRIEL")})
        rep.lblSiteWeb.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "CTSITEWEB")})
        ' SMS joins ctSMS_Phone and ctSMS_Carrier with nothing between them, so '5551234' and
        ' 'xyz' print as '5551234xyz'.
        rep.lblMessTexte.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "SMS")})
        rep.lblBanque.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "CTBANKNAME")})
        rep.lblSuccursale.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "CTBRANCH")})
        rep.lblNumeroCompte.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "CTACCOUNTNUMBER")})
        rep.lblUD1.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "CTUDF1")})
        rep.lblUD2.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "CTUDF2")})
        rep.lblUD3.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "CTUDF3")})
        rep.lblUD4.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "CTUDF4")})
        rep.lblNote.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "CTNOTE")})
        ' The picture box takes CTPHOTO1 through ImageUrl, so the column value is used as the
        ' image's location rather than as image bytes.
        rep.XrPictureBox1.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("ImageUrl", Nothing, "CTPHOTO1")})
        ' Each user-defined caption comes from glblUDF1 to glblUDF4. An empty name gives the text
        ' for key 375; otherwise the name is followed by the text for key 425. With the defaults
        ' shown, 'Sport' becomes 'Sport :'.
        rep.lblAffUD1.Text = If(glblUDF1 = "", MLString.ml_string(375, "(N/A) :"), glblUDF1 & MLString.ml_string(425, " :"))
        rep.lblAffUD2.Text = If(glblUDF2 = "", MLString.ml_string(375, "(N/A) :"), glblUDF2 & MLString.ml_string(425, " :"))
        rep.lblAffUD3.Text = If(glblUDF3 = "", MLString.ml_string(375, "(N/A) :"), glblUDF3 & MLString.ml_string(425, " :"))
        rep.lblAffUD4.Text = If(glblUDF4 = "", MLString.ml_string(375, "(N/A) :"), glblUDF4 & MLString.ml_string(425, " :"))
        ' Ages are counted as on the main sheet. A phone without a description keeps the report's caption.
        FillDataGrid(dt, "SELECT Contact.*, DATEDIFF(year, ctDateNaiss1, CURRENT_DATE) AS Age1, DATEDIFF(year, ctDateNaiss2, CURRENT_DATE) AS Age2, (CASE WHEN ctType = 1 THEN '" & sSTR_Prospect & "' WHEN ctType = 2 THEN '" & sSTR_Downline & "' WHEN ctType = 3 THEN '" & sSTR_Upline & "' WHEN ctType = 4 THEN '" & sSTR_Autres & "' end) AS TypeContact, " & _
            "(CASE ctDescrTel1 WHEN '' THEN '" & CheckApos(rep.lblDescrTel1.Text) & "' ELSE ctDescrTel1 || ' :' END) AS DescrTel1, (CASE ctDescrTel2 WHEN '' THEN '" & CheckApos(rep.lblDescrTel2.Text) & "' ELSE ctDescrTel2 || ' :' END) AS DescrTel2, (CASE ctDescrTel3 WHEN '' THEN '" & CheckApos(rep.lblDescrTel3.Text) & "' ELSE ctDescrTel3 || ' :' END) AS DescrTel3, " & _
            "(ctSMS_Phone || ctSMS_Carrier) AS SMS, " & gsParrain & " AS Parrain FROM Contact WHERE ctNoSeq = ctNoSeq " & sReqWhere & " ORDER BY ctNom1", "")
        ' dt now holds every Contact column plus the computed ones, matching the field names bound
        ' above.
        rep.DataSource = dt

        ' The output branches are the same as in the other reports in this module.
        If Not bShowPreviewOnly Then
            If Not bShowOnly Then
                rep.PrintDialog()
            Else
                rep.ShowPreview()
            End If
        Else
            Frm_Main.PrintControl1.PrintingSystem = rep.PrintingSystem
            rep.CreateDocument()
            Frm_Main.PrintControl1.ExecCommand(CType(15, DevExpress.XtraPrinting.PrintingSystemCommand))
        End If
    End Sub


End Module
