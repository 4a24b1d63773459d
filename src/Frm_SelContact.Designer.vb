<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_SelContact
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_SelContact))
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
        Me.lblRecCntCON = New System.Windows.Forms.Label
        Me.iGridCON = New TenTec.Windows.iGridLib.iGrid
        Me.btnAnnuler = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.ChkMontrerInactifs = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        CType(Me.iGridCON, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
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
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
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
        'lblRecCntCON
        '
        resources.ApplyResources(Me.lblRecCntCON, "lblRecCntCON")
        Me.lblRecCntCON.Name = "lblRecCntCON"
        '
        'iGridCON
        '
        Me.iGridCON.ForeColor = System.Drawing.SystemColors.WindowText
        Me.iGridCON.Header.Height = CType(resources.GetObject("iGridCON.Header.Height"), Integer)
        resources.ApplyResources(Me.iGridCON, "iGridCON")
        Me.iGridCON.Name = "iGridCON"
        Me.iGridCON.ReadOnly = True
        Me.iGridCON.SearchAsType.DisplayKeyboardHint = False
        Me.iGridCON.SearchAsType.MatchRule = TenTec.Windows.iGridLib.iGMatchRule.Contains
        Me.iGridCON.SearchAsType.Mode = TenTec.Windows.iGridLib.iGSearchAsTypeMode.Filter
        Me.iGridCON.SearchAsType.SearchCol = CType(resources.GetObject("iGridCON.SearchAsType.SearchCol"), TenTec.Windows.iGridLib.iGCol)
        Me.iGridCON.SelCellsBackColorNoFocus = System.Drawing.SystemColors.Highlight
        Me.iGridCON.SelCellsForeColorNoFocus = System.Drawing.SystemColors.HighlightText
        Me.iGridCON.TabStop = False
        Me.iGridCON.TreeLines.Color = System.Drawing.SystemColors.WindowText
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
        'ChkMontrerInactifs
        '
        resources.ApplyResources(Me.ChkMontrerInactifs, "ChkMontrerInactifs")
        Me.ChkMontrerInactifs.BackColor = System.Drawing.Color.Transparent
        Me.ChkMontrerInactifs.Name = "ChkMontrerInactifs"
        Me.ChkMontrerInactifs.UseVisualStyleBackColor = False
        '
        'Frm_SelContact
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ChkMontrerInactifs)
        Me.Controls.Add(Me.btnAnnuler)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblRecCntCON)
        Me.Controls.Add(Me.iGridCON)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_SelContact"
        Me.ShowInTaskbar = False
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.iGridCON, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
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
    Friend WithEvents lblRecCntCON As System.Windows.Forms.Label
    Friend WithEvents iGridCON As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents btnAnnuler As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents ChkMontrerInactifs As System.Windows.Forms.CheckBox

End Class
