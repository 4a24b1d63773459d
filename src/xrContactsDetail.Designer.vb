<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class xrContactsDetail
    Inherits DevExpress.XtraReports.UI.XtraReport

    'Report remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur de rapports
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur de rapports
    'Elle peut être modifiée à l'aide du Concepteur de rapports.
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(xrContactsDetail))
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
        Me.XrLabel25 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel27 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel32 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblBanque = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblSuccursale = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel18 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblNumeroCompte = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel17 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblNote = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel10 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblUD4 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblAffUD4 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblAffUD3 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblUD3 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblNiveau = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel37 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblParrain = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel39 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel35 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel31 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel30 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblType = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblIDDistributeur = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel33 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblDateAdhesion = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel29 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblCodePostal = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel28 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblPays = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel26 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblProvEtat = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel24 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblVille = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel20 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblAdresse2 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel11 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblSiteWeb = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel14 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblCourriel = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel8 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblTelecopieur = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel4 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblTel2 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel15 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblTel1 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblTel3 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel22 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblDescrTel3 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel6 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblDescrTel1 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblDescrTel2 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel13 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel12 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblAge2 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel19 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblPrenom2 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblNom2 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblCond = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblAffUD2 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblAffCust4 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblAdresse1 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblAge = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel3 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblMessTexte = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblEntreprise = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel1 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLine1 = New DevExpress.XtraReports.UI.XRLine()
        Me.lblUD2 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel7 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel5 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblNom = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel9 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblUD1 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblAffUD1 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblPrenom = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrPictureBox1 = New DevExpress.XtraReports.UI.XRPictureBox()
        Me.TopMargin = New DevExpress.XtraReports.UI.TopMarginBand()
        Me.BottomMargin = New DevExpress.XtraReports.UI.BottomMarginBand()
        Me.ReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand()
        Me.lblTitre = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrPageInfo1 = New DevExpress.XtraReports.UI.XRPageInfo()
        Me.XrPageInfo3 = New DevExpress.XtraReports.UI.XRPageInfo()
        Me.XrLine3 = New DevExpress.XtraReports.UI.XRLine()
        Me.PageFooter = New DevExpress.XtraReports.UI.PageFooterBand()
        Me.XrPageInfo2 = New DevExpress.XtraReports.UI.XRPageInfo()
        Me.XrLine5 = New DevExpress.XtraReports.UI.XRLine()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabel25, Me.XrLabel27, Me.XrLabel32, Me.lblBanque, Me.lblSuccursale, Me.XrLabel18, Me.lblNumeroCompte, Me.XrLabel17, Me.lblNote, Me.XrLabel10, Me.lblUD4, Me.lblAffUD4, Me.lblAffUD3, Me.lblUD3, Me.lblNiveau, Me.XrLabel37, Me.lblParrain, Me.XrLabel39, Me.XrLabel35, Me.XrLabel31, Me.XrLabel30, Me.lblType, Me.lblIDDistributeur, Me.XrLabel33, Me.lblDateAdhesion, Me.XrLabel29, Me.lblCodePostal, Me.XrLabel28, Me.lblPays, Me.XrLabel26, Me.lblProvEtat, Me.XrLabel24, Me.lblVille, Me.XrLabel20, Me.lblAdresse2, Me.XrLabel11, Me.lblSiteWeb, Me.XrLabel14, Me.lblCourriel, Me.XrLabel8, Me.lblTelecopieur, Me.XrLabel4, Me.lblTel2, Me.XrLabel15, Me.lblTel1, Me.lblTel3, Me.XrLabel22, Me.lblDescrTel3, Me.XrLabel6, Me.lblDescrTel1, Me.lblDescrTel2, Me.XrLabel13, Me.XrLabel12, Me.lblAge2, Me.XrLabel19, Me.lblPrenom2, Me.lblNom2, Me.lblCond, Me.lblAffUD2, Me.lblAffCust4, Me.lblAdresse1, Me.lblAge, Me.XrLabel3, Me.lblMessTexte, Me.lblEntreprise, Me.XrLabel1, Me.XrLine1, Me.lblUD2, Me.XrLabel7, Me.XrLabel5, Me.lblNom, Me.XrLabel9, Me.lblUD1, Me.lblAffUD1, Me.lblPrenom, Me.XrPictureBox1})
        resources.ApplyResources(Me.Detail, "Detail")
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        Me.Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        '
        'XrLabel25
        '
        resources.ApplyResources(Me.XrLabel25, "XrLabel25")
        Me.XrLabel25.Name = "XrLabel25"
        Me.XrLabel25.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel25.StylePriority.UseFont = False
        '
        'XrLabel27
        '
        Me.XrLabel27.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        resources.ApplyResources(Me.XrLabel27, "XrLabel27")
        Me.XrLabel27.Name = "XrLabel27"
        Me.XrLabel27.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel27.StylePriority.UseBorders = False
        Me.XrLabel27.StylePriority.UseFont = False
        Me.XrLabel27.StylePriority.UseTextAlignment = False
        '
        'XrLabel32
        '
        resources.ApplyResources(Me.XrLabel32, "XrLabel32")
        Me.XrLabel32.Name = "XrLabel32"
        Me.XrLabel32.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel32.StylePriority.UseFont = False
        '
        'lblBanque
        '
        resources.ApplyResources(Me.lblBanque, "lblBanque")
        Me.lblBanque.Name = "lblBanque"
        Me.lblBanque.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        '
        'lblSuccursale
        '
        resources.ApplyResources(Me.lblSuccursale, "lblSuccursale")
        Me.lblSuccursale.Name = "lblSuccursale"
        Me.lblSuccursale.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        '
        'XrLabel18
        '
        resources.ApplyResources(Me.XrLabel18, "XrLabel18")
        Me.XrLabel18.Name = "XrLabel18"
        Me.XrLabel18.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel18.StylePriority.UseFont = False
        '
        'lblNumeroCompte
        '
        resources.ApplyResources(Me.lblNumeroCompte, "lblNumeroCompte")
        Me.lblNumeroCompte.Name = "lblNumeroCompte"
        Me.lblNumeroCompte.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        '
        'XrLabel17
        '
        Me.XrLabel17.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        resources.ApplyResources(Me.XrLabel17, "XrLabel17")
        Me.XrLabel17.Name = "XrLabel17"
        Me.XrLabel17.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel17.StylePriority.UseBorders = False
        Me.XrLabel17.StylePriority.UseFont = False
        Me.XrLabel17.StylePriority.UseTextAlignment = False
        '
        'lblNote
        '
        resources.ApplyResources(Me.lblNote, "lblNote")
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        '
        'XrLabel10
        '
        resources.ApplyResources(Me.XrLabel10, "XrLabel10")
        Me.XrLabel10.Multiline = True
        Me.XrLabel10.Name = "XrLabel10"
        Me.XrLabel10.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel10.StylePriority.UseFont = False
        '
        'lblUD4
        '
        resources.ApplyResources(Me.lblUD4, "lblUD4")
        Me.lblUD4.Name = "lblUD4"
        Me.lblUD4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        '
        'lblAffUD4
        '
        resources.ApplyResources(Me.lblAffUD4, "lblAffUD4")
        Me.lblAffUD4.Multiline = True
        Me.lblAffUD4.Name = "lblAffUD4"
        Me.lblAffUD4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblAffUD4.StylePriority.UseFont = False
        '
        'lblAffUD3
        '
        resources.ApplyResources(Me.lblAffUD3, "lblAffUD3")
        Me.lblAffUD3.Multiline = True
        Me.lblAffUD3.Name = "lblAffUD3"
        Me.lblAffUD3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblAffUD3.StylePriority.UseFont = False
        '
        'lblUD3
        '
        resources.ApplyResources(Me.lblUD3, "lblUD3")
        Me.lblUD3.Name = "lblUD3"
        Me.lblUD3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        '
        'lblNiveau
        '
        resources.ApplyResources(Me.lblNiveau, "lblNiveau")
        Me.lblNiveau.Name = "lblNiveau"
        Me.lblNiveau.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        '
        'XrLabel37
        '
        resources.ApplyResources(Me.XrLabel37, "XrLabel37")
        Me.XrLabel37.Name = "XrLabel37"
        Me.XrLabel37.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel37.StylePriority.UseFont = False
        '
        'lblParrain
        '
        resources.ApplyResources(Me.lblParrain, "lblParrain")
        Me.lblParrain.Name = "lblParrain"
        Me.lblParrain.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        '
        'XrLabel39
        '
        resources.ApplyResources(Me.XrLabel39, "XrLabel39")
        Me.XrLabel39.Name = "XrLabel39"
        Me.XrLabel39.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel39.StylePriority.UseFont = False
        '
        'XrLabel35
        '
        resources.ApplyResources(Me.XrLabel35, "XrLabel35")
        Me.XrLabel35.Name = "XrLabel35"
        Me.XrLabel35.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel35.StylePriority.UseFont = False
        '
        'XrLabel31
        '
        Me.XrLabel31.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        resources.ApplyResources(Me.XrLabel31, "XrLabel31")
        Me.XrLabel31.Name = "XrLabel31"
        Me.XrLabel31.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel31.StylePriority.UseBorders = False
        Me.XrLabel31.StylePriority.UseFont = False
        Me.XrLabel31.StylePriority.UseTextAlignment = False
        '
        'XrLabel30
        '
        resources.ApplyResources(Me.XrLabel30, "XrLabel30")
        Me.XrLabel30.Name = "XrLabel30"
        Me.XrLabel30.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel30.StylePriority.UseFont = False
        '
        'lblType
        '
        resources.ApplyResources(Me.lblType, "lblType")
        Me.lblType.Name = "lblType"
        Me.lblType.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        '
        'lblIDDistributeur
        '
        resources.ApplyResources(Me.lblIDDistributeur, "lblIDDistributeur")
        Me.lblIDDistributeur.Name = "lblIDDistributeur"
        Me.lblIDDistributeur.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        '
        'XrLabel33
        '
        resources.ApplyResources(Me.XrLabel33, "XrLabel33")
        Me.XrLabel33.Name = "XrLabel33"
        Me.XrLabel33.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel33.StylePriority.UseFont = False
        '
        'lblDateAdhesion
        '
        resources.ApplyResources(Me.lblDateAdhesion, "lblDateAdhesion")
        Me.lblDateAdhesion.Name = "lblDateAdhesion"
        Me.lblDateAdhesion.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        '
        'XrLabel29
        '
        resources.ApplyResources(Me.XrLabel29, "XrLabel29")
        Me.XrLabel29.Name = "XrLabel29"
        Me.XrLabel29.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel29.StylePriority.UseFont = False
        '
        'lblCodePostal
        '
        resources.ApplyResources(Me.lblCodePostal, "lblCodePostal")
        Me.lblCodePostal.Name = "lblCodePostal"
        Me.lblCodePostal.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        '
        'XrLabel28
        '
        resources.ApplyResources(Me.XrLabel28, "XrLabel28")
        Me.XrLabel28.Name = "XrLabel28"
        Me.XrLabel28.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel28.StylePriority.UseFont = False
        '
        'lblPays
        '
        resources.ApplyResources(Me.lblPays, "lblPays")
        Me.lblPays.Name = "lblPays"
        Me.lblPays.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        '
        'XrLabel26
        '
        resources.ApplyResources(Me.XrLabel26, "XrLabel26")
        Me.XrLabel26.Name = "XrLabel26"
        Me.XrLabel26.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel26.StylePriority.UseFont = False
        '
        'lblProvEtat
        '
        resources.ApplyResources(Me.lblProvEtat, "lblProvEtat")
        Me.lblProvEtat.Name = "lblProvEtat"
        Me.lblProvEtat.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        '
        'XrLabel24
        '
        resources.ApplyResources(Me.XrLabel24, "XrLabel24")
        Me.XrLabel24.Name = "XrLabel24"
        Me.XrLabel24.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel24.StylePriority.UseFont = False
        '
        'lblVille
        '
        resources.ApplyResources(Me.lblVille, "lblVille")
        Me.lblVille.Name = "lblVille"
        Me.lblVille.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        '
        'XrLabel20
        '
        resources.ApplyResources(Me.XrLabel20, "XrLabel20")
        Me.XrLabel20.Name = "XrLabel20"
        Me.XrLabel20.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel20.StylePriority.UseFont = False
        '
        'lblAdresse2
        '
        resources.ApplyResources(Me.lblAdresse2, "lblAdresse2")
        Me.lblAdresse2.Name = "lblAdresse2"
        Me.lblAdresse2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        '
        'XrLabel11
        '
        Me.XrLabel11.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        resources.ApplyResources(Me.XrLabel11, "XrLabel11")
        Me.XrLabel11.Name = "XrLabel11"
        Me.XrLabel11.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel11.StylePriority.UseBorders = False
        Me.XrLabel11.StylePriority.UseFont = False
        Me.XrLabel11.StylePriority.UseTextAlignment = False
        '
        'lblSiteWeb
        '
        resources.ApplyResources(Me.lblSiteWeb, "lblSiteWeb")
        Me.lblSiteWeb.Name = "lblSiteWeb"
        Me.lblSiteWeb.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        '
        'XrLabel14
        '
        resources.ApplyResources(Me.XrLabel14, "XrLabel14")
        Me.XrLabel14.Name = "XrLabel14"
        Me.XrLabel14.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel14.StylePriority.UseFont = False
        '
        'lblCourriel
        '
        resources.ApplyResources(Me.lblCourriel, "lblCourriel")
        Me.lblCourriel.Name = "lblCourriel"
        Me.lblCourriel.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        '
        'XrLabel8
        '
        resources.ApplyResources(Me.XrLabel8, "XrLabel8")
        Me.XrLabel8.Name = "XrLabel8"
        Me.XrLabel8.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel8.StylePriority.UseFont = False
        '
        'lblTelecopieur
        '
        resources.ApplyResources(Me.lblTelecopieur, "lblTelecopieur")
        Me.lblTelecopieur.Name = "lblTelecopieur"
        Me.lblTelecopieur.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        '
        'XrLabel4
        '
        resources.ApplyResources(Me.XrLabel4, "XrLabel4")
        Me.XrLabel4.Name = "XrLabel4"
        Me.XrLabel4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel4.StylePriority.UseFont = False
        '
        'lblTel2
        '
        resources.ApplyResources(Me.lblTel2, "lblTel2")
        Me.lblTel2.Name = "lblTel2"
        Me.lblTel2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        '
        'XrLabel15
        '
        Me.XrLabel15.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        resources.ApplyResources(Me.XrLabel15, "XrLabel15")
        Me.XrLabel15.Name = "XrLabel15"
        Me.XrLabel15.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel15.StylePriority.UseBorders = False
        Me.XrLabel15.StylePriority.UseFont = False
        Me.XrLabel15.StylePriority.UseTextAlignment = False
        '
        'lblTel1
        '
        resources.ApplyResources(Me.lblTel1, "lblTel1")
        Me.lblTel1.Name = "lblTel1"
        Me.lblTel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        '
        'lblTel3
        '
        resources.ApplyResources(Me.lblTel3, "lblTel3")
        Me.lblTel3.Name = "lblTel3"
        Me.lblTel3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        '
        'XrLabel22
        '
        Me.XrLabel22.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        resources.ApplyResources(Me.XrLabel22, "XrLabel22")
        Me.XrLabel22.Name = "XrLabel22"
        Me.XrLabel22.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel22.StylePriority.UseBorders = False
        Me.XrLabel22.StylePriority.UseFont = False
        Me.XrLabel22.StylePriority.UseTextAlignment = False
        '
        'lblDescrTel3
        '
        resources.ApplyResources(Me.lblDescrTel3, "lblDescrTel3")
        Me.lblDescrTel3.Name = "lblDescrTel3"
        Me.lblDescrTel3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        '
        'XrLabel6
        '
        resources.ApplyResources(Me.XrLabel6, "XrLabel6")
        Me.XrLabel6.Name = "XrLabel6"
        Me.XrLabel6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel6.StylePriority.UseFont = False
        '
        'lblDescrTel1
        '
        resources.ApplyResources(Me.lblDescrTel1, "lblDescrTel1")
        Me.lblDescrTel1.Name = "lblDescrTel1"
        Me.lblDescrTel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        '
        'lblDescrTel2
        '
        resources.ApplyResources(Me.lblDescrTel2, "lblDescrTel2")
        Me.lblDescrTel2.Name = "lblDescrTel2"
        Me.lblDescrTel2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        '
        'XrLabel13
        '
        resources.ApplyResources(Me.XrLabel13, "XrLabel13")
        Me.XrLabel13.Name = "XrLabel13"
        Me.XrLabel13.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel13.StylePriority.UseFont = False
        '
        'XrLabel12
        '
        resources.ApplyResources(Me.XrLabel12, "XrLabel12")
        Me.XrLabel12.Name = "XrLabel12"
        Me.XrLabel12.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel12.StylePriority.UseFont = False
        '
        'lblAge2
        '
        resources.ApplyResources(Me.lblAge2, "lblAge2")
        Me.lblAge2.Name = "lblAge2"
        Me.lblAge2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        '
        'XrLabel19
        '
        Me.XrLabel19.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        resources.ApplyResources(Me.XrLabel19, "XrLabel19")
        Me.XrLabel19.Name = "XrLabel19"
        Me.XrLabel19.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel19.StylePriority.UseBorders = False
        Me.XrLabel19.StylePriority.UseFont = False
        Me.XrLabel19.StylePriority.UseTextAlignment = False
        '
        'lblPrenom2
        '
        resources.ApplyResources(Me.lblPrenom2, "lblPrenom2")
        Me.lblPrenom2.Name = "lblPrenom2"
        Me.lblPrenom2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        '
        'lblNom2
        '
        resources.ApplyResources(Me.lblNom2, "lblNom2")
        Me.lblNom2.Name = "lblNom2"
        Me.lblNom2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        '
        'lblCond
        '
        Me.lblCond.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        resources.ApplyResources(Me.lblCond, "lblCond")
        Me.lblCond.Name = "lblCond"
        Me.lblCond.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblCond.StylePriority.UseBorders = False
        Me.lblCond.StylePriority.UseFont = False
        Me.lblCond.StylePriority.UseTextAlignment = False
        '
        'lblAffUD2
        '
        resources.ApplyResources(Me.lblAffUD2, "lblAffUD2")
        Me.lblAffUD2.Multiline = True
        Me.lblAffUD2.Name = "lblAffUD2"
        Me.lblAffUD2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblAffUD2.StylePriority.UseFont = False
        '
        'lblAffCust4
        '
        resources.ApplyResources(Me.lblAffCust4, "lblAffCust4")
        Me.lblAffCust4.Name = "lblAffCust4"
        Me.lblAffCust4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblAffCust4.StylePriority.UseFont = False
        '
        'lblAdresse1
        '
        resources.ApplyResources(Me.lblAdresse1, "lblAdresse1")
        Me.lblAdresse1.Name = "lblAdresse1"
        Me.lblAdresse1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        '
        'lblAge
        '
        resources.ApplyResources(Me.lblAge, "lblAge")
        Me.lblAge.Name = "lblAge"
        Me.lblAge.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        '
        'XrLabel3
        '
        resources.ApplyResources(Me.XrLabel3, "XrLabel3")
        Me.XrLabel3.Name = "XrLabel3"
        Me.XrLabel3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel3.StylePriority.UseFont = False
        '
        'lblMessTexte
        '
        resources.ApplyResources(Me.lblMessTexte, "lblMessTexte")
        Me.lblMessTexte.Name = "lblMessTexte"
        Me.lblMessTexte.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        '
        'lblEntreprise
        '
        resources.ApplyResources(Me.lblEntreprise, "lblEntreprise")
        Me.lblEntreprise.Name = "lblEntreprise"
        Me.lblEntreprise.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        '
        'XrLabel1
        '
        resources.ApplyResources(Me.XrLabel1, "XrLabel1")
        Me.XrLabel1.Name = "XrLabel1"
        Me.XrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel1.StylePriority.UseFont = False
        '
        'XrLine1
        '
        resources.ApplyResources(Me.XrLine1, "XrLine1")
        Me.XrLine1.Name = "XrLine1"
        '
        'lblUD2
        '
        resources.ApplyResources(Me.lblUD2, "lblUD2")
        Me.lblUD2.Name = "lblUD2"
        Me.lblUD2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        '
        'XrLabel7
        '
        resources.ApplyResources(Me.XrLabel7, "XrLabel7")
        Me.XrLabel7.Name = "XrLabel7"
        Me.XrLabel7.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel7.StylePriority.UseFont = False
        '
        'XrLabel5
        '
        resources.ApplyResources(Me.XrLabel5, "XrLabel5")
        Me.XrLabel5.Name = "XrLabel5"
        Me.XrLabel5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel5.StylePriority.UseFont = False
        '
        'lblNom
        '
        resources.ApplyResources(Me.lblNom, "lblNom")
        Me.lblNom.Name = "lblNom"
        Me.lblNom.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        '
        'XrLabel9
        '
        resources.ApplyResources(Me.XrLabel9, "XrLabel9")
        Me.XrLabel9.Name = "XrLabel9"
        Me.XrLabel9.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel9.StylePriority.UseFont = False
        '
        'lblUD1
        '
        resources.ApplyResources(Me.lblUD1, "lblUD1")
        Me.lblUD1.Name = "lblUD1"
        Me.lblUD1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        '
        'lblAffUD1
        '
        resources.ApplyResources(Me.lblAffUD1, "lblAffUD1")
        Me.lblAffUD1.Multiline = True
        Me.lblAffUD1.Name = "lblAffUD1"
        Me.lblAffUD1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblAffUD1.StylePriority.UseFont = False
        '
        'lblPrenom
        '
        resources.ApplyResources(Me.lblPrenom, "lblPrenom")
        Me.lblPrenom.Name = "lblPrenom"
        Me.lblPrenom.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        '
        'XrPictureBox1
        '
        resources.ApplyResources(Me.XrPictureBox1, "XrPictureBox1")
        Me.XrPictureBox1.Name = "XrPictureBox1"
        Me.XrPictureBox1.Sizing = DevExpress.XtraPrinting.ImageSizeMode.ZoomImage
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
        Me.ReportHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.lblTitre, Me.XrPageInfo1, Me.XrPageInfo3, Me.XrLine3})
        resources.ApplyResources(Me.ReportHeader, "ReportHeader")
        Me.ReportHeader.Name = "ReportHeader"
        '
        'lblTitre
        '
        resources.ApplyResources(Me.lblTitre, "lblTitre")
        Me.lblTitre.Name = "lblTitre"
        Me.lblTitre.StylePriority.UseFont = False
        '
        'XrPageInfo1
        '
        resources.ApplyResources(Me.XrPageInfo1, "XrPageInfo1")
        Me.XrPageInfo1.Name = "XrPageInfo1"
        Me.XrPageInfo1.PageInfo = DevExpress.XtraPrinting.PageInfo.DateTime
        Me.XrPageInfo1.StylePriority.UseTextAlignment = False
        '
        'XrPageInfo3
        '
        resources.ApplyResources(Me.XrPageInfo3, "XrPageInfo3")
        Me.XrPageInfo3.Name = "XrPageInfo3"
        Me.XrPageInfo3.PageInfo = DevExpress.XtraPrinting.PageInfo.DateTime
        Me.XrPageInfo3.StylePriority.UseTextAlignment = False
        '
        'XrLine3
        '
        resources.ApplyResources(Me.XrLine3, "XrLine3")
        Me.XrLine3.Name = "XrLine3"
        Me.XrLine3.StylePriority.UseBorderColor = False
        Me.XrLine3.StylePriority.UseForeColor = False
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
        'xrContactsDetail
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.TopMargin, Me.BottomMargin, Me.ReportHeader, Me.PageFooter})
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
    Friend WithEvents lblTitre As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrPageInfo1 As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents XrPageInfo3 As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents XrLine3 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents PageFooter As DevExpress.XtraReports.UI.PageFooterBand
    Friend WithEvents XrPageInfo2 As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents XrLine5 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents lblAge2 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel19 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblPrenom2 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblNom2 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblCond As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblAffUD2 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblAffCust4 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblAdresse1 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblAge As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel3 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblMessTexte As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblEntreprise As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel1 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLine1 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents lblUD2 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel7 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel5 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblNom As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel9 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblUD1 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblAffUD1 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblPrenom As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrPictureBox1 As DevExpress.XtraReports.UI.XRPictureBox
    Friend WithEvents lblTel2 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel15 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblTel1 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblTel3 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel22 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblDescrTel3 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel6 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblDescrTel1 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblDescrTel2 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel13 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel12 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblTelecopieur As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel4 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblSiteWeb As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel14 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblCourriel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel8 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel11 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel20 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblAdresse2 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel28 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblPays As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel26 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblProvEtat As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel24 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblVille As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel29 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblCodePostal As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblNiveau As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel37 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblParrain As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel39 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel35 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel31 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel30 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblType As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblIDDistributeur As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel33 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblDateAdhesion As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblUD4 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblAffUD4 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblAffUD3 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblUD3 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblNote As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel10 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel17 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel25 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel27 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel32 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblBanque As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblSuccursale As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel18 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblNumeroCompte As DevExpress.XtraReports.UI.XRLabel
End Class
