<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_REVAjoutModif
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_REVAjoutModif))
        Me.Txt_Feuille6 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Txt_Feuille7 = New System.Windows.Forms.TextBox
        Me.Txt_Feuille3 = New System.Windows.Forms.TextBox
        Me.lblUDF3 = New System.Windows.Forms.Label
        Me.Txt_Feuille5 = New System.Windows.Forms.TextBox
        Me.Txt_Feuille4 = New System.Windows.Forms.TextBox
        Me.lblUDF1 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblUDF2 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnAnnuler = New System.Windows.Forms.Button
        Me.btnEnregistrer = New System.Windows.Forms.Button
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.Txt_Feuille2 = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Txt_Feuille0 = New System.Windows.Forms.TextBox
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Txt_Feuille6
        '
        resources.ApplyResources(Me.Txt_Feuille6, "Txt_Feuille6")
        Me.Txt_Feuille6.Name = "Txt_Feuille6"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Txt_Feuille7
        '
        resources.ApplyResources(Me.Txt_Feuille7, "Txt_Feuille7")
        Me.Txt_Feuille7.Name = "Txt_Feuille7"
        '
        'Txt_Feuille3
        '
        resources.ApplyResources(Me.Txt_Feuille3, "Txt_Feuille3")
        Me.Txt_Feuille3.Name = "Txt_Feuille3"
        '
        'lblUDF3
        '
        resources.ApplyResources(Me.lblUDF3, "lblUDF3")
        Me.lblUDF3.Name = "lblUDF3"
        '
        'Txt_Feuille5
        '
        resources.ApplyResources(Me.Txt_Feuille5, "Txt_Feuille5")
        Me.Txt_Feuille5.Name = "Txt_Feuille5"
        '
        'Txt_Feuille4
        '
        resources.ApplyResources(Me.Txt_Feuille4, "Txt_Feuille4")
        Me.Txt_Feuille4.Name = "Txt_Feuille4"
        '
        'lblUDF1
        '
        resources.ApplyResources(Me.lblUDF1, "lblUDF1")
        Me.lblUDF1.Name = "lblUDF1"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Txt_Feuille6)
        Me.GroupBox2.Controls.Add(Me.Txt_Feuille7)
        Me.GroupBox2.Controls.Add(Me.lblUDF3)
        Me.GroupBox2.Controls.Add(Me.Txt_Feuille5)
        Me.GroupBox2.Controls.Add(Me.lblUDF1)
        Me.GroupBox2.Controls.Add(Me.lblUDF2)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'lblUDF2
        '
        resources.ApplyResources(Me.lblUDF2, "lblUDF2")
        Me.lblUDF2.Name = "lblUDF2"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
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
        'DateTimePicker1
        '
        resources.ApplyResources(Me.DateTimePicker1, "DateTimePicker1")
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.ShowCheckBox = True
        '
        'Txt_Feuille2
        '
        resources.ApplyResources(Me.Txt_Feuille2, "Txt_Feuille2")
        Me.Txt_Feuille2.Name = "Txt_Feuille2"
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.Name = "Label32"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Txt_Feuille0
        '
        resources.ApplyResources(Me.Txt_Feuille0, "Txt_Feuille0")
        Me.Txt_Feuille0.Name = "Txt_Feuille0"
        '
        'Frm_REVAjoutModif
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Txt_Feuille0)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Txt_Feuille3)
        Me.Controls.Add(Me.Txt_Feuille4)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnAnnuler)
        Me.Controls.Add(Me.btnEnregistrer)
        Me.Controls.Add(Me.DateTimePicker1)
        Me.Controls.Add(Me.Txt_Feuille2)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.Label30)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_REVAjoutModif"
        Me.ShowInTaskbar = False
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Txt_Feuille6 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Txt_Feuille7 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Feuille3 As System.Windows.Forms.TextBox
    Friend WithEvents lblUDF3 As System.Windows.Forms.Label
    Friend WithEvents Txt_Feuille5 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Feuille4 As System.Windows.Forms.TextBox
    Friend WithEvents lblUDF1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblUDF2 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnAnnuler As System.Windows.Forms.Button
    Friend WithEvents btnEnregistrer As System.Windows.Forms.Button
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Txt_Feuille2 As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Txt_Feuille0 As System.Windows.Forms.TextBox
End Class
