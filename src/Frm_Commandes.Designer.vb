<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Commandes
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Commandes))
        Me.Txt_Rech0 = New System.Windows.Forms.TextBox()
        Me.LblAff_Rech0 = New System.Windows.Forms.Label()
        Me.Txt_Rech1 = New System.Windows.Forms.TextBox()
        Me.LblAff_Rech1 = New System.Windows.Forms.Label()
        Me.Txt_Rech2 = New System.Windows.Forms.TextBox()
        Me.LblAff_Rech2 = New System.Windows.Forms.Label()
        Me.Txt_Rech3 = New System.Windows.Forms.TextBox()
        Me.lblRechUDF1 = New System.Windows.Forms.Label()
        Me.Txt_Rech4 = New System.Windows.Forms.TextBox()
        Me.lblRechUDF2 = New System.Windows.Forms.Label()
        Me.Txt_Rech5 = New System.Windows.Forms.TextBox()
        Me.lblRechUDF3 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RadBtnPerTous = New System.Windows.Forms.RadioButton()
        Me.RadBtnPerAnnee = New System.Windows.Forms.RadioButton()
        Me.cmbPerAnnee = New System.Windows.Forms.ComboBox()
        Me.RadBtnPerMois = New System.Windows.Forms.RadioButton()
        Me.cmbPerMois = New System.Windows.Forms.ComboBox()
        Me.cmbPerMoisAnnee = New System.Windows.Forms.ComboBox()
        Me.RadBtnPerPeriode = New System.Windows.Forms.RadioButton()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.dtpPerDebut = New System.Windows.Forms.DateTimePicker()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.dtpPerFin = New System.Windows.Forms.DateTimePicker()
        Me.GroupBoxPeriode = New System.Windows.Forms.GroupBox()
        Me.IGridCOM = New TenTec.Windows.iGridLib.iGrid()
        Me.cmsDatagridView1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CacherafficherDesColonnesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Lbl_RecCnt = New System.Windows.Forms.Label()
        Me.btnAjouterCOM = New System.Windows.Forms.Button()
        Me.btnModifierCOM = New System.Windows.Forms.Button()
        Me.btnSupprimerCOM = New System.Windows.Forms.Button()
        Me.btnQuitter = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBoxPeriode.SuspendLayout()
        CType(Me.IGridCOM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsDatagridView1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Txt_Rech0
        '
        resources.ApplyResources(Me.Txt_Rech0, "Txt_Rech0")
        Me.Txt_Rech0.Name = "Txt_Rech0"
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
        'LblAff_Rech1
        '
        resources.ApplyResources(Me.LblAff_Rech1, "LblAff_Rech1")
        Me.LblAff_Rech1.Name = "LblAff_Rech1"
        '
        'Txt_Rech2
        '
        resources.ApplyResources(Me.Txt_Rech2, "Txt_Rech2")
        Me.Txt_Rech2.Name = "Txt_Rech2"
        '
        'LblAff_Rech2
        '
        resources.ApplyResources(Me.LblAff_Rech2, "LblAff_Rech2")
        Me.LblAff_Rech2.Name = "LblAff_Rech2"
        '
        'Txt_Rech3
        '
        resources.ApplyResources(Me.Txt_Rech3, "Txt_Rech3")
        Me.Txt_Rech3.Name = "Txt_Rech3"
        '
        'lblRechUDF1
        '
        resources.ApplyResources(Me.lblRechUDF1, "lblRechUDF1")
        Me.lblRechUDF1.Name = "lblRechUDF1"
        '
        'Txt_Rech4
        '
        resources.ApplyResources(Me.Txt_Rech4, "Txt_Rech4")
        Me.Txt_Rech4.Name = "Txt_Rech4"
        '
        'lblRechUDF2
        '
        resources.ApplyResources(Me.lblRechUDF2, "lblRechUDF2")
        Me.lblRechUDF2.Name = "lblRechUDF2"
        '
        'Txt_Rech5
        '
        resources.ApplyResources(Me.Txt_Rech5, "Txt_Rech5")
        Me.Txt_Rech5.Name = "Txt_Rech5"
        '
        'lblRechUDF3
        '
        resources.ApplyResources(Me.lblRechUDF3, "lblRechUDF3")
        Me.lblRechUDF3.Name = "lblRechUDF3"
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.Txt_Rech0)
        Me.GroupBox1.Controls.Add(Me.LblAff_Rech0)
        Me.GroupBox1.Controls.Add(Me.Txt_Rech1)
        Me.GroupBox1.Controls.Add(Me.LblAff_Rech1)
        Me.GroupBox1.Controls.Add(Me.Txt_Rech2)
        Me.GroupBox1.Controls.Add(Me.LblAff_Rech2)
        Me.GroupBox1.Controls.Add(Me.Txt_Rech3)
        Me.GroupBox1.Controls.Add(Me.lblRechUDF1)
        Me.GroupBox1.Controls.Add(Me.Txt_Rech4)
        Me.GroupBox1.Controls.Add(Me.lblRechUDF2)
        Me.GroupBox1.Controls.Add(Me.Txt_Rech5)
        Me.GroupBox1.Controls.Add(Me.lblRechUDF3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'RadBtnPerTous
        '
        resources.ApplyResources(Me.RadBtnPerTous, "RadBtnPerTous")
        Me.RadBtnPerTous.Name = "RadBtnPerTous"
        Me.RadBtnPerTous.Checked = True
        Me.RadBtnPerTous.UseVisualStyleBackColor = True
        '
        'RadBtnPerAnnee
        '
        resources.ApplyResources(Me.RadBtnPerAnnee, "RadBtnPerAnnee")
        Me.RadBtnPerAnnee.Name = "RadBtnPerAnnee"
        Me.RadBtnPerAnnee.UseVisualStyleBackColor = True
        '
        'cmbPerAnnee
        '
        resources.ApplyResources(Me.cmbPerAnnee, "cmbPerAnnee")
        Me.cmbPerAnnee.Name = "cmbPerAnnee"
        Me.cmbPerAnnee.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPerAnnee.FormattingEnabled = True
        Me.cmbPerAnnee.TabStop = False
        '
        'RadBtnPerMois
        '
        resources.ApplyResources(Me.RadBtnPerMois, "RadBtnPerMois")
        Me.RadBtnPerMois.Name = "RadBtnPerMois"
        Me.RadBtnPerMois.UseVisualStyleBackColor = True
        '
        'cmbPerMois
        '
        resources.ApplyResources(Me.cmbPerMois, "cmbPerMois")
        Me.cmbPerMois.Name = "cmbPerMois"
        Me.cmbPerMois.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPerMois.FormattingEnabled = True
        Me.cmbPerMois.TabStop = False
        '
        'cmbPerMoisAnnee
        '
        resources.ApplyResources(Me.cmbPerMoisAnnee, "cmbPerMoisAnnee")
        Me.cmbPerMoisAnnee.Name = "cmbPerMoisAnnee"
        Me.cmbPerMoisAnnee.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPerMoisAnnee.FormattingEnabled = True
        Me.cmbPerMoisAnnee.TabStop = False
        '
        'RadBtnPerPeriode
        '
        resources.ApplyResources(Me.RadBtnPerPeriode, "RadBtnPerPeriode")
        Me.RadBtnPerPeriode.Name = "RadBtnPerPeriode"
        Me.RadBtnPerPeriode.UseVisualStyleBackColor = True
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
        Me.dtpPerDebut.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpPerDebut.TabStop = False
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
        Me.dtpPerFin.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpPerFin.TabStop = False
        '
        'GroupBoxPeriode
        '
        resources.ApplyResources(Me.GroupBoxPeriode, "GroupBoxPeriode")
        Me.GroupBoxPeriode.Controls.Add(Me.RadBtnPerTous)
        Me.GroupBoxPeriode.Controls.Add(Me.RadBtnPerAnnee)
        Me.GroupBoxPeriode.Controls.Add(Me.cmbPerAnnee)
        Me.GroupBoxPeriode.Controls.Add(Me.RadBtnPerMois)
        Me.GroupBoxPeriode.Controls.Add(Me.cmbPerMois)
        Me.GroupBoxPeriode.Controls.Add(Me.cmbPerMoisAnnee)
        Me.GroupBoxPeriode.Controls.Add(Me.RadBtnPerPeriode)
        Me.GroupBoxPeriode.Controls.Add(Me.Label20)
        Me.GroupBoxPeriode.Controls.Add(Me.dtpPerDebut)
        Me.GroupBoxPeriode.Controls.Add(Me.Label14)
        Me.GroupBoxPeriode.Controls.Add(Me.dtpPerFin)
        Me.GroupBoxPeriode.Name = "GroupBoxPeriode"
        Me.GroupBoxPeriode.TabStop = False
        '
        'IGridCOM
        '
        resources.ApplyResources(Me.IGridCOM, "IGridCOM")
        Me.IGridCOM.Name = "IGridCOM"
        Me.IGridCOM.ContextMenuStrip = Me.cmsDatagridView1
        Me.IGridCOM.ReadOnly = True
        Me.IGridCOM.TabStop = False
        '
        'cmsDatagridView1
        '
        resources.ApplyResources(Me.cmsDatagridView1, "cmsDatagridView1")
        Me.cmsDatagridView1.Name = "cmsDatagridView1"
        Me.cmsDatagridView1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CacherafficherDesColonnesToolStripMenuItem})
        '
        'CacherafficherDesColonnesToolStripMenuItem
        '
        resources.ApplyResources(Me.CacherafficherDesColonnesToolStripMenuItem, "CacherafficherDesColonnesToolStripMenuItem")
        Me.CacherafficherDesColonnesToolStripMenuItem.Name = "CacherafficherDesColonnesToolStripMenuItem"
        '
        'Lbl_RecCnt
        '
        resources.ApplyResources(Me.Lbl_RecCnt, "Lbl_RecCnt")
        Me.Lbl_RecCnt.Name = "Lbl_RecCnt"
        '
        'btnAjouterCOM
        '
        resources.ApplyResources(Me.btnAjouterCOM, "btnAjouterCOM")
        Me.btnAjouterCOM.Name = "btnAjouterCOM"
        Me.btnAjouterCOM.TabStop = False
        Me.btnAjouterCOM.UseVisualStyleBackColor = True
        '
        'btnModifierCOM
        '
        resources.ApplyResources(Me.btnModifierCOM, "btnModifierCOM")
        Me.btnModifierCOM.Name = "btnModifierCOM"
        Me.btnModifierCOM.TabStop = False
        Me.btnModifierCOM.UseVisualStyleBackColor = True
        '
        'btnSupprimerCOM
        '
        resources.ApplyResources(Me.btnSupprimerCOM, "btnSupprimerCOM")
        Me.btnSupprimerCOM.Name = "btnSupprimerCOM"
        Me.btnSupprimerCOM.TabStop = False
        Me.btnSupprimerCOM.UseVisualStyleBackColor = True
        '
        'btnQuitter
        '
        resources.ApplyResources(Me.btnQuitter, "btnQuitter")
        Me.btnQuitter.Name = "btnQuitter"
        Me.btnQuitter.TabStop = False
        Me.btnQuitter.UseVisualStyleBackColor = True
        '
        'Frm_Commandes
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBoxPeriode)
        Me.Controls.Add(Me.IGridCOM)
        Me.Controls.Add(Me.Lbl_RecCnt)
        Me.Controls.Add(Me.btnAjouterCOM)
        Me.Controls.Add(Me.btnModifierCOM)
        Me.Controls.Add(Me.btnSupprimerCOM)
        Me.Controls.Add(Me.btnQuitter)
        Me.KeyPreview = True
        Me.Name = "Frm_Commandes"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBoxPeriode.ResumeLayout(False)
        Me.GroupBoxPeriode.PerformLayout()
        CType(Me.IGridCOM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsDatagridView1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Txt_Rech0 As System.Windows.Forms.TextBox
    Friend WithEvents LblAff_Rech0 As System.Windows.Forms.Label
    Friend WithEvents Txt_Rech1 As System.Windows.Forms.TextBox
    Friend WithEvents LblAff_Rech1 As System.Windows.Forms.Label
    Friend WithEvents Txt_Rech2 As System.Windows.Forms.TextBox
    Friend WithEvents LblAff_Rech2 As System.Windows.Forms.Label
    Friend WithEvents Txt_Rech3 As System.Windows.Forms.TextBox
    Friend WithEvents lblRechUDF1 As System.Windows.Forms.Label
    Friend WithEvents Txt_Rech4 As System.Windows.Forms.TextBox
    Friend WithEvents lblRechUDF2 As System.Windows.Forms.Label
    Friend WithEvents Txt_Rech5 As System.Windows.Forms.TextBox
    Friend WithEvents lblRechUDF3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadBtnPerTous As System.Windows.Forms.RadioButton
    Friend WithEvents RadBtnPerAnnee As System.Windows.Forms.RadioButton
    Friend WithEvents cmbPerAnnee As System.Windows.Forms.ComboBox
    Friend WithEvents RadBtnPerMois As System.Windows.Forms.RadioButton
    Friend WithEvents cmbPerMois As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPerMoisAnnee As System.Windows.Forms.ComboBox
    Friend WithEvents RadBtnPerPeriode As System.Windows.Forms.RadioButton
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents dtpPerDebut As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents dtpPerFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBoxPeriode As System.Windows.Forms.GroupBox
    Friend WithEvents IGridCOM As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents cmsDatagridView1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CacherafficherDesColonnesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Lbl_RecCnt As System.Windows.Forms.Label
    Friend WithEvents btnAjouterCOM As System.Windows.Forms.Button
    Friend WithEvents btnModifierCOM As System.Windows.Forms.Button
    Friend WithEvents btnSupprimerCOM As System.Windows.Forms.Button
    Friend WithEvents btnQuitter As System.Windows.Forms.Button
End Class
