Partial Class Frm_Main
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Peut être modifié à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Main))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SauvegardeBaseDeDonnéesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RestaurationBaseDeDonnéesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.QuitterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OutilsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ImportationDeDonnéesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ConfigurationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.LangueToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.AideToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.VérifierLesMisesÀJourToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SoumettreUnProblèmeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ÀProposToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuDemoActivationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Lbl_RecCnt = New System.Windows.Forms.Label
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.rbAffichageTree = New System.Windows.Forms.RadioButton
        Me.rbAffichageGrid = New System.Windows.Forms.RadioButton
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.lblRecCntCON = New System.Windows.Forms.Label
        Me.iGridCON = New TenTec.Windows.iGridLib.iGrid
        Me.cmsDatagridView1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CacherafficherDesColonnesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ChkMontrerInactifs = New System.Windows.Forms.CheckBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tpGEN = New System.Windows.Forms.TabPage
        Me.Lbl_Feuille36 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.PictureBox31 = New System.Windows.Forms.PictureBox
        Me.Lbl_Feuille26 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Lbl_Feuille25 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Lbl_Feuille24 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Lbl_Feuille23 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Lbl_Feuille22 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Lbl_Feuille15 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Lbl_Feuille21 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Lbl_Feuille20 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Lbl_Feuille19 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Lbl_Feuille18 = New System.Windows.Forms.Label
        Me.Lbl_Feuille17 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Lbl_Feuille16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Lbl_Feuille7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Lbl_Feuille10 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Lbl_Feuille14 = New System.Windows.Forms.Label
        Me.Lbl_Feuille13 = New System.Windows.Forms.Label
        Me.Lbl_Feuille9 = New System.Windows.Forms.Label
        Me.Lbl_Feuille8 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.LblAff_Feuille7 = New System.Windows.Forms.Label
        Me.LblAff_Feuille8 = New System.Windows.Forms.Label
        Me.Lbl_Feuille6 = New System.Windows.Forms.Label
        Me.LblAff_Feuille12 = New System.Windows.Forms.Label
        Me.Lbl_Feuille12 = New System.Windows.Forms.Label
        Me.Lbl_Feuille11 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Lbl_Feuille5 = New System.Windows.Forms.Label
        Me.Lbl_Feuille3 = New System.Windows.Forms.Label
        Me.Lbl_Feuille1 = New System.Windows.Forms.Label
        Me.Lbl_Feuille4 = New System.Windows.Forms.Label
        Me.Lbl_Feuille2 = New System.Windows.Forms.Label
        Me.LblAff_Feuille3 = New System.Windows.Forms.Label
        Me.LblAff_Feuille2 = New System.Windows.Forms.Label
        Me.Lbl_Feuille0 = New System.Windows.Forms.Label
        Me.LblAff_Feuille0 = New System.Windows.Forms.Label
        Me.tpAutresInfos = New System.Windows.Forms.TabPage
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Lbl_Feuille35 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Lbl_Feuille34 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Lbl_Feuille33 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Lbl_Feuille32 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Lbl_Feuille27 = New System.Windows.Forms.Label
        Me.Lbl_Feuille30 = New System.Windows.Forms.Label
        Me.lblUDF1 = New System.Windows.Forms.Label
        Me.lblUDF4 = New System.Windows.Forms.Label
        Me.lblUDF2 = New System.Windows.Forms.Label
        Me.Lbl_Feuille29 = New System.Windows.Forms.Label
        Me.Lbl_Feuille28 = New System.Windows.Forms.Label
        Me.lblUDF3 = New System.Windows.Forms.Label
        Me.tpCOM = New System.Windows.Forms.TabPage
        Me.lblRecCntCOM = New System.Windows.Forms.Label
        Me.btnShowBLP = New System.Windows.Forms.Button
        Me.btnPrintBLP = New System.Windows.Forms.Button
        Me.btnModifierCOM = New System.Windows.Forms.Button
        Me.btnSupprimerCOM = New System.Windows.Forms.Button
        Me.btnAjouterCOM = New System.Windows.Forms.Button
        Me.IGridCOM = New TenTec.Windows.iGridLib.iGrid
        Me.tpCR = New System.Windows.Forms.TabPage
        Me.btnEnvoiCourriel = New System.Windows.Forms.Button
        Me.btnAnnulerEntretien = New System.Windows.Forms.Button
        Me.btnEntretienComplete = New System.Windows.Forms.Button
        Me.LblRecCntCR = New System.Windows.Forms.Label
        Me.btnModifierCR = New System.Windows.Forms.Button
        Me.btnSupprimerCR = New System.Windows.Forms.Button
        Me.btnAjouterCR = New System.Windows.Forms.Button
        Me.IGridCR = New TenTec.Windows.iGridLib.iGrid
        Me.tpRapports = New System.Windows.Forms.TabPage
        Me.PrintControl1 = New DevExpress.XtraPrinting.Control.PrintControl
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnShow = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.radbtnEmplTous = New System.Windows.Forms.RadioButton
        Me.radbtnEmplSel = New System.Windows.Forms.RadioButton
        Me.GroupBoxPeriode = New System.Windows.Forms.GroupBox
        Me.cmbPerMoisAnnee = New System.Windows.Forms.ComboBox
        Me.cmbPerMois = New System.Windows.Forms.ComboBox
        Me.RadBtnPerMois = New System.Windows.Forms.RadioButton
        Me.Label14 = New System.Windows.Forms.Label
        Me.dtpPerFin = New System.Windows.Forms.DateTimePicker
        Me.Label20 = New System.Windows.Forms.Label
        Me.dtpPerDebut = New System.Windows.Forms.DateTimePicker
        Me.cmbPerAnnee = New System.Windows.Forms.ComboBox
        Me.RadBtnPerTous = New System.Windows.Forms.RadioButton
        Me.RadBtnPerPeriode = New System.Windows.Forms.RadioButton
        Me.RadBtnPerAnnee = New System.Windows.Forms.RadioButton
        Me.btnSupprimerCON = New System.Windows.Forms.Button
        Me.btnQuitter = New System.Windows.Forms.Button
        Me.btnAjouterCON = New System.Windows.Forms.Button
        Me.btnModifierCON = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Txt_Rech4 = New System.Windows.Forms.TextBox
        Me.ComboBoxRech5 = New System.Windows.Forms.ComboBox
        Me.ChkEtat4 = New System.Windows.Forms.CheckBox
        Me.ChkEtat3 = New System.Windows.Forms.CheckBox
        Me.ChkEtat2 = New System.Windows.Forms.CheckBox
        Me.Txt_Rech9 = New System.Windows.Forms.TextBox
        Me.lblRechUDF4 = New System.Windows.Forms.Label
        Me.ChkEtat1 = New System.Windows.Forms.CheckBox
        Me.Txt_Rech6 = New System.Windows.Forms.TextBox
        Me.lblRechUDF1 = New System.Windows.Forms.Label
        Me.Txt_Rech8 = New System.Windows.Forms.TextBox
        Me.Txt_Rech7 = New System.Windows.Forms.TextBox
        Me.lblRechUDF3 = New System.Windows.Forms.Label
        Me.lblRechUDF2 = New System.Windows.Forms.Label
        Me.Txt_Rech2 = New System.Windows.Forms.TextBox
        Me.LblAff_Rech3 = New System.Windows.Forms.Label
        Me.Txt_Rech3 = New System.Windows.Forms.TextBox
        Me.Txt_Rech0 = New System.Windows.Forms.TextBox
        Me.LblAff_Rech4 = New System.Windows.Forms.Label
        Me.LblAff_Rech0 = New System.Windows.Forms.Label
        Me.Txt_Rech1 = New System.Windows.Forms.TextBox
        Me.LblAff_Rech5 = New System.Windows.Forms.Label
        Me.LblAff_Rech2 = New System.Windows.Forms.Label
        Me.LblAff_Rech1 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.Phpmy1_zaltelin_comDataSet = New MLMNetworkMarketingHelper.phpmy1_zaltelin_comDataSet
        Me.ToolStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.iGridCON, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsDatagridView1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tpGEN.SuspendLayout()
        CType(Me.PictureBox31, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpAutresInfos.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.tpCOM.SuspendLayout()
        CType(Me.IGridCOM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpCR.SuspendLayout()
        CType(Me.IGridCR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpRapports.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBoxPeriode.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Phpmy1_zaltelin_comDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AllowMerge = False
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton2, Me.ToolStripButton5, Me.ToolStripSeparator1, Me.ToolStripButton8, Me.ToolStripSeparator2, Me.ToolStripButton6, Me.ToolStripSeparator3})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        '
        'ToolStripButton2
        '
        resources.ApplyResources(Me.ToolStripButton2, "ToolStripButton2")
        Me.ToolStripButton2.Name = "ToolStripButton2"
        '
        'ToolStripButton5
        '
        resources.ApplyResources(Me.ToolStripButton5, "ToolStripButton5")
        Me.ToolStripButton5.Name = "ToolStripButton5"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'ToolStripButton8
        '
        resources.ApplyResources(Me.ToolStripButton8, "ToolStripButton8")
        Me.ToolStripButton8.Name = "ToolStripButton8"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'ToolStripButton6
        '
        resources.ApplyResources(Me.ToolStripButton6, "ToolStripButton6")
        Me.ToolStripButton6.Name = "ToolStripButton6"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.OutilsToolStripMenuItem1, Me.ConfigurationToolStripMenuItem, Me.ToolStripMenuItem1, Me.MnuDemoActivationToolStripMenuItem})
        resources.ApplyResources(Me.MenuStrip1, "MenuStrip1")
        Me.MenuStrip1.Name = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SauvegardeBaseDeDonnéesToolStripMenuItem, Me.RestaurationBaseDeDonnéesToolStripMenuItem, Me.ToolStripSeparator4, Me.QuitterToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        resources.ApplyResources(Me.FileToolStripMenuItem, "FileToolStripMenuItem")
        '
        'SauvegardeBaseDeDonnéesToolStripMenuItem
        '
        Me.SauvegardeBaseDeDonnéesToolStripMenuItem.Name = "SauvegardeBaseDeDonnéesToolStripMenuItem"
        resources.ApplyResources(Me.SauvegardeBaseDeDonnéesToolStripMenuItem, "SauvegardeBaseDeDonnéesToolStripMenuItem")
        '
        'RestaurationBaseDeDonnéesToolStripMenuItem
        '
        Me.RestaurationBaseDeDonnéesToolStripMenuItem.Name = "RestaurationBaseDeDonnéesToolStripMenuItem"
        resources.ApplyResources(Me.RestaurationBaseDeDonnéesToolStripMenuItem, "RestaurationBaseDeDonnéesToolStripMenuItem")
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        '
        'QuitterToolStripMenuItem
        '
        Me.QuitterToolStripMenuItem.Name = "QuitterToolStripMenuItem"
        resources.ApplyResources(Me.QuitterToolStripMenuItem, "QuitterToolStripMenuItem")
        '
        'OutilsToolStripMenuItem1
        '
        Me.OutilsToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImportationDeDonnéesToolStripMenuItem})
        Me.OutilsToolStripMenuItem1.Name = "OutilsToolStripMenuItem1"
        resources.ApplyResources(Me.OutilsToolStripMenuItem1, "OutilsToolStripMenuItem1")
        '
        'ImportationDeDonnéesToolStripMenuItem
        '
        Me.ImportationDeDonnéesToolStripMenuItem.Name = "ImportationDeDonnéesToolStripMenuItem"
        resources.ApplyResources(Me.ImportationDeDonnéesToolStripMenuItem, "ImportationDeDonnéesToolStripMenuItem")
        '
        'ConfigurationToolStripMenuItem
        '
        Me.ConfigurationToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2, Me.ToolStripMenuItem11, Me.ToolStripSeparator8, Me.ToolStripMenuItem3, Me.LangueToolStripMenuItem1})
        Me.ConfigurationToolStripMenuItem.Name = "ConfigurationToolStripMenuItem"
        resources.ApplyResources(Me.ConfigurationToolStripMenuItem, "ConfigurationToolStripMenuItem")
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        resources.ApplyResources(Me.ToolStripMenuItem2, "ToolStripMenuItem2")
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        resources.ApplyResources(Me.ToolStripMenuItem11, "ToolStripMenuItem11")
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        resources.ApplyResources(Me.ToolStripSeparator8, "ToolStripSeparator8")
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        resources.ApplyResources(Me.ToolStripMenuItem3, "ToolStripMenuItem3")
        '
        'LangueToolStripMenuItem1
        '
        Me.LangueToolStripMenuItem1.Name = "LangueToolStripMenuItem1"
        resources.ApplyResources(Me.LangueToolStripMenuItem1, "LangueToolStripMenuItem1")
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AideToolStripMenuItem1, Me.ToolStripSeparator7, Me.VérifierLesMisesÀJourToolStripMenuItem, Me.SoumettreUnProblèmeToolStripMenuItem, Me.ÀProposToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'AideToolStripMenuItem1
        '
        Me.AideToolStripMenuItem1.Name = "AideToolStripMenuItem1"
        resources.ApplyResources(Me.AideToolStripMenuItem1, "AideToolStripMenuItem1")
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        resources.ApplyResources(Me.ToolStripSeparator7, "ToolStripSeparator7")
        '
        'VérifierLesMisesÀJourToolStripMenuItem
        '
        Me.VérifierLesMisesÀJourToolStripMenuItem.Name = "VérifierLesMisesÀJourToolStripMenuItem"
        resources.ApplyResources(Me.VérifierLesMisesÀJourToolStripMenuItem, "VérifierLesMisesÀJourToolStripMenuItem")
        '
        'SoumettreUnProblèmeToolStripMenuItem
        '
        Me.SoumettreUnProblèmeToolStripMenuItem.Name = "SoumettreUnProblèmeToolStripMenuItem"
        resources.ApplyResources(Me.SoumettreUnProblèmeToolStripMenuItem, "SoumettreUnProblèmeToolStripMenuItem")
        '
        'ÀProposToolStripMenuItem
        '
        Me.ÀProposToolStripMenuItem.Name = "ÀProposToolStripMenuItem"
        resources.ApplyResources(Me.ÀProposToolStripMenuItem, "ÀProposToolStripMenuItem")
        '
        'MnuDemoActivationToolStripMenuItem
        '
        Me.MnuDemoActivationToolStripMenuItem.Name = "MnuDemoActivationToolStripMenuItem"
        resources.ApplyResources(Me.MnuDemoActivationToolStripMenuItem, "MnuDemoActivationToolStripMenuItem")
        '
        'Lbl_RecCnt
        '
        resources.ApplyResources(Me.Lbl_RecCnt, "Lbl_RecCnt")
        Me.Lbl_RecCnt.Name = "Lbl_RecCnt"
        '
        'SplitContainer1
        '
        resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.rbAffichageTree)
        Me.SplitContainer1.Panel1.Controls.Add(Me.rbAffichageGrid)
        Me.SplitContainer1.Panel1.Controls.Add(Me.TreeView1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblRecCntCON)
        Me.SplitContainer1.Panel1.Controls.Add(Me.iGridCON)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ChkMontrerInactifs)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControl1)
        '
        'rbAffichageTree
        '
        resources.ApplyResources(Me.rbAffichageTree, "rbAffichageTree")
        Me.rbAffichageTree.Name = "rbAffichageTree"
        Me.rbAffichageTree.UseVisualStyleBackColor = True
        '
        'rbAffichageGrid
        '
        resources.ApplyResources(Me.rbAffichageGrid, "rbAffichageGrid")
        Me.rbAffichageGrid.Checked = True
        Me.rbAffichageGrid.Name = "rbAffichageGrid"
        Me.rbAffichageGrid.TabStop = True
        Me.rbAffichageGrid.UseVisualStyleBackColor = True
        '
        'TreeView1
        '
        resources.ApplyResources(Me.TreeView1, "TreeView1")
        Me.TreeView1.Name = "TreeView1"
        '
        'lblRecCntCON
        '
        resources.ApplyResources(Me.lblRecCntCON, "lblRecCntCON")
        Me.lblRecCntCON.Name = "lblRecCntCON"
        '
        'iGridCON
        '
        resources.ApplyResources(Me.iGridCON, "iGridCON")
        Me.iGridCON.ContextMenuStrip = Me.cmsDatagridView1
        Me.iGridCON.ForeColor = System.Drawing.SystemColors.WindowText
        Me.iGridCON.Header.Height = CType(resources.GetObject("iGridCON.Header.Height"), Integer)
        Me.iGridCON.Name = "iGridCON"
        Me.iGridCON.ReadOnly = True
        Me.iGridCON.SearchAsType.DisplayKeyboardHint = False
        Me.iGridCON.SearchAsType.MatchRule = CType(1, TenTec.Windows.iGridLib.iGMatchRule)
        Me.iGridCON.SearchAsType.Mode = CType(2, TenTec.Windows.iGridLib.iGSearchAsTypeMode)
        Me.iGridCON.SearchAsType.SearchCol = CType(resources.GetObject("iGridCON.SearchAsType.SearchCol"), TenTec.Windows.iGridLib.iGCol)
        Me.iGridCON.SelCellsBackColorNoFocus = System.Drawing.SystemColors.Highlight
        Me.iGridCON.SelCellsForeColorNoFocus = System.Drawing.SystemColors.HighlightText
        Me.iGridCON.TabStop = False
        Me.iGridCON.TreeLines.Color = System.Drawing.SystemColors.WindowText
        '
        'cmsDatagridView1
        '
        Me.cmsDatagridView1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CacherafficherDesColonnesToolStripMenuItem})
        Me.cmsDatagridView1.Name = "cmsDatagridView1"
        resources.ApplyResources(Me.cmsDatagridView1, "cmsDatagridView1")
        '
        'CacherafficherDesColonnesToolStripMenuItem
        '
        Me.CacherafficherDesColonnesToolStripMenuItem.Name = "CacherafficherDesColonnesToolStripMenuItem"
        resources.ApplyResources(Me.CacherafficherDesColonnesToolStripMenuItem, "CacherafficherDesColonnesToolStripMenuItem")
        '
        'ChkMontrerInactifs
        '
        resources.ApplyResources(Me.ChkMontrerInactifs, "ChkMontrerInactifs")
        Me.ChkMontrerInactifs.BackColor = System.Drawing.Color.Transparent
        Me.ChkMontrerInactifs.Name = "ChkMontrerInactifs"
        Me.ChkMontrerInactifs.UseVisualStyleBackColor = False
        '
        'TabControl1
        '
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Controls.Add(Me.tpGEN)
        Me.TabControl1.Controls.Add(Me.tpAutresInfos)
        Me.TabControl1.Controls.Add(Me.tpCOM)
        Me.TabControl1.Controls.Add(Me.tpCR)
        Me.TabControl1.Controls.Add(Me.tpRapports)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'tpGEN
        '
        Me.tpGEN.Controls.Add(Me.Lbl_Feuille36)
        Me.tpGEN.Controls.Add(Me.Label9)
        Me.tpGEN.Controls.Add(Me.PictureBox31)
        Me.tpGEN.Controls.Add(Me.Lbl_Feuille26)
        Me.tpGEN.Controls.Add(Me.Label36)
        Me.tpGEN.Controls.Add(Me.Lbl_Feuille25)
        Me.tpGEN.Controls.Add(Me.Label34)
        Me.tpGEN.Controls.Add(Me.Lbl_Feuille24)
        Me.tpGEN.Controls.Add(Me.Label32)
        Me.tpGEN.Controls.Add(Me.Lbl_Feuille23)
        Me.tpGEN.Controls.Add(Me.Label30)
        Me.tpGEN.Controls.Add(Me.Lbl_Feuille22)
        Me.tpGEN.Controls.Add(Me.Label28)
        Me.tpGEN.Controls.Add(Me.Label26)
        Me.tpGEN.Controls.Add(Me.Lbl_Feuille15)
        Me.tpGEN.Controls.Add(Me.Label25)
        Me.tpGEN.Controls.Add(Me.Lbl_Feuille21)
        Me.tpGEN.Controls.Add(Me.Label21)
        Me.tpGEN.Controls.Add(Me.Lbl_Feuille20)
        Me.tpGEN.Controls.Add(Me.Label23)
        Me.tpGEN.Controls.Add(Me.Lbl_Feuille19)
        Me.tpGEN.Controls.Add(Me.Label19)
        Me.tpGEN.Controls.Add(Me.Lbl_Feuille18)
        Me.tpGEN.Controls.Add(Me.Lbl_Feuille17)
        Me.tpGEN.Controls.Add(Me.Label11)
        Me.tpGEN.Controls.Add(Me.Label12)
        Me.tpGEN.Controls.Add(Me.Lbl_Feuille16)
        Me.tpGEN.Controls.Add(Me.Label15)
        Me.tpGEN.Controls.Add(Me.Label6)
        Me.tpGEN.Controls.Add(Me.Lbl_Feuille7)
        Me.tpGEN.Controls.Add(Me.Label8)
        Me.tpGEN.Controls.Add(Me.Lbl_Feuille10)
        Me.tpGEN.Controls.Add(Me.Label16)
        Me.tpGEN.Controls.Add(Me.Label17)
        Me.tpGEN.Controls.Add(Me.Lbl_Feuille14)
        Me.tpGEN.Controls.Add(Me.Lbl_Feuille13)
        Me.tpGEN.Controls.Add(Me.Lbl_Feuille9)
        Me.tpGEN.Controls.Add(Me.Lbl_Feuille8)
        Me.tpGEN.Controls.Add(Me.Label13)
        Me.tpGEN.Controls.Add(Me.LblAff_Feuille7)
        Me.tpGEN.Controls.Add(Me.LblAff_Feuille8)
        Me.tpGEN.Controls.Add(Me.Lbl_Feuille6)
        Me.tpGEN.Controls.Add(Me.LblAff_Feuille12)
        Me.tpGEN.Controls.Add(Me.Lbl_Feuille12)
        Me.tpGEN.Controls.Add(Me.Lbl_Feuille11)
        Me.tpGEN.Controls.Add(Me.Label7)
        Me.tpGEN.Controls.Add(Me.Label5)
        Me.tpGEN.Controls.Add(Me.Label4)
        Me.tpGEN.Controls.Add(Me.Lbl_Feuille5)
        Me.tpGEN.Controls.Add(Me.Lbl_Feuille3)
        Me.tpGEN.Controls.Add(Me.Lbl_Feuille1)
        Me.tpGEN.Controls.Add(Me.Lbl_Feuille4)
        Me.tpGEN.Controls.Add(Me.Lbl_Feuille2)
        Me.tpGEN.Controls.Add(Me.LblAff_Feuille3)
        Me.tpGEN.Controls.Add(Me.LblAff_Feuille2)
        Me.tpGEN.Controls.Add(Me.Lbl_Feuille0)
        Me.tpGEN.Controls.Add(Me.LblAff_Feuille0)
        resources.ApplyResources(Me.tpGEN, "tpGEN")
        Me.tpGEN.Name = "tpGEN"
        Me.tpGEN.UseVisualStyleBackColor = True
        '
        'Lbl_Feuille36
        '
        Me.Lbl_Feuille36.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_Feuille36, "Lbl_Feuille36")
        Me.Lbl_Feuille36.Name = "Lbl_Feuille36"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'PictureBox31
        '
        Me.PictureBox31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.PictureBox31, "PictureBox31")
        Me.PictureBox31.Name = "PictureBox31"
        Me.PictureBox31.TabStop = False
        '
        'Lbl_Feuille26
        '
        Me.Lbl_Feuille26.AutoEllipsis = True
        Me.Lbl_Feuille26.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_Feuille26, "Lbl_Feuille26")
        Me.Lbl_Feuille26.Name = "Lbl_Feuille26"
        '
        'Label36
        '
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.Name = "Label36"
        '
        'Lbl_Feuille25
        '
        Me.Lbl_Feuille25.AutoEllipsis = True
        Me.Lbl_Feuille25.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_Feuille25, "Lbl_Feuille25")
        Me.Lbl_Feuille25.Name = "Lbl_Feuille25"
        '
        'Label34
        '
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.Name = "Label34"
        '
        'Lbl_Feuille24
        '
        Me.Lbl_Feuille24.AutoEllipsis = True
        Me.Lbl_Feuille24.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_Feuille24, "Lbl_Feuille24")
        Me.Lbl_Feuille24.Name = "Lbl_Feuille24"
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.Name = "Label32"
        '
        'Lbl_Feuille23
        '
        Me.Lbl_Feuille23.AutoEllipsis = True
        Me.Lbl_Feuille23.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_Feuille23, "Lbl_Feuille23")
        Me.Lbl_Feuille23.Name = "Lbl_Feuille23"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        '
        'Lbl_Feuille22
        '
        Me.Lbl_Feuille22.AutoEllipsis = True
        Me.Lbl_Feuille22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_Feuille22, "Lbl_Feuille22")
        Me.Lbl_Feuille22.Name = "Lbl_Feuille22"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'Label26
        '
        Me.Label26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'Lbl_Feuille15
        '
        Me.Lbl_Feuille15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_Feuille15, "Lbl_Feuille15")
        Me.Lbl_Feuille15.Name = "Lbl_Feuille15"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'Lbl_Feuille21
        '
        Me.Lbl_Feuille21.AutoEllipsis = True
        Me.Lbl_Feuille21.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_Feuille21, "Lbl_Feuille21")
        Me.Lbl_Feuille21.Name = "Lbl_Feuille21"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'Lbl_Feuille20
        '
        Me.Lbl_Feuille20.AutoEllipsis = True
        Me.Lbl_Feuille20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_Feuille20, "Lbl_Feuille20")
        Me.Lbl_Feuille20.Name = "Lbl_Feuille20"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'Lbl_Feuille19
        '
        Me.Lbl_Feuille19.AutoEllipsis = True
        Me.Lbl_Feuille19.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_Feuille19, "Lbl_Feuille19")
        Me.Lbl_Feuille19.Name = "Lbl_Feuille19"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'Lbl_Feuille18
        '
        Me.Lbl_Feuille18.AutoEllipsis = True
        Me.Lbl_Feuille18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_Feuille18, "Lbl_Feuille18")
        Me.Lbl_Feuille18.Name = "Lbl_Feuille18"
        '
        'Lbl_Feuille17
        '
        Me.Lbl_Feuille17.AutoEllipsis = True
        Me.Lbl_Feuille17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_Feuille17, "Lbl_Feuille17")
        Me.Lbl_Feuille17.Name = "Lbl_Feuille17"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Lbl_Feuille16
        '
        Me.Lbl_Feuille16.AutoEllipsis = True
        Me.Lbl_Feuille16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_Feuille16, "Lbl_Feuille16")
        Me.Lbl_Feuille16.Name = "Lbl_Feuille16"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Lbl_Feuille7
        '
        Me.Lbl_Feuille7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_Feuille7, "Lbl_Feuille7")
        Me.Lbl_Feuille7.Name = "Lbl_Feuille7"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Lbl_Feuille10
        '
        Me.Lbl_Feuille10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_Feuille10, "Lbl_Feuille10")
        Me.Lbl_Feuille10.Name = "Lbl_Feuille10"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'Lbl_Feuille14
        '
        Me.Lbl_Feuille14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_Feuille14, "Lbl_Feuille14")
        Me.Lbl_Feuille14.Name = "Lbl_Feuille14"
        '
        'Lbl_Feuille13
        '
        Me.Lbl_Feuille13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_Feuille13, "Lbl_Feuille13")
        Me.Lbl_Feuille13.Name = "Lbl_Feuille13"
        '
        'Lbl_Feuille9
        '
        Me.Lbl_Feuille9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_Feuille9, "Lbl_Feuille9")
        Me.Lbl_Feuille9.Name = "Lbl_Feuille9"
        '
        'Lbl_Feuille8
        '
        Me.Lbl_Feuille8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_Feuille8, "Lbl_Feuille8")
        Me.Lbl_Feuille8.Name = "Lbl_Feuille8"
        '
        'Label13
        '
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'LblAff_Feuille7
        '
        resources.ApplyResources(Me.LblAff_Feuille7, "LblAff_Feuille7")
        Me.LblAff_Feuille7.Name = "LblAff_Feuille7"
        '
        'LblAff_Feuille8
        '
        resources.ApplyResources(Me.LblAff_Feuille8, "LblAff_Feuille8")
        Me.LblAff_Feuille8.Name = "LblAff_Feuille8"
        '
        'Lbl_Feuille6
        '
        Me.Lbl_Feuille6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_Feuille6, "Lbl_Feuille6")
        Me.Lbl_Feuille6.Name = "Lbl_Feuille6"
        '
        'LblAff_Feuille12
        '
        resources.ApplyResources(Me.LblAff_Feuille12, "LblAff_Feuille12")
        Me.LblAff_Feuille12.Name = "LblAff_Feuille12"
        '
        'Lbl_Feuille12
        '
        Me.Lbl_Feuille12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_Feuille12, "Lbl_Feuille12")
        Me.Lbl_Feuille12.Name = "Lbl_Feuille12"
        '
        'Lbl_Feuille11
        '
        Me.Lbl_Feuille11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_Feuille11, "Lbl_Feuille11")
        Me.Lbl_Feuille11.Name = "Lbl_Feuille11"
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Lbl_Feuille5
        '
        Me.Lbl_Feuille5.AutoEllipsis = True
        Me.Lbl_Feuille5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_Feuille5, "Lbl_Feuille5")
        Me.Lbl_Feuille5.Name = "Lbl_Feuille5"
        '
        'Lbl_Feuille3
        '
        Me.Lbl_Feuille3.AutoEllipsis = True
        Me.Lbl_Feuille3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_Feuille3, "Lbl_Feuille3")
        Me.Lbl_Feuille3.Name = "Lbl_Feuille3"
        '
        'Lbl_Feuille1
        '
        Me.Lbl_Feuille1.AutoEllipsis = True
        Me.Lbl_Feuille1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_Feuille1, "Lbl_Feuille1")
        Me.Lbl_Feuille1.Name = "Lbl_Feuille1"
        '
        'Lbl_Feuille4
        '
        Me.Lbl_Feuille4.AutoEllipsis = True
        Me.Lbl_Feuille4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_Feuille4, "Lbl_Feuille4")
        Me.Lbl_Feuille4.Name = "Lbl_Feuille4"
        '
        'Lbl_Feuille2
        '
        Me.Lbl_Feuille2.AutoEllipsis = True
        Me.Lbl_Feuille2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_Feuille2, "Lbl_Feuille2")
        Me.Lbl_Feuille2.Name = "Lbl_Feuille2"
        '
        'LblAff_Feuille3
        '
        resources.ApplyResources(Me.LblAff_Feuille3, "LblAff_Feuille3")
        Me.LblAff_Feuille3.Name = "LblAff_Feuille3"
        '
        'LblAff_Feuille2
        '
        resources.ApplyResources(Me.LblAff_Feuille2, "LblAff_Feuille2")
        Me.LblAff_Feuille2.Name = "LblAff_Feuille2"
        '
        'Lbl_Feuille0
        '
        Me.Lbl_Feuille0.AutoEllipsis = True
        Me.Lbl_Feuille0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_Feuille0, "Lbl_Feuille0")
        Me.Lbl_Feuille0.Name = "Lbl_Feuille0"
        '
        'LblAff_Feuille0
        '
        resources.ApplyResources(Me.LblAff_Feuille0, "LblAff_Feuille0")
        Me.LblAff_Feuille0.Name = "LblAff_Feuille0"
        '
        'tpAutresInfos
        '
        Me.tpAutresInfos.Controls.Add(Me.GroupBox3)
        Me.tpAutresInfos.Controls.Add(Me.Lbl_Feuille32)
        Me.tpAutresInfos.Controls.Add(Me.Label2)
        Me.tpAutresInfos.Controls.Add(Me.GroupBox2)
        resources.ApplyResources(Me.tpAutresInfos, "tpAutresInfos")
        Me.tpAutresInfos.Name = "tpAutresInfos"
        Me.tpAutresInfos.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Lbl_Feuille35)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.Lbl_Feuille34)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.Lbl_Feuille33)
        Me.GroupBox3.Controls.Add(Me.Label3)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'Lbl_Feuille35
        '
        Me.Lbl_Feuille35.AutoEllipsis = True
        Me.Lbl_Feuille35.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_Feuille35, "Lbl_Feuille35")
        Me.Lbl_Feuille35.Name = "Lbl_Feuille35"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'Lbl_Feuille34
        '
        Me.Lbl_Feuille34.AutoEllipsis = True
        Me.Lbl_Feuille34.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_Feuille34, "Lbl_Feuille34")
        Me.Lbl_Feuille34.Name = "Lbl_Feuille34"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Lbl_Feuille33
        '
        Me.Lbl_Feuille33.AutoEllipsis = True
        Me.Lbl_Feuille33.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_Feuille33, "Lbl_Feuille33")
        Me.Lbl_Feuille33.Name = "Lbl_Feuille33"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Lbl_Feuille32
        '
        Me.Lbl_Feuille32.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_Feuille32, "Lbl_Feuille32")
        Me.Lbl_Feuille32.Name = "Lbl_Feuille32"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        Me.ToolTip1.SetToolTip(Me.Label2, resources.GetString("Label2.ToolTip"))
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Lbl_Feuille27)
        Me.GroupBox2.Controls.Add(Me.Lbl_Feuille30)
        Me.GroupBox2.Controls.Add(Me.lblUDF1)
        Me.GroupBox2.Controls.Add(Me.lblUDF4)
        Me.GroupBox2.Controls.Add(Me.lblUDF2)
        Me.GroupBox2.Controls.Add(Me.Lbl_Feuille29)
        Me.GroupBox2.Controls.Add(Me.Lbl_Feuille28)
        Me.GroupBox2.Controls.Add(Me.lblUDF3)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'Lbl_Feuille27
        '
        Me.Lbl_Feuille27.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_Feuille27, "Lbl_Feuille27")
        Me.Lbl_Feuille27.Name = "Lbl_Feuille27"
        '
        'Lbl_Feuille30
        '
        Me.Lbl_Feuille30.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_Feuille30, "Lbl_Feuille30")
        Me.Lbl_Feuille30.Name = "Lbl_Feuille30"
        '
        'lblUDF1
        '
        resources.ApplyResources(Me.lblUDF1, "lblUDF1")
        Me.lblUDF1.Name = "lblUDF1"
        Me.ToolTip1.SetToolTip(Me.lblUDF1, resources.GetString("lblUDF1.ToolTip"))
        '
        'lblUDF4
        '
        resources.ApplyResources(Me.lblUDF4, "lblUDF4")
        Me.lblUDF4.Name = "lblUDF4"
        Me.ToolTip1.SetToolTip(Me.lblUDF4, resources.GetString("lblUDF4.ToolTip"))
        '
        'lblUDF2
        '
        resources.ApplyResources(Me.lblUDF2, "lblUDF2")
        Me.lblUDF2.Name = "lblUDF2"
        Me.ToolTip1.SetToolTip(Me.lblUDF2, resources.GetString("lblUDF2.ToolTip"))
        '
        'Lbl_Feuille29
        '
        Me.Lbl_Feuille29.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_Feuille29, "Lbl_Feuille29")
        Me.Lbl_Feuille29.Name = "Lbl_Feuille29"
        '
        'Lbl_Feuille28
        '
        Me.Lbl_Feuille28.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.Lbl_Feuille28, "Lbl_Feuille28")
        Me.Lbl_Feuille28.Name = "Lbl_Feuille28"
        '
        'lblUDF3
        '
        resources.ApplyResources(Me.lblUDF3, "lblUDF3")
        Me.lblUDF3.Name = "lblUDF3"
        Me.ToolTip1.SetToolTip(Me.lblUDF3, resources.GetString("lblUDF3.ToolTip"))
        '
        'tpCOM
        '
        Me.tpCOM.Controls.Add(Me.lblRecCntCOM)
        Me.tpCOM.Controls.Add(Me.btnShowBLP)
        Me.tpCOM.Controls.Add(Me.btnPrintBLP)
        Me.tpCOM.Controls.Add(Me.btnModifierCOM)
        Me.tpCOM.Controls.Add(Me.btnSupprimerCOM)
        Me.tpCOM.Controls.Add(Me.btnAjouterCOM)
        Me.tpCOM.Controls.Add(Me.IGridCOM)
        resources.ApplyResources(Me.tpCOM, "tpCOM")
        Me.tpCOM.Name = "tpCOM"
        Me.tpCOM.UseVisualStyleBackColor = True
        '
        'lblRecCntCOM
        '
        resources.ApplyResources(Me.lblRecCntCOM, "lblRecCntCOM")
        Me.lblRecCntCOM.Name = "lblRecCntCOM"
        '
        'btnShowBLP
        '
        resources.ApplyResources(Me.btnShowBLP, "btnShowBLP")
        Me.btnShowBLP.Name = "btnShowBLP"
        Me.btnShowBLP.UseVisualStyleBackColor = True
        '
        'btnPrintBLP
        '
        resources.ApplyResources(Me.btnPrintBLP, "btnPrintBLP")
        Me.btnPrintBLP.Name = "btnPrintBLP"
        Me.btnPrintBLP.UseVisualStyleBackColor = True
        '
        'btnModifierCOM
        '
        resources.ApplyResources(Me.btnModifierCOM, "btnModifierCOM")
        Me.btnModifierCOM.Name = "btnModifierCOM"
        Me.btnModifierCOM.UseVisualStyleBackColor = True
        '
        'btnSupprimerCOM
        '
        resources.ApplyResources(Me.btnSupprimerCOM, "btnSupprimerCOM")
        Me.btnSupprimerCOM.Name = "btnSupprimerCOM"
        Me.btnSupprimerCOM.UseVisualStyleBackColor = True
        '
        'btnAjouterCOM
        '
        resources.ApplyResources(Me.btnAjouterCOM, "btnAjouterCOM")
        Me.btnAjouterCOM.Name = "btnAjouterCOM"
        Me.btnAjouterCOM.UseVisualStyleBackColor = True
        '
        'IGridCOM
        '
        resources.ApplyResources(Me.IGridCOM, "IGridCOM")
        Me.IGridCOM.ContextMenuStrip = Me.cmsDatagridView1
        Me.IGridCOM.ForeColor = System.Drawing.SystemColors.WindowText
        Me.IGridCOM.Header.Height = CType(resources.GetObject("IGridCOM.Header.Height"), Integer)
        Me.IGridCOM.Name = "IGridCOM"
        Me.IGridCOM.ReadOnly = True
        Me.IGridCOM.SearchAsType.DisplayKeyboardHint = False
        Me.IGridCOM.SearchAsType.MatchRule = CType(1, TenTec.Windows.iGridLib.iGMatchRule)
        Me.IGridCOM.SearchAsType.Mode = CType(2, TenTec.Windows.iGridLib.iGSearchAsTypeMode)
        Me.IGridCOM.SearchAsType.SearchCol = CType(resources.GetObject("IGridCOM.SearchAsType.SearchCol"), TenTec.Windows.iGridLib.iGCol)
        Me.IGridCOM.SelCellsBackColorNoFocus = System.Drawing.SystemColors.Highlight
        Me.IGridCOM.SelCellsForeColorNoFocus = System.Drawing.SystemColors.HighlightText
        Me.IGridCOM.TabStop = False
        Me.IGridCOM.TreeLines.Color = System.Drawing.SystemColors.WindowText
        '
        'tpCR
        '
        Me.tpCR.Controls.Add(Me.btnEnvoiCourriel)
        Me.tpCR.Controls.Add(Me.btnAnnulerEntretien)
        Me.tpCR.Controls.Add(Me.btnEntretienComplete)
        Me.tpCR.Controls.Add(Me.LblRecCntCR)
        Me.tpCR.Controls.Add(Me.btnModifierCR)
        Me.tpCR.Controls.Add(Me.btnSupprimerCR)
        Me.tpCR.Controls.Add(Me.btnAjouterCR)
        Me.tpCR.Controls.Add(Me.IGridCR)
        resources.ApplyResources(Me.tpCR, "tpCR")
        Me.tpCR.Name = "tpCR"
        Me.tpCR.UseVisualStyleBackColor = True
        '
        'btnEnvoiCourriel
        '
        resources.ApplyResources(Me.btnEnvoiCourriel, "btnEnvoiCourriel")
        Me.btnEnvoiCourriel.Name = "btnEnvoiCourriel"
        Me.btnEnvoiCourriel.UseVisualStyleBackColor = True
        '
        'btnAnnulerEntretien
        '
        resources.ApplyResources(Me.btnAnnulerEntretien, "btnAnnulerEntretien")
        Me.btnAnnulerEntretien.Name = "btnAnnulerEntretien"
        Me.btnAnnulerEntretien.UseVisualStyleBackColor = True
        '
        'btnEntretienComplete
        '
        resources.ApplyResources(Me.btnEntretienComplete, "btnEntretienComplete")
        Me.btnEntretienComplete.Name = "btnEntretienComplete"
        Me.btnEntretienComplete.UseVisualStyleBackColor = True
        '
        'LblRecCntCR
        '
        resources.ApplyResources(Me.LblRecCntCR, "LblRecCntCR")
        Me.LblRecCntCR.Name = "LblRecCntCR"
        '
        'btnModifierCR
        '
        resources.ApplyResources(Me.btnModifierCR, "btnModifierCR")
        Me.btnModifierCR.Name = "btnModifierCR"
        Me.btnModifierCR.UseVisualStyleBackColor = True
        '
        'btnSupprimerCR
        '
        resources.ApplyResources(Me.btnSupprimerCR, "btnSupprimerCR")
        Me.btnSupprimerCR.Name = "btnSupprimerCR"
        Me.btnSupprimerCR.UseVisualStyleBackColor = True
        '
        'btnAjouterCR
        '
        resources.ApplyResources(Me.btnAjouterCR, "btnAjouterCR")
        Me.btnAjouterCR.Name = "btnAjouterCR"
        Me.btnAjouterCR.UseVisualStyleBackColor = True
        '
        'IGridCR
        '
        resources.ApplyResources(Me.IGridCR, "IGridCR")
        Me.IGridCR.ContextMenuStrip = Me.cmsDatagridView1
        Me.IGridCR.ForeColor = System.Drawing.SystemColors.WindowText
        Me.IGridCR.Header.Height = CType(resources.GetObject("IGridCR.Header.Height"), Integer)
        Me.IGridCR.Name = "IGridCR"
        Me.IGridCR.ReadOnly = True
        Me.IGridCR.SearchAsType.DisplayKeyboardHint = False
        Me.IGridCR.SearchAsType.MatchRule = CType(1, TenTec.Windows.iGridLib.iGMatchRule)
        Me.IGridCR.SearchAsType.Mode = CType(2, TenTec.Windows.iGridLib.iGSearchAsTypeMode)
        Me.IGridCR.SearchAsType.SearchCol = CType(resources.GetObject("IGridCR.SearchAsType.SearchCol"), TenTec.Windows.iGridLib.iGCol)
        Me.IGridCR.SelCellsBackColorNoFocus = System.Drawing.SystemColors.Highlight
        Me.IGridCR.SelCellsForeColorNoFocus = System.Drawing.SystemColors.HighlightText
        Me.IGridCR.TabStop = False
        Me.IGridCR.TreeLines.Color = System.Drawing.SystemColors.WindowText
        '
        'tpRapports
        '
        Me.tpRapports.Controls.Add(Me.PrintControl1)
        Me.tpRapports.Controls.Add(Me.btnPrint)
        Me.tpRapports.Controls.Add(Me.btnShow)
        Me.tpRapports.Controls.Add(Me.Label1)
        Me.tpRapports.Controls.Add(Me.ListBox1)
        Me.tpRapports.Controls.Add(Me.GroupBox5)
        Me.tpRapports.Controls.Add(Me.GroupBoxPeriode)
        resources.ApplyResources(Me.tpRapports, "tpRapports")
        Me.tpRapports.Name = "tpRapports"
        Me.tpRapports.UseVisualStyleBackColor = True
        '
        'PrintControl1
        '
        resources.ApplyResources(Me.PrintControl1, "PrintControl1")
        Me.PrintControl1.Name = "PrintControl1"
        '
        'btnPrint
        '
        resources.ApplyResources(Me.btnPrint, "btnPrint")
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnShow
        '
        resources.ApplyResources(Me.btnShow, "btnShow")
        Me.btnShow.Name = "btnShow"
        Me.btnShow.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Items.AddRange(New Object() {resources.GetString("ListBox1.Items"), resources.GetString("ListBox1.Items1"), resources.GetString("ListBox1.Items2"), resources.GetString("ListBox1.Items3"), resources.GetString("ListBox1.Items4"), resources.GetString("ListBox1.Items5"), resources.GetString("ListBox1.Items6"), resources.GetString("ListBox1.Items7"), resources.GetString("ListBox1.Items8"), resources.GetString("ListBox1.Items9")})
        resources.ApplyResources(Me.ListBox1, "ListBox1")
        Me.ListBox1.Name = "ListBox1"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.radbtnEmplTous)
        Me.GroupBox5.Controls.Add(Me.radbtnEmplSel)
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        '
        'radbtnEmplTous
        '
        resources.ApplyResources(Me.radbtnEmplTous, "radbtnEmplTous")
        Me.radbtnEmplTous.Name = "radbtnEmplTous"
        Me.radbtnEmplTous.UseVisualStyleBackColor = True
        '
        'radbtnEmplSel
        '
        resources.ApplyResources(Me.radbtnEmplSel, "radbtnEmplSel")
        Me.radbtnEmplSel.Checked = True
        Me.radbtnEmplSel.Name = "radbtnEmplSel"
        Me.radbtnEmplSel.TabStop = True
        Me.radbtnEmplSel.UseVisualStyleBackColor = True
        '
        'GroupBoxPeriode
        '
        Me.GroupBoxPeriode.Controls.Add(Me.cmbPerMoisAnnee)
        Me.GroupBoxPeriode.Controls.Add(Me.cmbPerMois)
        Me.GroupBoxPeriode.Controls.Add(Me.RadBtnPerMois)
        Me.GroupBoxPeriode.Controls.Add(Me.Label14)
        Me.GroupBoxPeriode.Controls.Add(Me.dtpPerFin)
        Me.GroupBoxPeriode.Controls.Add(Me.Label20)
        Me.GroupBoxPeriode.Controls.Add(Me.dtpPerDebut)
        Me.GroupBoxPeriode.Controls.Add(Me.cmbPerAnnee)
        Me.GroupBoxPeriode.Controls.Add(Me.RadBtnPerTous)
        Me.GroupBoxPeriode.Controls.Add(Me.RadBtnPerPeriode)
        Me.GroupBoxPeriode.Controls.Add(Me.RadBtnPerAnnee)
        resources.ApplyResources(Me.GroupBoxPeriode, "GroupBoxPeriode")
        Me.GroupBoxPeriode.Name = "GroupBoxPeriode"
        Me.GroupBoxPeriode.TabStop = False
        '
        'cmbPerMoisAnnee
        '
        Me.cmbPerMoisAnnee.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPerMoisAnnee.FormattingEnabled = True
        resources.ApplyResources(Me.cmbPerMoisAnnee, "cmbPerMoisAnnee")
        Me.cmbPerMoisAnnee.Name = "cmbPerMoisAnnee"
        '
        'cmbPerMois
        '
        Me.cmbPerMois.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPerMois.FormattingEnabled = True
        resources.ApplyResources(Me.cmbPerMois, "cmbPerMois")
        Me.cmbPerMois.Name = "cmbPerMois"
        '
        'RadBtnPerMois
        '
        resources.ApplyResources(Me.RadBtnPerMois, "RadBtnPerMois")
        Me.RadBtnPerMois.Name = "RadBtnPerMois"
        Me.RadBtnPerMois.UseVisualStyleBackColor = True
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'dtpPerFin
        '
        resources.ApplyResources(Me.dtpPerFin, "dtpPerFin")
        Me.dtpPerFin.Name = "dtpPerFin"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'dtpPerDebut
        '
        resources.ApplyResources(Me.dtpPerDebut, "dtpPerDebut")
        Me.dtpPerDebut.Name = "dtpPerDebut"
        '
        'cmbPerAnnee
        '
        Me.cmbPerAnnee.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPerAnnee.FormattingEnabled = True
        resources.ApplyResources(Me.cmbPerAnnee, "cmbPerAnnee")
        Me.cmbPerAnnee.Name = "cmbPerAnnee"
        '
        'RadBtnPerTous
        '
        resources.ApplyResources(Me.RadBtnPerTous, "RadBtnPerTous")
        Me.RadBtnPerTous.Checked = True
        Me.RadBtnPerTous.Name = "RadBtnPerTous"
        Me.RadBtnPerTous.TabStop = True
        Me.RadBtnPerTous.UseVisualStyleBackColor = True
        '
        'RadBtnPerPeriode
        '
        resources.ApplyResources(Me.RadBtnPerPeriode, "RadBtnPerPeriode")
        Me.RadBtnPerPeriode.Name = "RadBtnPerPeriode"
        Me.RadBtnPerPeriode.UseVisualStyleBackColor = True
        '
        'RadBtnPerAnnee
        '
        resources.ApplyResources(Me.RadBtnPerAnnee, "RadBtnPerAnnee")
        Me.RadBtnPerAnnee.Name = "RadBtnPerAnnee"
        Me.RadBtnPerAnnee.UseVisualStyleBackColor = True
        '
        'btnSupprimerCON
        '
        resources.ApplyResources(Me.btnSupprimerCON, "btnSupprimerCON")
        Me.btnSupprimerCON.Name = "btnSupprimerCON"
        Me.btnSupprimerCON.UseVisualStyleBackColor = True
        '
        'btnQuitter
        '
        resources.ApplyResources(Me.btnQuitter, "btnQuitter")
        Me.btnQuitter.BackColor = System.Drawing.Color.Transparent
        Me.btnQuitter.Name = "btnQuitter"
        Me.btnQuitter.UseVisualStyleBackColor = False
        '
        'btnAjouterCON
        '
        resources.ApplyResources(Me.btnAjouterCON, "btnAjouterCON")
        Me.btnAjouterCON.Name = "btnAjouterCON"
        Me.btnAjouterCON.UseVisualStyleBackColor = True
        '
        'btnModifierCON
        '
        resources.ApplyResources(Me.btnModifierCON, "btnModifierCON")
        Me.btnModifierCON.Name = "btnModifierCON"
        Me.btnModifierCON.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.Txt_Rech4)
        Me.GroupBox1.Controls.Add(Me.ComboBoxRech5)
        Me.GroupBox1.Controls.Add(Me.ChkEtat4)
        Me.GroupBox1.Controls.Add(Me.ChkEtat3)
        Me.GroupBox1.Controls.Add(Me.ChkEtat2)
        Me.GroupBox1.Controls.Add(Me.Txt_Rech9)
        Me.GroupBox1.Controls.Add(Me.lblRechUDF4)
        Me.GroupBox1.Controls.Add(Me.ChkEtat1)
        Me.GroupBox1.Controls.Add(Me.Txt_Rech6)
        Me.GroupBox1.Controls.Add(Me.lblRechUDF1)
        Me.GroupBox1.Controls.Add(Me.Txt_Rech8)
        Me.GroupBox1.Controls.Add(Me.Txt_Rech7)
        Me.GroupBox1.Controls.Add(Me.lblRechUDF3)
        Me.GroupBox1.Controls.Add(Me.lblRechUDF2)
        Me.GroupBox1.Controls.Add(Me.Txt_Rech2)
        Me.GroupBox1.Controls.Add(Me.LblAff_Rech3)
        Me.GroupBox1.Controls.Add(Me.Txt_Rech3)
        Me.GroupBox1.Controls.Add(Me.Txt_Rech0)
        Me.GroupBox1.Controls.Add(Me.LblAff_Rech4)
        Me.GroupBox1.Controls.Add(Me.LblAff_Rech0)
        Me.GroupBox1.Controls.Add(Me.Txt_Rech1)
        Me.GroupBox1.Controls.Add(Me.LblAff_Rech5)
        Me.GroupBox1.Controls.Add(Me.LblAff_Rech2)
        Me.GroupBox1.Controls.Add(Me.LblAff_Rech1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'Txt_Rech4
        '
        resources.ApplyResources(Me.Txt_Rech4, "Txt_Rech4")
        Me.Txt_Rech4.Name = "Txt_Rech4"
        '
        'ComboBoxRech5
        '
        Me.ComboBoxRech5.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxRech5, "ComboBoxRech5")
        Me.ComboBoxRech5.Name = "ComboBoxRech5"
        '
        'ChkEtat4
        '
        resources.ApplyResources(Me.ChkEtat4, "ChkEtat4")
        Me.ChkEtat4.BackColor = System.Drawing.Color.Yellow
        Me.ChkEtat4.Checked = True
        Me.ChkEtat4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkEtat4.Name = "ChkEtat4"
        Me.ChkEtat4.UseVisualStyleBackColor = False
        '
        'ChkEtat3
        '
        resources.ApplyResources(Me.ChkEtat3, "ChkEtat3")
        Me.ChkEtat3.BackColor = System.Drawing.Color.LawnGreen
        Me.ChkEtat3.Checked = True
        Me.ChkEtat3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkEtat3.Name = "ChkEtat3"
        Me.ChkEtat3.UseVisualStyleBackColor = False
        '
        'ChkEtat2
        '
        resources.ApplyResources(Me.ChkEtat2, "ChkEtat2")
        Me.ChkEtat2.BackColor = System.Drawing.Color.White
        Me.ChkEtat2.Checked = True
        Me.ChkEtat2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkEtat2.Name = "ChkEtat2"
        Me.ChkEtat2.UseVisualStyleBackColor = False
        '
        'Txt_Rech9
        '
        resources.ApplyResources(Me.Txt_Rech9, "Txt_Rech9")
        Me.Txt_Rech9.Name = "Txt_Rech9"
        '
        'lblRechUDF4
        '
        resources.ApplyResources(Me.lblRechUDF4, "lblRechUDF4")
        Me.lblRechUDF4.Name = "lblRechUDF4"
        Me.ToolTip1.SetToolTip(Me.lblRechUDF4, resources.GetString("lblRechUDF4.ToolTip"))
        '
        'ChkEtat1
        '
        resources.ApplyResources(Me.ChkEtat1, "ChkEtat1")
        Me.ChkEtat1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ChkEtat1.Checked = True
        Me.ChkEtat1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkEtat1.Name = "ChkEtat1"
        Me.ChkEtat1.UseVisualStyleBackColor = False
        '
        'Txt_Rech6
        '
        resources.ApplyResources(Me.Txt_Rech6, "Txt_Rech6")
        Me.Txt_Rech6.Name = "Txt_Rech6"
        '
        'lblRechUDF1
        '
        resources.ApplyResources(Me.lblRechUDF1, "lblRechUDF1")
        Me.lblRechUDF1.Name = "lblRechUDF1"
        Me.ToolTip1.SetToolTip(Me.lblRechUDF1, resources.GetString("lblRechUDF1.ToolTip"))
        '
        'Txt_Rech8
        '
        resources.ApplyResources(Me.Txt_Rech8, "Txt_Rech8")
        Me.Txt_Rech8.Name = "Txt_Rech8"
        '
        'Txt_Rech7
        '
        resources.ApplyResources(Me.Txt_Rech7, "Txt_Rech7")
        Me.Txt_Rech7.Name = "Txt_Rech7"
        '
        'lblRechUDF3
        '
        resources.ApplyResources(Me.lblRechUDF3, "lblRechUDF3")
        Me.lblRechUDF3.Name = "lblRechUDF3"
        Me.ToolTip1.SetToolTip(Me.lblRechUDF3, resources.GetString("lblRechUDF3.ToolTip"))
        '
        'lblRechUDF2
        '
        resources.ApplyResources(Me.lblRechUDF2, "lblRechUDF2")
        Me.lblRechUDF2.Name = "lblRechUDF2"
        Me.ToolTip1.SetToolTip(Me.lblRechUDF2, resources.GetString("lblRechUDF2.ToolTip"))
        '
        'Txt_Rech2
        '
        resources.ApplyResources(Me.Txt_Rech2, "Txt_Rech2")
        Me.Txt_Rech2.Name = "Txt_Rech2"
        '
        'LblAff_Rech3
        '
        resources.ApplyResources(Me.LblAff_Rech3, "LblAff_Rech3")
        Me.LblAff_Rech3.Name = "LblAff_Rech3"
        '
        'Txt_Rech3
        '
        resources.ApplyResources(Me.Txt_Rech3, "Txt_Rech3")
        Me.Txt_Rech3.Name = "Txt_Rech3"
        '
        'Txt_Rech0
        '
        resources.ApplyResources(Me.Txt_Rech0, "Txt_Rech0")
        Me.Txt_Rech0.Name = "Txt_Rech0"
        '
        'LblAff_Rech4
        '
        resources.ApplyResources(Me.LblAff_Rech4, "LblAff_Rech4")
        Me.LblAff_Rech4.Name = "LblAff_Rech4"
        '
        'LblAff_Rech0
        '
        resources.ApplyResources(Me.LblAff_Rech0, "LblAff_Rech0")
        Me.LblAff_Rech0.Name = "LblAff_Rech0"
        '
        'Txt_Rech1
        '
        resources.ApplyResources(Me.Txt_Rech1, "Txt_Rech1")
        Me.Txt_Rech1.Name = "Txt_Rech1"
        '
        'LblAff_Rech5
        '
        resources.ApplyResources(Me.LblAff_Rech5, "LblAff_Rech5")
        Me.LblAff_Rech5.Name = "LblAff_Rech5"
        '
        'LblAff_Rech2
        '
        resources.ApplyResources(Me.LblAff_Rech2, "LblAff_Rech2")
        Me.LblAff_Rech2.Name = "LblAff_Rech2"
        '
        'LblAff_Rech1
        '
        resources.ApplyResources(Me.LblAff_Rech1, "LblAff_Rech1")
        Me.LblAff_Rech1.Name = "LblAff_Rech1"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 500
        '
        'BindingSource1
        '
        Me.BindingSource1.DataSource = Me.Phpmy1_zaltelin_comDataSet
        Me.BindingSource1.Position = 0
        '
        'Phpmy1_zaltelin_comDataSet
        '
        Me.Phpmy1_zaltelin_comDataSet.DataSetName = "phpmy1_zaltelin_comDataSet"
        Me.Phpmy1_zaltelin_comDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'Frm_Main
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnSupprimerCON)
        Me.Controls.Add(Me.btnQuitter)
        Me.Controls.Add(Me.btnAjouterCON)
        Me.Controls.Add(Me.btnModifierCON)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Lbl_RecCnt)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.KeyPreview = True
        Me.Name = "Frm_Main"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.iGridCON, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsDatagridView1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tpGEN.ResumeLayout(False)
        Me.tpGEN.PerformLayout()
        CType(Me.PictureBox31, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpAutresInfos.ResumeLayout(False)
        Me.tpAutresInfos.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.tpCOM.ResumeLayout(False)
        Me.tpCOM.PerformLayout()
        CType(Me.IGridCOM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpCR.ResumeLayout(False)
        Me.tpCR.PerformLayout()
        CType(Me.IGridCR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpRapports.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBoxPeriode.ResumeLayout(False)
        Me.GroupBoxPeriode.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Phpmy1_zaltelin_comDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
