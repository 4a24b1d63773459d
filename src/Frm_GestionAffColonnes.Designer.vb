<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_GestionAffColonnes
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_GestionAffColonnes))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chkColonne31 = New System.Windows.Forms.CheckBox
        Me.chkColonne30 = New System.Windows.Forms.CheckBox
        Me.chkColonne29 = New System.Windows.Forms.CheckBox
        Me.chkColonne28 = New System.Windows.Forms.CheckBox
        Me.chkColonne27 = New System.Windows.Forms.CheckBox
        Me.chkColonne26 = New System.Windows.Forms.CheckBox
        Me.chkColonne25 = New System.Windows.Forms.CheckBox
        Me.chkColonne24 = New System.Windows.Forms.CheckBox
        Me.chkColonne23 = New System.Windows.Forms.CheckBox
        Me.chkColonne22 = New System.Windows.Forms.CheckBox
        Me.chkColonne21 = New System.Windows.Forms.CheckBox
        Me.chkColonne20 = New System.Windows.Forms.CheckBox
        Me.chkColonne19 = New System.Windows.Forms.CheckBox
        Me.chkColonne18 = New System.Windows.Forms.CheckBox
        Me.chkColonne17 = New System.Windows.Forms.CheckBox
        Me.chkColonne16 = New System.Windows.Forms.CheckBox
        Me.chkColonne15 = New System.Windows.Forms.CheckBox
        Me.chkColonne14 = New System.Windows.Forms.CheckBox
        Me.chkColonne13 = New System.Windows.Forms.CheckBox
        Me.chkColonne12 = New System.Windows.Forms.CheckBox
        Me.chkColonne11 = New System.Windows.Forms.CheckBox
        Me.chkColonne10 = New System.Windows.Forms.CheckBox
        Me.chkColonne9 = New System.Windows.Forms.CheckBox
        Me.chkColonne8 = New System.Windows.Forms.CheckBox
        Me.chkColonne7 = New System.Windows.Forms.CheckBox
        Me.chkColonne6 = New System.Windows.Forms.CheckBox
        Me.chkColonne5 = New System.Windows.Forms.CheckBox
        Me.chkColonne4 = New System.Windows.Forms.CheckBox
        Me.chkColonne3 = New System.Windows.Forms.CheckBox
        Me.chkColonne2 = New System.Windows.Forms.CheckBox
        Me.chkColonne1 = New System.Windows.Forms.CheckBox
        Me.chkColonne0 = New System.Windows.Forms.CheckBox
        Me.btnAnnuler = New System.Windows.Forms.Button
        Me.btnEnregistrer = New System.Windows.Forms.Button
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkColonne31)
        Me.GroupBox2.Controls.Add(Me.chkColonne30)
        Me.GroupBox2.Controls.Add(Me.chkColonne29)
        Me.GroupBox2.Controls.Add(Me.chkColonne28)
        Me.GroupBox2.Controls.Add(Me.chkColonne27)
        Me.GroupBox2.Controls.Add(Me.chkColonne26)
        Me.GroupBox2.Controls.Add(Me.chkColonne25)
        Me.GroupBox2.Controls.Add(Me.chkColonne24)
        Me.GroupBox2.Controls.Add(Me.chkColonne23)
        Me.GroupBox2.Controls.Add(Me.chkColonne22)
        Me.GroupBox2.Controls.Add(Me.chkColonne21)
        Me.GroupBox2.Controls.Add(Me.chkColonne20)
        Me.GroupBox2.Controls.Add(Me.chkColonne19)
        Me.GroupBox2.Controls.Add(Me.chkColonne18)
        Me.GroupBox2.Controls.Add(Me.chkColonne17)
        Me.GroupBox2.Controls.Add(Me.chkColonne16)
        Me.GroupBox2.Controls.Add(Me.chkColonne15)
        Me.GroupBox2.Controls.Add(Me.chkColonne14)
        Me.GroupBox2.Controls.Add(Me.chkColonne13)
        Me.GroupBox2.Controls.Add(Me.chkColonne12)
        Me.GroupBox2.Controls.Add(Me.chkColonne11)
        Me.GroupBox2.Controls.Add(Me.chkColonne10)
        Me.GroupBox2.Controls.Add(Me.chkColonne9)
        Me.GroupBox2.Controls.Add(Me.chkColonne8)
        Me.GroupBox2.Controls.Add(Me.chkColonne7)
        Me.GroupBox2.Controls.Add(Me.chkColonne6)
        Me.GroupBox2.Controls.Add(Me.chkColonne5)
        Me.GroupBox2.Controls.Add(Me.chkColonne4)
        Me.GroupBox2.Controls.Add(Me.chkColonne3)
        Me.GroupBox2.Controls.Add(Me.chkColonne2)
        Me.GroupBox2.Controls.Add(Me.chkColonne1)
        Me.GroupBox2.Controls.Add(Me.chkColonne0)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'chkColonne31
        '
        resources.ApplyResources(Me.chkColonne31, "chkColonne31")
        Me.chkColonne31.Name = "chkColonne31"
        Me.chkColonne31.TabStop = False
        Me.chkColonne31.UseVisualStyleBackColor = True
        '
        'chkColonne30
        '
        resources.ApplyResources(Me.chkColonne30, "chkColonne30")
        Me.chkColonne30.Name = "chkColonne30"
        Me.chkColonne30.TabStop = False
        Me.chkColonne30.UseVisualStyleBackColor = True
        '
        'chkColonne29
        '
        resources.ApplyResources(Me.chkColonne29, "chkColonne29")
        Me.chkColonne29.Name = "chkColonne29"
        Me.chkColonne29.TabStop = False
        Me.chkColonne29.UseVisualStyleBackColor = True
        '
        'chkColonne28
        '
        resources.ApplyResources(Me.chkColonne28, "chkColonne28")
        Me.chkColonne28.Name = "chkColonne28"
        Me.chkColonne28.TabStop = False
        Me.chkColonne28.UseVisualStyleBackColor = True
        '
        'chkColonne27
        '
        resources.ApplyResources(Me.chkColonne27, "chkColonne27")
        Me.chkColonne27.Name = "chkColonne27"
        Me.chkColonne27.TabStop = False
        Me.chkColonne27.UseVisualStyleBackColor = True
        '
        'chkColonne26
        '
        resources.ApplyResources(Me.chkColonne26, "chkColonne26")
        Me.chkColonne26.Name = "chkColonne26"
        Me.chkColonne26.TabStop = False
        Me.chkColonne26.UseVisualStyleBackColor = True
        '
        'chkColonne25
        '
        resources.ApplyResources(Me.chkColonne25, "chkColonne25")
        Me.chkColonne25.Name = "chkColonne25"
        Me.chkColonne25.TabStop = False
        Me.chkColonne25.UseVisualStyleBackColor = True
        '
        'chkColonne24
        '
        resources.ApplyResources(Me.chkColonne24, "chkColonne24")
        Me.chkColonne24.Name = "chkColonne24"
        Me.chkColonne24.TabStop = False
        Me.chkColonne24.UseVisualStyleBackColor = True
        '
        'chkColonne23
        '
        resources.ApplyResources(Me.chkColonne23, "chkColonne23")
        Me.chkColonne23.Name = "chkColonne23"
        Me.chkColonne23.TabStop = False
        Me.chkColonne23.UseVisualStyleBackColor = True
        '
        'chkColonne22
        '
        resources.ApplyResources(Me.chkColonne22, "chkColonne22")
        Me.chkColonne22.Name = "chkColonne22"
        Me.chkColonne22.TabStop = False
        Me.chkColonne22.UseVisualStyleBackColor = True
        '
        'chkColonne21
        '
        resources.ApplyResources(Me.chkColonne21, "chkColonne21")
        Me.chkColonne21.Name = "chkColonne21"
        Me.chkColonne21.TabStop = False
        Me.chkColonne21.UseVisualStyleBackColor = True
        '
        'chkColonne20
        '
        resources.ApplyResources(Me.chkColonne20, "chkColonne20")
        Me.chkColonne20.Name = "chkColonne20"
        Me.chkColonne20.TabStop = False
        Me.chkColonne20.UseVisualStyleBackColor = True
        '
        'chkColonne19
        '
        resources.ApplyResources(Me.chkColonne19, "chkColonne19")
        Me.chkColonne19.Name = "chkColonne19"
        Me.chkColonne19.TabStop = False
        Me.chkColonne19.UseVisualStyleBackColor = True
        '
        'chkColonne18
        '
        resources.ApplyResources(Me.chkColonne18, "chkColonne18")
        Me.chkColonne18.Name = "chkColonne18"
        Me.chkColonne18.TabStop = False
        Me.chkColonne18.UseVisualStyleBackColor = True
        '
        'chkColonne17
        '
        resources.ApplyResources(Me.chkColonne17, "chkColonne17")
        Me.chkColonne17.Name = "chkColonne17"
        Me.chkColonne17.TabStop = False
        Me.chkColonne17.UseVisualStyleBackColor = True
        '
        'chkColonne16
        '
        resources.ApplyResources(Me.chkColonne16, "chkColonne16")
        Me.chkColonne16.Name = "chkColonne16"
        Me.chkColonne16.TabStop = False
        Me.chkColonne16.UseVisualStyleBackColor = True
        '
        'chkColonne15
        '
        resources.ApplyResources(Me.chkColonne15, "chkColonne15")
        Me.chkColonne15.Name = "chkColonne15"
        Me.chkColonne15.TabStop = False
        Me.chkColonne15.UseVisualStyleBackColor = True
        '
        'chkColonne14
        '
        resources.ApplyResources(Me.chkColonne14, "chkColonne14")
        Me.chkColonne14.Name = "chkColonne14"
        Me.chkColonne14.TabStop = False
        Me.chkColonne14.UseVisualStyleBackColor = True
        '
        'chkColonne13
        '
        resources.ApplyResources(Me.chkColonne13, "chkColonne13")
        Me.chkColonne13.Name = "chkColonne13"
        Me.chkColonne13.TabStop = False
        Me.chkColonne13.UseVisualStyleBackColor = True
        '
        'chkColonne12
        '
        resources.ApplyResources(Me.chkColonne12, "chkColonne12")
        Me.chkColonne12.Name = "chkColonne12"
        Me.chkColonne12.TabStop = False
        Me.chkColonne12.UseVisualStyleBackColor = True
        '
        'chkColonne11
        '
        resources.ApplyResources(Me.chkColonne11, "chkColonne11")
        Me.chkColonne11.Name = "chkColonne11"
        Me.chkColonne11.TabStop = False
        Me.chkColonne11.UseVisualStyleBackColor = True
        '
        'chkColonne10
        '
        resources.ApplyResources(Me.chkColonne10, "chkColonne10")
        Me.chkColonne10.Name = "chkColonne10"
        Me.chkColonne10.TabStop = False
        Me.chkColonne10.UseVisualStyleBackColor = True
        '
        'chkColonne9
        '
        resources.ApplyResources(Me.chkColonne9, "chkColonne9")
        Me.chkColonne9.Name = "chkColonne9"
        Me.chkColonne9.TabStop = False
        Me.chkColonne9.UseVisualStyleBackColor = True
        '
        'chkColonne8
        '
        resources.ApplyResources(Me.chkColonne8, "chkColonne8")
        Me.chkColonne8.Name = "chkColonne8"
        Me.chkColonne8.TabStop = False
        Me.chkColonne8.UseVisualStyleBackColor = True
        '
        'chkColonne7
        '
        resources.ApplyResources(Me.chkColonne7, "chkColonne7")
        Me.chkColonne7.Name = "chkColonne7"
        Me.chkColonne7.TabStop = False
        Me.chkColonne7.UseVisualStyleBackColor = True
        '
        'chkColonne6
        '
        resources.ApplyResources(Me.chkColonne6, "chkColonne6")
        Me.chkColonne6.Name = "chkColonne6"
        Me.chkColonne6.TabStop = False
        Me.chkColonne6.UseVisualStyleBackColor = True
        '
        'chkColonne5
        '
        resources.ApplyResources(Me.chkColonne5, "chkColonne5")
        Me.chkColonne5.Name = "chkColonne5"
        Me.chkColonne5.TabStop = False
        Me.chkColonne5.UseVisualStyleBackColor = True
        '
        'chkColonne4
        '
        resources.ApplyResources(Me.chkColonne4, "chkColonne4")
        Me.chkColonne4.Name = "chkColonne4"
        Me.chkColonne4.TabStop = False
        Me.chkColonne4.UseVisualStyleBackColor = True
        '
        'chkColonne3
        '
        resources.ApplyResources(Me.chkColonne3, "chkColonne3")
        Me.chkColonne3.Name = "chkColonne3"
        Me.chkColonne3.TabStop = False
        Me.chkColonne3.UseVisualStyleBackColor = True
        '
        'chkColonne2
        '
        resources.ApplyResources(Me.chkColonne2, "chkColonne2")
        Me.chkColonne2.Name = "chkColonne2"
        Me.chkColonne2.TabStop = False
        Me.chkColonne2.UseVisualStyleBackColor = True
        '
        'chkColonne1
        '
        resources.ApplyResources(Me.chkColonne1, "chkColonne1")
        Me.chkColonne1.Name = "chkColonne1"
        Me.chkColonne1.TabStop = False
        Me.chkColonne1.UseVisualStyleBackColor = True
        '
        'chkColonne0
        '
        resources.ApplyResources(Me.chkColonne0, "chkColonne0")
        Me.chkColonne0.Name = "chkColonne0"
        Me.chkColonne0.TabStop = False
        Me.chkColonne0.UseVisualStyleBackColor = True
        '
        'btnAnnuler
        '
        resources.ApplyResources(Me.btnAnnuler, "btnAnnuler")
        Me.btnAnnuler.Name = "btnAnnuler"
        Me.btnAnnuler.UseVisualStyleBackColor = True
        '
        'btnEnregistrer
        '
        resources.ApplyResources(Me.btnEnregistrer, "btnEnregistrer")
        Me.btnEnregistrer.Name = "btnEnregistrer"
        Me.btnEnregistrer.UseVisualStyleBackColor = True
        '
        'Frm_GestionAffColonnes
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnAnnuler)
        Me.Controls.Add(Me.btnEnregistrer)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_GestionAffColonnes"
        Me.ShowInTaskbar = False
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkColonne7 As System.Windows.Forms.CheckBox
    Friend WithEvents chkColonne6 As System.Windows.Forms.CheckBox
    Friend WithEvents chkColonne5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkColonne4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkColonne3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkColonne2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkColonne1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkColonne0 As System.Windows.Forms.CheckBox
    Friend WithEvents btnAnnuler As System.Windows.Forms.Button
    Friend WithEvents btnEnregistrer As System.Windows.Forms.Button
    Friend WithEvents chkColonne19 As System.Windows.Forms.CheckBox
    Friend WithEvents chkColonne18 As System.Windows.Forms.CheckBox
    Friend WithEvents chkColonne17 As System.Windows.Forms.CheckBox
    Friend WithEvents chkColonne16 As System.Windows.Forms.CheckBox
    Friend WithEvents chkColonne15 As System.Windows.Forms.CheckBox
    Friend WithEvents chkColonne14 As System.Windows.Forms.CheckBox
    Friend WithEvents chkColonne13 As System.Windows.Forms.CheckBox
    Friend WithEvents chkColonne12 As System.Windows.Forms.CheckBox
    Friend WithEvents chkColonne11 As System.Windows.Forms.CheckBox
    Friend WithEvents chkColonne10 As System.Windows.Forms.CheckBox
    Friend WithEvents chkColonne9 As System.Windows.Forms.CheckBox
    Friend WithEvents chkColonne8 As System.Windows.Forms.CheckBox
    Friend WithEvents chkColonne29 As System.Windows.Forms.CheckBox
    Friend WithEvents chkColonne28 As System.Windows.Forms.CheckBox
    Friend WithEvents chkColonne27 As System.Windows.Forms.CheckBox
    Friend WithEvents chkColonne26 As System.Windows.Forms.CheckBox
    Friend WithEvents chkColonne25 As System.Windows.Forms.CheckBox
    Friend WithEvents chkColonne24 As System.Windows.Forms.CheckBox
    Friend WithEvents chkColonne23 As System.Windows.Forms.CheckBox
    Friend WithEvents chkColonne22 As System.Windows.Forms.CheckBox
    Friend WithEvents chkColonne21 As System.Windows.Forms.CheckBox
    Friend WithEvents chkColonne20 As System.Windows.Forms.CheckBox
    Friend WithEvents chkColonne31 As System.Windows.Forms.CheckBox
    Friend WithEvents chkColonne30 As System.Windows.Forms.CheckBox
End Class
