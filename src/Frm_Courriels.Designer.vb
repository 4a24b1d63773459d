<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Courriels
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Courriels))
		Me.lblRecCntCO = New System.Windows.Forms.Label
		Me.IGridCO = New TenTec.Windows.iGridLib.iGrid
		Me.cmsDatagridView1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.CacherafficherDesColonnesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.lbl_Objet = New System.Windows.Forms.Label
		Me.lbl_Corps = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.btnOK = New System.Windows.Forms.Button
		Me.btnAnnuler = New System.Windows.Forms.Button
		Me.btnSupprimerCO = New System.Windows.Forms.Button
		Me.btnQuitter = New System.Windows.Forms.Button
		Me.btnAjouterCO = New System.Windows.Forms.Button
		Me.btnModifierCO = New System.Windows.Forms.Button
		CType(Me.IGridCO, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.cmsDatagridView1.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.SuspendLayout()
		'
		'lblRecCntCO
		'
		resources.ApplyResources(Me.lblRecCntCO, "lblRecCntCO")
		Me.lblRecCntCO.Name = "lblRecCntCO"
		'
		'IGridCO
		'
		Me.IGridCO.ContextMenuStrip = Me.cmsDatagridView1
		Me.IGridCO.ForeColor = System.Drawing.SystemColors.WindowText
		Me.IGridCO.Header.Height = CType(resources.GetObject("IGridCO.Header.Height"), Integer)
		resources.ApplyResources(Me.IGridCO, "IGridCO")
		Me.IGridCO.Name = "IGridCO"
		Me.IGridCO.ReadOnly = True
		Me.IGridCO.SearchAsType.DisplayKeyboardHint = False
		Me.IGridCO.SearchAsType.MatchRule = TenTec.Windows.iGridLib.iGMatchRule.Contains
		Me.IGridCO.SearchAsType.Mode = TenTec.Windows.iGridLib.iGSearchAsTypeMode.NextMatch
		Me.IGridCO.SearchAsType.SearchCol = CType(resources.GetObject("IGridCO.SearchAsType.SearchCol"), TenTec.Windows.iGridLib.iGCol)
		Me.IGridCO.SelCellsBackColorNoFocus = System.Drawing.SystemColors.Highlight
		Me.IGridCO.SelCellsForeColorNoFocus = System.Drawing.SystemColors.HighlightText
		Me.IGridCO.TabStop = False
		Me.IGridCO.TreeLines.Color = System.Drawing.SystemColors.WindowText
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
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.lbl_Objet)
		Me.GroupBox1.Controls.Add(Me.lbl_Corps)
		Me.GroupBox1.Controls.Add(Me.Label2)
		Me.GroupBox1.Controls.Add(Me.Label1)
		resources.ApplyResources(Me.GroupBox1, "GroupBox1")
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.TabStop = False
		'
		'lbl_Objet
		'
		Me.lbl_Objet.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		resources.ApplyResources(Me.lbl_Objet, "lbl_Objet")
		Me.lbl_Objet.Name = "lbl_Objet"
		'
		'lbl_Corps
		'
		Me.lbl_Corps.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		resources.ApplyResources(Me.lbl_Corps, "lbl_Corps")
		Me.lbl_Corps.Name = "lbl_Corps"
		'
		'Label2
		'
		resources.ApplyResources(Me.Label2, "Label2")
		Me.Label2.Name = "Label2"
		'
		'Label1
		'
		resources.ApplyResources(Me.Label1, "Label1")
		Me.Label1.Name = "Label1"
		'
		'btnOK
		'
		resources.ApplyResources(Me.btnOK, "btnOK")
		Me.btnOK.Name = "btnOK"
		Me.btnOK.UseVisualStyleBackColor = True
		'
		'btnAnnuler
		'
		resources.ApplyResources(Me.btnAnnuler, "btnAnnuler")
		Me.btnAnnuler.Name = "btnAnnuler"
		Me.btnAnnuler.UseVisualStyleBackColor = True
		'
		'btnSupprimerCO
		'
		resources.ApplyResources(Me.btnSupprimerCO, "btnSupprimerCO")
		Me.btnSupprimerCO.Name = "btnSupprimerCO"
		Me.btnSupprimerCO.UseVisualStyleBackColor = True
		'
		'btnQuitter
		'
		resources.ApplyResources(Me.btnQuitter, "btnQuitter")
		Me.btnQuitter.BackColor = System.Drawing.Color.Transparent
		Me.btnQuitter.Name = "btnQuitter"
		Me.btnQuitter.UseVisualStyleBackColor = False
		'
		'btnAjouterCO
		'
		resources.ApplyResources(Me.btnAjouterCO, "btnAjouterCO")
		Me.btnAjouterCO.Name = "btnAjouterCO"
		Me.btnAjouterCO.UseVisualStyleBackColor = True
		'
		'btnModifierCO
		'
		resources.ApplyResources(Me.btnModifierCO, "btnModifierCO")
		Me.btnModifierCO.Name = "btnModifierCO"
		Me.btnModifierCO.UseVisualStyleBackColor = True
		'
		'Frm_Courriels
		'
		resources.ApplyResources(Me, "$this")
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.Controls.Add(Me.btnSupprimerCO)
		Me.Controls.Add(Me.btnAjouterCO)
		Me.Controls.Add(Me.btnModifierCO)
		Me.Controls.Add(Me.btnQuitter)
		Me.Controls.Add(Me.btnOK)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.btnAnnuler)
		Me.Controls.Add(Me.lblRecCntCO)
		Me.Controls.Add(Me.IGridCO)
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "Frm_Courriels"
		Me.ShowInTaskbar = False
		CType(Me.IGridCO, System.ComponentModel.ISupportInitialize).EndInit()
		Me.cmsDatagridView1.ResumeLayout(False)
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents lblRecCntCO As System.Windows.Forms.Label
	Friend WithEvents IGridCO As TenTec.Windows.iGridLib.iGrid
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents lbl_Objet As System.Windows.Forms.Label
	Friend WithEvents lbl_Corps As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents btnOK As System.Windows.Forms.Button
	Friend WithEvents btnAnnuler As System.Windows.Forms.Button
	Friend WithEvents btnSupprimerCO As System.Windows.Forms.Button
	Friend WithEvents btnQuitter As System.Windows.Forms.Button
	Friend WithEvents btnAjouterCO As System.Windows.Forms.Button
	Friend WithEvents btnModifierCO As System.Windows.Forms.Button
	Friend WithEvents cmsDatagridView1 As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents CacherafficherDesColonnesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
