<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_RappelsMaitre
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_RappelsMaitre))
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnAnnuler = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.LblRecCntRAP = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Txt_Rech0 = New System.Windows.Forms.TextBox()
        Me.LblAff_Rech0 = New System.Windows.Forms.Label()
        Me.btnModifierRAP = New System.Windows.Forms.Button()
        Me.btnSupprimerRAP = New System.Windows.Forms.Button()
        Me.btnQuitter = New System.Windows.Forms.Button()
        Me.btnAjouterRAP = New System.Windows.Forms.Button()
        Me.IGridRAP = New TenTec.Windows.iGridLib.iGrid()
        Me.cmsDatagridView1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CacherafficherDesColonnesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox1.SuspendLayout()
        CType(Me.IGridRAP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsDatagridView1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'btnAnnuler
        '
        resources.ApplyResources(Me.btnAnnuler, "btnAnnuler")
        Me.btnAnnuler.Name = "btnAnnuler"
        Me.btnAnnuler.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'LblRecCntRAP
        '
        resources.ApplyResources(Me.LblRecCntRAP, "LblRecCntRAP")
        Me.LblRecCntRAP.Name = "LblRecCntRAP"
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.Txt_Rech0)
        Me.GroupBox1.Controls.Add(Me.LblAff_Rech0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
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
        'btnModifierRAP
        '
        resources.ApplyResources(Me.btnModifierRAP, "btnModifierRAP")
        Me.btnModifierRAP.Name = "btnModifierRAP"
        Me.btnModifierRAP.UseVisualStyleBackColor = True
        '
        'btnSupprimerRAP
        '
        resources.ApplyResources(Me.btnSupprimerRAP, "btnSupprimerRAP")
        Me.btnSupprimerRAP.Name = "btnSupprimerRAP"
        Me.btnSupprimerRAP.UseVisualStyleBackColor = True
        '
        'btnQuitter
        '
        resources.ApplyResources(Me.btnQuitter, "btnQuitter")
        Me.btnQuitter.BackColor = System.Drawing.Color.Transparent
        Me.btnQuitter.Name = "btnQuitter"
        Me.btnQuitter.UseVisualStyleBackColor = False
        '
        'btnAjouterRAP
        '
        resources.ApplyResources(Me.btnAjouterRAP, "btnAjouterRAP")
        Me.btnAjouterRAP.Name = "btnAjouterRAP"
        Me.btnAjouterRAP.UseVisualStyleBackColor = True
        '
        'IGridRAP
        '
        resources.ApplyResources(Me.IGridRAP, "IGridRAP")
        Me.IGridRAP.ContextMenuStrip = Me.cmsDatagridView1
        Me.IGridRAP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.IGridRAP.Header.Height = CType(resources.GetObject("IGridRAP.Header.Height"), Integer)
        Me.IGridRAP.Name = "IGridRAP"
        Me.IGridRAP.ReadOnly = True
        Me.IGridRAP.SearchAsType.DisplayKeyboardHint = False
        Me.IGridRAP.SearchAsType.MatchRule = TenTec.Windows.iGridLib.iGMatchRule.Contains
        Me.IGridRAP.SearchAsType.Mode = TenTec.Windows.iGridLib.iGSearchAsTypeMode.NextResult
        Me.IGridRAP.SearchAsType.SearchCol = CType(resources.GetObject("IGridRAP.SearchAsType.SearchCol"), TenTec.Windows.iGridLib.iGCol)
        Me.IGridRAP.SelCellsBackColorNoFocus = System.Drawing.SystemColors.Highlight
        Me.IGridRAP.SelCellsForeColorNoFocus = System.Drawing.SystemColors.HighlightText
        Me.IGridRAP.TabStop = False
        Me.IGridRAP.TreeLines.Color = System.Drawing.SystemColors.WindowText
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
        'Frm_RappelsMaitre
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.IGridRAP)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.LblRecCntRAP)
        Me.Controls.Add(Me.btnAnnuler)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnModifierRAP)
        Me.Controls.Add(Me.btnSupprimerRAP)
        Me.Controls.Add(Me.btnQuitter)
        Me.Controls.Add(Me.btnAjouterRAP)
        Me.KeyPreview = True
        Me.Name = "Frm_RappelsMaitre"
        Me.ShowInTaskbar = False
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.IGridRAP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsDatagridView1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btnAnnuler As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents LblRecCntRAP As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Txt_Rech0 As System.Windows.Forms.TextBox
    Friend WithEvents LblAff_Rech0 As System.Windows.Forms.Label
    Friend WithEvents btnModifierRAP As System.Windows.Forms.Button
    Friend WithEvents btnSupprimerRAP As System.Windows.Forms.Button
    Friend WithEvents btnQuitter As System.Windows.Forms.Button
    Friend WithEvents btnAjouterRAP As System.Windows.Forms.Button
    Friend WithEvents IGridRAP As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents cmsDatagridView1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CacherafficherDesColonnesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
