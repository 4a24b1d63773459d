<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Public Class xrAlertes
    Inherits DevExpress.XtraReports.UI.XtraReport

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur de composants
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur de composants
    'Elle peut être modifiée à l'aide du Concepteur de composants.
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(xrAlertes))
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand
        Me.lblTypeAlerte = New DevExpress.XtraReports.UI.XRLabel
        Me.lblEtat = New DevExpress.XtraReports.UI.XRLabel
        Me.lblDateDu = New DevExpress.XtraReports.UI.XRLabel
        Me.lblNiveau = New DevExpress.XtraReports.UI.XRLabel
        Me.lblCreeLe = New DevExpress.XtraReports.UI.XRLabel
        Me.lblNomContact = New DevExpress.XtraReports.UI.XRLabel
        Me.lblType = New DevExpress.XtraReports.UI.XRLabel
        Me.TopMargin = New DevExpress.XtraReports.UI.TopMarginBand
        Me.BottomMargin = New DevExpress.XtraReports.UI.BottomMarginBand
        Me.ReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand
        Me.XrPageInfo1 = New DevExpress.XtraReports.UI.XRPageInfo
        Me.lblTitre = New DevExpress.XtraReports.UI.XRLabel
        Me.XrLine3 = New DevExpress.XtraReports.UI.XRLine
        Me.XrPageInfo3 = New DevExpress.XtraReports.UI.XRPageInfo
        Me.PageFooter = New DevExpress.XtraReports.UI.PageFooterBand
        Me.XrPageInfo2 = New DevExpress.XtraReports.UI.XRPageInfo
        Me.XrLine5 = New DevExpress.XtraReports.UI.XRLine
        Me.GroupHeader1 = New DevExpress.XtraReports.UI.GroupHeaderBand
        Me.XrLabel4 = New DevExpress.XtraReports.UI.XRLabel
        Me.XrLabel3 = New DevExpress.XtraReports.UI.XRLabel
        Me.XrLabel2 = New DevExpress.XtraReports.UI.XRLabel
        Me.lblAffNomGroupe = New DevExpress.XtraReports.UI.XRLabel
        Me.XrLabel1 = New DevExpress.XtraReports.UI.XRLabel
        Me.lblNoEmpl = New DevExpress.XtraReports.UI.XRLabel
        Me.lblFacture = New DevExpress.XtraReports.UI.XRLabel
        Me.lblAffVehiculeOuConducteur = New DevExpress.XtraReports.UI.XRLabel
        Me.XrLine2 = New DevExpress.XtraReports.UI.XRLine
        Me.XrLine1 = New DevExpress.XtraReports.UI.XRLine
        Me.lblGroupe = New DevExpress.XtraReports.UI.XRLabel
        Me.GroupFooter1 = New DevExpress.XtraReports.UI.GroupFooterBand
        Me.XrLine4 = New DevExpress.XtraReports.UI.XRLine
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.lblTypeAlerte, Me.lblEtat, Me.lblDateDu, Me.lblNiveau, Me.lblCreeLe, Me.lblNomContact, Me.lblType})
        resources.ApplyResources(Me.Detail, "Detail")
        Me.Detail.Name = "Detail"
        Me.Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        '
        'lblTypeAlerte
        '
        resources.ApplyResources(Me.lblTypeAlerte, "lblTypeAlerte")
        Me.lblTypeAlerte.Name = "lblTypeAlerte"
        Me.lblTypeAlerte.StylePriority.UseFont = False
        Me.lblTypeAlerte.StylePriority.UseForeColor = False
        '
        'lblEtat
        '
        resources.ApplyResources(Me.lblEtat, "lblEtat")
        Me.lblEtat.Name = "lblEtat"
        Me.lblEtat.StylePriority.UseFont = False
        Me.lblEtat.StylePriority.UseForeColor = False
        '
        'lblDateDu
        '
        resources.ApplyResources(Me.lblDateDu, "lblDateDu")
        Me.lblDateDu.Name = "lblDateDu"
        Me.lblDateDu.StylePriority.UseFont = False
        Me.lblDateDu.StylePriority.UseForeColor = False
        '
        'lblNiveau
        '
        resources.ApplyResources(Me.lblNiveau, "lblNiveau")
        Me.lblNiveau.Name = "lblNiveau"
        Me.lblNiveau.StylePriority.UseFont = False
        Me.lblNiveau.StylePriority.UseForeColor = False
        '
        'lblCreeLe
        '
        resources.ApplyResources(Me.lblCreeLe, "lblCreeLe")
        Me.lblCreeLe.Name = "lblCreeLe"
        Me.lblCreeLe.StylePriority.UseFont = False
        Me.lblCreeLe.StylePriority.UseForeColor = False
        '
        'lblNomContact
        '
        resources.ApplyResources(Me.lblNomContact, "lblNomContact")
        Me.lblNomContact.Name = "lblNomContact"
        Me.lblNomContact.StylePriority.UseFont = False
        Me.lblNomContact.StylePriority.UseForeColor = False
        '
        'lblType
        '
        resources.ApplyResources(Me.lblType, "lblType")
        Me.lblType.Name = "lblType"
        Me.lblType.StylePriority.UseFont = False
        Me.lblType.StylePriority.UseForeColor = False
        '
        'TopMargin
        '
        resources.ApplyResources(Me.TopMargin, "TopMargin")
        Me.TopMargin.Name = "TopMargin"
        Me.TopMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        '
        'BottomMargin
        '
        resources.ApplyResources(Me.BottomMargin, "BottomMargin")
        Me.BottomMargin.Name = "BottomMargin"
        Me.BottomMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrPageInfo1, Me.lblTitre, Me.XrLine3, Me.XrPageInfo3})
        resources.ApplyResources(Me.ReportHeader, "ReportHeader")
        Me.ReportHeader.Name = "ReportHeader"
        '
        'XrPageInfo1
        '
        resources.ApplyResources(Me.XrPageInfo1, "XrPageInfo1")
        Me.XrPageInfo1.Name = "XrPageInfo1"
        Me.XrPageInfo1.PageInfo = DevExpress.XtraPrinting.PageInfo.DateTime
        Me.XrPageInfo1.StylePriority.UseTextAlignment = False
        '
        'lblTitre
        '
        resources.ApplyResources(Me.lblTitre, "lblTitre")
        Me.lblTitre.Name = "lblTitre"
        Me.lblTitre.StylePriority.UseFont = False
        '
        'XrLine3
        '
        resources.ApplyResources(Me.XrLine3, "XrLine3")
        Me.XrLine3.Name = "XrLine3"
        Me.XrLine3.StylePriority.UseBorderColor = False
        Me.XrLine3.StylePriority.UseForeColor = False
        '
        'XrPageInfo3
        '
        resources.ApplyResources(Me.XrPageInfo3, "XrPageInfo3")
        Me.XrPageInfo3.Name = "XrPageInfo3"
        Me.XrPageInfo3.PageInfo = DevExpress.XtraPrinting.PageInfo.DateTime
        Me.XrPageInfo3.StylePriority.UseTextAlignment = False
        '
        'PageFooter
        '
        Me.PageFooter.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrPageInfo2, Me.XrLine5})
        resources.ApplyResources(Me.PageFooter, "PageFooter")
        Me.PageFooter.Name = "PageFooter"
        '
        'XrPageInfo2
        '
        resources.ApplyResources(Me.XrPageInfo2, "XrPageInfo2")
        Me.XrPageInfo2.Name = "XrPageInfo2"
        Me.XrPageInfo2.StylePriority.UseTextAlignment = False
        '
        'XrLine5
        '
        resources.ApplyResources(Me.XrLine5, "XrLine5")
        Me.XrLine5.Name = "XrLine5"
        Me.XrLine5.StylePriority.UseBorderColor = False
        Me.XrLine5.StylePriority.UseForeColor = False
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabel4, Me.XrLabel3, Me.XrLabel2, Me.lblAffNomGroupe, Me.XrLabel1, Me.lblNoEmpl, Me.lblFacture, Me.lblAffVehiculeOuConducteur, Me.XrLine2, Me.XrLine1, Me.lblGroupe})
        resources.ApplyResources(Me.GroupHeader1, "GroupHeader1")
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'XrLabel4
        '
        resources.ApplyResources(Me.XrLabel4, "XrLabel4")
        Me.XrLabel4.Name = "XrLabel4"
        Me.XrLabel4.StylePriority.UseFont = False
        Me.XrLabel4.StylePriority.UseForeColor = False
        Me.XrLabel4.StylePriority.UseTextAlignment = False
        '
        'XrLabel3
        '
        resources.ApplyResources(Me.XrLabel3, "XrLabel3")
        Me.XrLabel3.Name = "XrLabel3"
        Me.XrLabel3.StylePriority.UseFont = False
        Me.XrLabel3.StylePriority.UseForeColor = False
        Me.XrLabel3.StylePriority.UseTextAlignment = False
        '
        'XrLabel2
        '
        resources.ApplyResources(Me.XrLabel2, "XrLabel2")
        Me.XrLabel2.Name = "XrLabel2"
        Me.XrLabel2.StylePriority.UseFont = False
        Me.XrLabel2.StylePriority.UseForeColor = False
        Me.XrLabel2.StylePriority.UseTextAlignment = False
        '
        'lblAffNomGroupe
        '
        resources.ApplyResources(Me.lblAffNomGroupe, "lblAffNomGroupe")
        Me.lblAffNomGroupe.Name = "lblAffNomGroupe"
        Me.lblAffNomGroupe.StylePriority.UseFont = False
        Me.lblAffNomGroupe.StylePriority.UseForeColor = False
        '
        'XrLabel1
        '
        resources.ApplyResources(Me.XrLabel1, "XrLabel1")
        Me.XrLabel1.Name = "XrLabel1"
        Me.XrLabel1.StylePriority.UseFont = False
        Me.XrLabel1.StylePriority.UseForeColor = False
        Me.XrLabel1.StylePriority.UseTextAlignment = False
        '
        'lblNoEmpl
        '
        resources.ApplyResources(Me.lblNoEmpl, "lblNoEmpl")
        Me.lblNoEmpl.Name = "lblNoEmpl"
        Me.lblNoEmpl.StylePriority.UseFont = False
        Me.lblNoEmpl.StylePriority.UseForeColor = False
        Me.lblNoEmpl.StylePriority.UseTextAlignment = False
        '
        'lblFacture
        '
        resources.ApplyResources(Me.lblFacture, "lblFacture")
        Me.lblFacture.Name = "lblFacture"
        Me.lblFacture.StylePriority.UseFont = False
        Me.lblFacture.StylePriority.UseForeColor = False
        Me.lblFacture.StylePriority.UseTextAlignment = False
        '
        'lblAffVehiculeOuConducteur
        '
        resources.ApplyResources(Me.lblAffVehiculeOuConducteur, "lblAffVehiculeOuConducteur")
        Me.lblAffVehiculeOuConducteur.Name = "lblAffVehiculeOuConducteur"
        Me.lblAffVehiculeOuConducteur.StylePriority.UseFont = False
        Me.lblAffVehiculeOuConducteur.StylePriority.UseForeColor = False
        '
        'XrLine2
        '
        resources.ApplyResources(Me.XrLine2, "XrLine2")
        Me.XrLine2.Name = "XrLine2"
        '
        'XrLine1
        '
        resources.ApplyResources(Me.XrLine1, "XrLine1")
        Me.XrLine1.Name = "XrLine1"
        '
        'lblGroupe
        '
        resources.ApplyResources(Me.lblGroupe, "lblGroupe")
        Me.lblGroupe.Name = "lblGroupe"
        Me.lblGroupe.StylePriority.UseFont = False
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLine4})
        resources.ApplyResources(Me.GroupFooter1, "GroupFooter1")
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'XrLine4
        '
        resources.ApplyResources(Me.XrLine4, "XrLine4")
        Me.XrLine4.Name = "XrLine4"
        '
        'xrAlertes
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.TopMargin, Me.BottomMargin, Me.ReportHeader, Me.PageFooter, Me.GroupHeader1, Me.GroupFooter1})
        resources.ApplyResources(Me, "$this")
        Me.Landscape = True
        Me.Margins = New System.Drawing.Printing.Margins(60, 60, 60, 60)
        Me.PageHeight = 850
        Me.PageWidth = 1100
        Me.PrintOnEmptyDataSource = False
        Me.Version = "11.1"
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents BottomMargin As DevExpress.XtraReports.UI.BottomMarginBand
    Friend WithEvents ReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    Friend WithEvents XrPageInfo1 As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents lblTitre As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLine3 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents XrPageInfo3 As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents PageFooter As DevExpress.XtraReports.UI.PageFooterBand
    Friend WithEvents XrPageInfo2 As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents XrLine5 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents GroupHeader1 As DevExpress.XtraReports.UI.GroupHeaderBand
    Friend WithEvents XrLabel2 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblAffNomGroupe As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel1 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblNoEmpl As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblFacture As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblAffVehiculeOuConducteur As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLine2 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents XrLine1 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents lblGroupe As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel4 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel3 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblTypeAlerte As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblEtat As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblDateDu As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblNiveau As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblCreeLe As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblNomContact As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblType As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents GroupFooter1 As DevExpress.XtraReports.UI.GroupFooterBand
    Friend WithEvents XrLine4 As DevExpress.XtraReports.UI.XRLine
End Class
