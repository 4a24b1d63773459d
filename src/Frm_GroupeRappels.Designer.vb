<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_GroupeRappels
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_GroupeRappels))
    Me.Label1 = New System.Windows.Forms.Label()
    Me.btnQuitter = New System.Windows.Forms.Button()
    Me.Button1 = New System.Windows.Forms.Button()
    Me.Button2 = New System.Windows.Forms.Button()
    Me.dgvEntretien = New System.Windows.Forms.DataGridView()
    Me.cmsDatagridView1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.CacherafficherDesColonnesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.Label = New System.Windows.Forms.Label()
    Me.DataGridView1 = New System.Windows.Forms.DataGridView()
    Me.btnModifier = New System.Windows.Forms.Button()
    Me.btnSupprimer = New System.Windows.Forms.Button()
    Me.btnAjouter = New System.Windows.Forms.Button()
    CType(Me.dgvEntretien, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.cmsDatagridView1.SuspendLayout()
    CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'Label1
    '
    resources.ApplyResources(Me.Label1, "Label1")
    Me.Label1.Name = "Label1"
    '
    'btnQuitter
    '
    Me.btnQuitter.BackColor = System.Drawing.Color.Transparent
    resources.ApplyResources(Me.btnQuitter, "btnQuitter")
    Me.btnQuitter.Name = "btnQuitter"
    Me.btnQuitter.UseVisualStyleBackColor = False
    '
    'Button1
    '
    resources.ApplyResources(Me.Button1, "Button1")
    Me.Button1.Name = "Button1"
    Me.Button1.UseVisualStyleBackColor = True
    '
    'Button2
    '
    resources.ApplyResources(Me.Button2, "Button2")
    Me.Button2.Name = "Button2"
    Me.Button2.UseVisualStyleBackColor = True
    '
    'dgvEntretien
    '
    Me.dgvEntretien.AllowUserToAddRows = False
    Me.dgvEntretien.AllowUserToDeleteRows = False
    Me.dgvEntretien.AllowUserToResizeRows = False
    Me.dgvEntretien.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
    Me.dgvEntretien.ContextMenuStrip = Me.cmsDatagridView1
    resources.ApplyResources(Me.dgvEntretien, "dgvEntretien")
    Me.dgvEntretien.Name = "dgvEntretien"
    Me.dgvEntretien.ReadOnly = True
    Me.dgvEntretien.RowHeadersVisible = False
    Me.dgvEntretien.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
    Me.dgvEntretien.TabStop = False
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
    'Label
    '
    resources.ApplyResources(Me.Label, "Label")
    Me.Label.Name = "Label"
    '
    'DataGridView1
    '
    Me.DataGridView1.AllowUserToAddRows = False
    Me.DataGridView1.AllowUserToDeleteRows = False
    Me.DataGridView1.AllowUserToResizeRows = False
    Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
    Me.DataGridView1.ContextMenuStrip = Me.cmsDatagridView1
    resources.ApplyResources(Me.DataGridView1, "DataGridView1")
    Me.DataGridView1.Name = "DataGridView1"
    Me.DataGridView1.ReadOnly = True
    Me.DataGridView1.RowHeadersVisible = False
    Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
    Me.DataGridView1.TabStop = False
    '
    'btnModifier
    '
    resources.ApplyResources(Me.btnModifier, "btnModifier")
    Me.btnModifier.Name = "btnModifier"
    Me.btnModifier.UseVisualStyleBackColor = True
    '
    'btnSupprimer
    '
    resources.ApplyResources(Me.btnSupprimer, "btnSupprimer")
    Me.btnSupprimer.Name = "btnSupprimer"
    Me.btnSupprimer.UseVisualStyleBackColor = True
    '
    'btnAjouter
    '
    resources.ApplyResources(Me.btnAjouter, "btnAjouter")
    Me.btnAjouter.Name = "btnAjouter"
    Me.btnAjouter.UseVisualStyleBackColor = True
    '
    'Frm_GroupeRappels
    '
    resources.ApplyResources(Me, "$this")
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.Controls.Add(Me.Label)
    Me.Controls.Add(Me.btnQuitter)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.Button1)
    Me.Controls.Add(Me.Button2)
    Me.Controls.Add(Me.dgvEntretien)
    Me.Controls.Add(Me.DataGridView1)
    Me.Controls.Add(Me.btnSupprimer)
    Me.Controls.Add(Me.btnModifier)
    Me.Controls.Add(Me.btnAjouter)
    Me.KeyPreview = True
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "Frm_GroupeRappels"
    Me.ShowInTaskbar = False
    CType(Me.dgvEntretien, System.ComponentModel.ISupportInitialize).EndInit()
    Me.cmsDatagridView1.ResumeLayout(False)
    CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents btnQuitter As System.Windows.Forms.Button
  Friend WithEvents Button1 As System.Windows.Forms.Button
  Friend WithEvents Button2 As System.Windows.Forms.Button
 Friend WithEvents dgvEntretien As System.Windows.Forms.DataGridView
   Friend WithEvents Label As System.Windows.Forms.Label
  Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
  Friend WithEvents btnModifier As System.Windows.Forms.Button
  Friend WithEvents btnSupprimer As System.Windows.Forms.Button
  Friend WithEvents btnAjouter As System.Windows.Forms.Button
  Friend WithEvents cmsDatagridView1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CacherafficherDesColonnesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
