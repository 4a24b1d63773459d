<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Alertes
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Alertes))
        Me.btnPrint = New System.Windows.Forms.Button
        Me.ModifierLétatDeLalerteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MarquéCommeÉtantVérifiéToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MarquéLesAvertissementsSélectionnésCommeÉtantNONVÉRIFIÉSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.btnQuitter = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btnShowProvAlerte = New System.Windows.Forms.Button
        Me.btnShow = New System.Windows.Forms.Button
        Me.Lbl_RecCnt = New System.Windows.Forms.Label
        Me.ChkBox_NonReconnues = New System.Windows.Forms.CheckBox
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
        Me.ChkBox_Reconnues = New System.Windows.Forms.CheckBox
        Me.btnMarquerNonVerifie = New System.Windows.Forms.Button
        Me.btnMarquerVerifie = New System.Windows.Forms.Button
        Me.IGridAlertes = New TenTec.Windows.iGridLib.iGrid
        Me.cmsDatagridView1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CacherafficherDesColonnesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.btnEnvoiCourriel = New System.Windows.Forms.Button
        Me.ContextMenuStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.IGridAlertes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsDatagridView1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnPrint
        '
        resources.ApplyResources(Me.btnPrint, "btnPrint")
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.TabStop = False
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'ModifierLétatDeLalerteToolStripMenuItem
        '
        Me.ModifierLétatDeLalerteToolStripMenuItem.Name = "ModifierLétatDeLalerteToolStripMenuItem"
        resources.ApplyResources(Me.ModifierLétatDeLalerteToolStripMenuItem, "ModifierLétatDeLalerteToolStripMenuItem")
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MarquéCommeÉtantVérifiéToolStripMenuItem, Me.MarquéLesAvertissementsSélectionnésCommeÉtantNONVÉRIFIÉSToolStripMenuItem, Me.ModifierLétatDeLalerteToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        '
        'MarquéCommeÉtantVérifiéToolStripMenuItem
        '
        Me.MarquéCommeÉtantVérifiéToolStripMenuItem.Name = "MarquéCommeÉtantVérifiéToolStripMenuItem"
        resources.ApplyResources(Me.MarquéCommeÉtantVérifiéToolStripMenuItem, "MarquéCommeÉtantVérifiéToolStripMenuItem")
        '
        'MarquéLesAvertissementsSélectionnésCommeÉtantNONVÉRIFIÉSToolStripMenuItem
        '
        Me.MarquéLesAvertissementsSélectionnésCommeÉtantNONVÉRIFIÉSToolStripMenuItem.Name = "MarquéLesAvertissementsSélectionnésCommeÉtantNONVÉRIFIÉSToolStripMenuItem"
        resources.ApplyResources(Me.MarquéLesAvertissementsSélectionnésCommeÉtantNONVÉRIFIÉSToolStripMenuItem, "MarquéLesAvertissementsSélectionnésCommeÉtantNONVÉRIFIÉSToolStripMenuItem")
        '
        'btnQuitter
        '
        resources.ApplyResources(Me.btnQuitter, "btnQuitter")
        Me.btnQuitter.BackColor = System.Drawing.Color.Transparent
        Me.btnQuitter.Name = "btnQuitter"
        Me.btnQuitter.TabStop = False
        Me.btnQuitter.UseVisualStyleBackColor = False
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 7000
        '
        'btnShowProvAlerte
        '
        resources.ApplyResources(Me.btnShowProvAlerte, "btnShowProvAlerte")
        Me.btnShowProvAlerte.Name = "btnShowProvAlerte"
        Me.btnShowProvAlerte.TabStop = False
        Me.btnShowProvAlerte.UseVisualStyleBackColor = True
        '
        'btnShow
        '
        resources.ApplyResources(Me.btnShow, "btnShow")
        Me.btnShow.Name = "btnShow"
        Me.btnShow.TabStop = False
        Me.btnShow.UseVisualStyleBackColor = True
        '
        'Lbl_RecCnt
        '
        resources.ApplyResources(Me.Lbl_RecCnt, "Lbl_RecCnt")
        Me.Lbl_RecCnt.Name = "Lbl_RecCnt"
        '
        'ChkBox_NonReconnues
        '
        Me.ChkBox_NonReconnues.BackColor = System.Drawing.Color.Tomato
        Me.ChkBox_NonReconnues.Checked = True
        Me.ChkBox_NonReconnues.CheckState = System.Windows.Forms.CheckState.Checked
        resources.ApplyResources(Me.ChkBox_NonReconnues, "ChkBox_NonReconnues")
        Me.ChkBox_NonReconnues.Name = "ChkBox_NonReconnues"
        Me.ChkBox_NonReconnues.UseVisualStyleBackColor = False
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
        Me.GroupBox1.Controls.Add(Me.ChkBox_Reconnues)
        Me.GroupBox1.Controls.Add(Me.ChkBox_NonReconnues)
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
        '
        'lblRechUDF2
        '
        resources.ApplyResources(Me.lblRechUDF2, "lblRechUDF2")
        Me.lblRechUDF2.Name = "lblRechUDF2"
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
        'ChkBox_Reconnues
        '
        Me.ChkBox_Reconnues.BackColor = System.Drawing.Color.LawnGreen
        resources.ApplyResources(Me.ChkBox_Reconnues, "ChkBox_Reconnues")
        Me.ChkBox_Reconnues.Name = "ChkBox_Reconnues"
        Me.ChkBox_Reconnues.UseVisualStyleBackColor = False
        '
        'btnMarquerNonVerifie
        '
        resources.ApplyResources(Me.btnMarquerNonVerifie, "btnMarquerNonVerifie")
        Me.btnMarquerNonVerifie.Name = "btnMarquerNonVerifie"
        Me.btnMarquerNonVerifie.TabStop = False
        Me.btnMarquerNonVerifie.UseVisualStyleBackColor = True
        '
        'btnMarquerVerifie
        '
        resources.ApplyResources(Me.btnMarquerVerifie, "btnMarquerVerifie")
        Me.btnMarquerVerifie.Name = "btnMarquerVerifie"
        Me.btnMarquerVerifie.TabStop = False
        Me.btnMarquerVerifie.UseVisualStyleBackColor = True
        '
        'IGridAlertes
        '
        resources.ApplyResources(Me.IGridAlertes, "IGridAlertes")
        Me.IGridAlertes.ContextMenuStrip = Me.cmsDatagridView1
        Me.IGridAlertes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.IGridAlertes.Header.Height = CType(resources.GetObject("IGridAlertes.Header.Height"), Integer)
        Me.IGridAlertes.Name = "IGridAlertes"
        Me.IGridAlertes.ReadOnly = True
        Me.IGridAlertes.SearchAsType.DisplayKeyboardHint = False
        Me.IGridAlertes.SearchAsType.MatchRule = TenTec.Windows.iGridLib.iGMatchRule.Contains
        Me.IGridAlertes.SearchAsType.Mode = TenTec.Windows.iGridLib.iGSearchAsTypeMode.Filter
        Me.IGridAlertes.SearchAsType.SearchCol = CType(resources.GetObject("IGridAlertes.SearchAsType.SearchCol"), TenTec.Windows.iGridLib.iGCol)
        Me.IGridAlertes.SelCellsBackColorNoFocus = System.Drawing.SystemColors.Highlight
        Me.IGridAlertes.SelCellsForeColorNoFocus = System.Drawing.SystemColors.HighlightText
        Me.IGridAlertes.TabStop = False
        Me.IGridAlertes.TreeLines.Color = System.Drawing.SystemColors.WindowText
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
        'btnEnvoiCourriel
        '
        resources.ApplyResources(Me.btnEnvoiCourriel, "btnEnvoiCourriel")
        Me.btnEnvoiCourriel.Name = "btnEnvoiCourriel"
        Me.btnEnvoiCourriel.TabStop = False
        Me.btnEnvoiCourriel.UseVisualStyleBackColor = True
        '
        'Frm_Alertes
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnEnvoiCourriel)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnQuitter)
        Me.Controls.Add(Me.btnShowProvAlerte)
        Me.Controls.Add(Me.IGridAlertes)
        Me.Controls.Add(Me.btnShow)
        Me.Controls.Add(Me.Lbl_RecCnt)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnMarquerNonVerifie)
        Me.Controls.Add(Me.btnMarquerVerifie)
        Me.KeyPreview = True
        Me.Name = "Frm_Alertes"
        Me.ShowInTaskbar = False
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.IGridAlertes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsDatagridView1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents ModifierLétatDeLalerteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MarquéCommeÉtantVérifiéToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MarquéLesAvertissementsSélectionnésCommeÉtantNONVÉRIFIÉSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnQuitter As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents btnShowProvAlerte As System.Windows.Forms.Button
    Friend WithEvents btnShow As System.Windows.Forms.Button
    Friend WithEvents Lbl_RecCnt As System.Windows.Forms.Label
    Friend WithEvents ChkBox_NonReconnues As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ChkBox_Reconnues As System.Windows.Forms.CheckBox
    Friend WithEvents btnMarquerNonVerifie As System.Windows.Forms.Button
    Friend WithEvents btnMarquerVerifie As System.Windows.Forms.Button
    Friend WithEvents IGridAlertes As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents Txt_Rech4 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBoxRech5 As System.Windows.Forms.ComboBox
    Friend WithEvents ChkEtat4 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkEtat3 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkEtat2 As System.Windows.Forms.CheckBox
    Friend WithEvents Txt_Rech9 As System.Windows.Forms.TextBox
    Friend WithEvents lblRechUDF4 As System.Windows.Forms.Label
    Friend WithEvents ChkEtat1 As System.Windows.Forms.CheckBox
    Friend WithEvents Txt_Rech6 As System.Windows.Forms.TextBox
    Friend WithEvents lblRechUDF1 As System.Windows.Forms.Label
    Friend WithEvents Txt_Rech8 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Rech7 As System.Windows.Forms.TextBox
    Friend WithEvents lblRechUDF3 As System.Windows.Forms.Label
    Friend WithEvents lblRechUDF2 As System.Windows.Forms.Label
    Friend WithEvents Txt_Rech2 As System.Windows.Forms.TextBox
    Friend WithEvents LblAff_Rech3 As System.Windows.Forms.Label
    Friend WithEvents Txt_Rech3 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Rech0 As System.Windows.Forms.TextBox
    Friend WithEvents LblAff_Rech4 As System.Windows.Forms.Label
    Friend WithEvents LblAff_Rech0 As System.Windows.Forms.Label
    Friend WithEvents Txt_Rech1 As System.Windows.Forms.TextBox
    Friend WithEvents LblAff_Rech5 As System.Windows.Forms.Label
    Friend WithEvents LblAff_Rech2 As System.Windows.Forms.Label
    Friend WithEvents LblAff_Rech1 As System.Windows.Forms.Label
    Friend WithEvents cmsDatagridView1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CacherafficherDesColonnesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnEnvoiCourriel As System.Windows.Forms.Button
End Class
