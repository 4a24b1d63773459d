<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_CRAjoutModif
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_CRAjoutModif))
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnSelContact = New System.Windows.Forms.Button
        Me.btnAnnuler = New System.Windows.Forms.Button
        Me.btnEnregistrer = New System.Windows.Forms.Button
        Me.ComboBox0 = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.Txt_Feuille6 = New System.Windows.Forms.TextBox
        Me.Txt_Feuille5 = New System.Windows.Forms.TextBox
        Me.RadioButton1_4 = New System.Windows.Forms.RadioButton
        Me.RadioButton1_3 = New System.Windows.Forms.RadioButton
        Me.btnEnregCourriel = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Txt_Feuille4 = New System.Windows.Forms.TextBox
        Me.Txt_Feuille3 = New System.Windows.Forms.TextBox
        Me.RadioButton1_2 = New System.Windows.Forms.RadioButton
        Me.Button1 = New System.Windows.Forms.Button
        Me.ComboBox2 = New System.Windows.Forms.ComboBox
        Me.RadioButton1_1 = New System.Windows.Forms.RadioButton
        Me.Txt_Feuille8 = New System.Windows.Forms.TextBox
        Me.ComboBox7 = New System.Windows.Forms.ComboBox
        Me.DateTimePicker10 = New System.Windows.Forms.DateTimePicker
        Me.btnSelRappel = New System.Windows.Forms.Button
        Me.ComboBoxSelRappel = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.ChkBox9 = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'btnSelContact
        '
        resources.ApplyResources(Me.btnSelContact, "btnSelContact")
        Me.btnSelContact.Name = "btnSelContact"
        Me.btnSelContact.TabStop = False
        Me.btnSelContact.UseVisualStyleBackColor = True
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
        'ComboBox0
        '
        Me.ComboBox0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox0.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox0, "ComboBox0")
        Me.ComboBox0.Name = "ComboBox0"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.Txt_Feuille6)
        Me.GroupBox1.Controls.Add(Me.Txt_Feuille5)
        Me.GroupBox1.Controls.Add(Me.RadioButton1_4)
        Me.GroupBox1.Controls.Add(Me.RadioButton1_3)
        Me.GroupBox1.Controls.Add(Me.btnEnregCourriel)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Txt_Feuille4)
        Me.GroupBox1.Controls.Add(Me.Txt_Feuille3)
        Me.GroupBox1.Controls.Add(Me.RadioButton1_2)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.ComboBox2)
        Me.GroupBox1.Controls.Add(Me.RadioButton1_1)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.Button2.TabStop = False
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Txt_Feuille6
        '
        resources.ApplyResources(Me.Txt_Feuille6, "Txt_Feuille6")
        Me.Txt_Feuille6.Name = "Txt_Feuille6"
        '
        'Txt_Feuille5
        '
        resources.ApplyResources(Me.Txt_Feuille5, "Txt_Feuille5")
        Me.Txt_Feuille5.Name = "Txt_Feuille5"
        '
        'RadioButton1_4
        '
        resources.ApplyResources(Me.RadioButton1_4, "RadioButton1_4")
        Me.RadioButton1_4.Name = "RadioButton1_4"
        Me.RadioButton1_4.UseVisualStyleBackColor = True
        '
        'RadioButton1_3
        '
        resources.ApplyResources(Me.RadioButton1_3, "RadioButton1_3")
        Me.RadioButton1_3.Name = "RadioButton1_3"
        Me.RadioButton1_3.UseVisualStyleBackColor = True
        '
        'btnEnregCourriel
        '
        resources.ApplyResources(Me.btnEnregCourriel, "btnEnregCourriel")
        Me.btnEnregCourriel.Name = "btnEnregCourriel"
        Me.btnEnregCourriel.TabStop = False
        Me.btnEnregCourriel.UseVisualStyleBackColor = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Txt_Feuille4
        '
        Me.Txt_Feuille4.AcceptsReturn = True
        resources.ApplyResources(Me.Txt_Feuille4, "Txt_Feuille4")
        Me.Txt_Feuille4.Name = "Txt_Feuille4"
        '
        'Txt_Feuille3
        '
        resources.ApplyResources(Me.Txt_Feuille3, "Txt_Feuille3")
        Me.Txt_Feuille3.Name = "Txt_Feuille3"
        '
        'RadioButton1_2
        '
        resources.ApplyResources(Me.RadioButton1_2, "RadioButton1_2")
        Me.RadioButton1_2.Name = "RadioButton1_2"
        Me.RadioButton1_2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.TabStop = False
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox2, "ComboBox2")
        Me.ComboBox2.Name = "ComboBox2"
        '
        'RadioButton1_1
        '
        resources.ApplyResources(Me.RadioButton1_1, "RadioButton1_1")
        Me.RadioButton1_1.Checked = True
        Me.RadioButton1_1.Name = "RadioButton1_1"
        Me.RadioButton1_1.TabStop = True
        Me.RadioButton1_1.UseVisualStyleBackColor = True
        '
        'Txt_Feuille8
        '
        resources.ApplyResources(Me.Txt_Feuille8, "Txt_Feuille8")
        Me.Txt_Feuille8.Name = "Txt_Feuille8"
        '
        'ComboBox7
        '
        Me.ComboBox7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox7.FormattingEnabled = True
        Me.ComboBox7.Items.AddRange(New Object() {resources.GetString("ComboBox7.Items"), resources.GetString("ComboBox7.Items1"), resources.GetString("ComboBox7.Items2"), resources.GetString("ComboBox7.Items3")})
        resources.ApplyResources(Me.ComboBox7, "ComboBox7")
        Me.ComboBox7.Name = "ComboBox7"
        '
        'DateTimePicker10
        '
        resources.ApplyResources(Me.DateTimePicker10, "DateTimePicker10")
        Me.DateTimePicker10.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker10.Name = "DateTimePicker10"
        '
        'btnSelRappel
        '
        resources.ApplyResources(Me.btnSelRappel, "btnSelRappel")
        Me.btnSelRappel.Name = "btnSelRappel"
        Me.btnSelRappel.TabStop = False
        Me.btnSelRappel.UseVisualStyleBackColor = True
        '
        'ComboBoxSelRappel
        '
        Me.ComboBoxSelRappel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSelRappel.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxSelRappel, "ComboBoxSelRappel")
        Me.ComboBoxSelRappel.Name = "ComboBoxSelRappel"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Txt_Feuille8)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.ChkBox9)
        Me.GroupBox2.Controls.Add(Me.ComboBox7)
        Me.GroupBox2.Controls.Add(Me.DateTimePicker10)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'ChkBox9
        '
        resources.ApplyResources(Me.ChkBox9, "ChkBox9")
        Me.ChkBox9.Name = "ChkBox9"
        Me.ChkBox9.UseVisualStyleBackColor = True
        '
        'Frm_CRAjoutModif
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.btnSelRappel)
        Me.Controls.Add(Me.ComboBoxSelRappel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnSelContact)
        Me.Controls.Add(Me.btnAnnuler)
        Me.Controls.Add(Me.btnEnregistrer)
        Me.Controls.Add(Me.ComboBox0)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_CRAjoutModif"
        Me.ShowInTaskbar = False
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnSelContact As System.Windows.Forms.Button
    Friend WithEvents btnAnnuler As System.Windows.Forms.Button
    Friend WithEvents btnEnregistrer As System.Windows.Forms.Button
    Friend WithEvents ComboBox0 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnEnregCourriel As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Txt_Feuille4 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Feuille3 As System.Windows.Forms.TextBox
    Friend WithEvents RadioButton1_2 As System.Windows.Forms.RadioButton
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents RadioButton1_1 As System.Windows.Forms.RadioButton
    Friend WithEvents Txt_Feuille6 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Feuille5 As System.Windows.Forms.TextBox
    Friend WithEvents RadioButton1_4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1_3 As System.Windows.Forms.RadioButton
    Friend WithEvents Txt_Feuille8 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox7 As System.Windows.Forms.ComboBox
    Friend WithEvents DateTimePicker10 As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnSelRappel As System.Windows.Forms.Button
    Friend WithEvents ComboBoxSelRappel As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ChkBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents Button2 As System.Windows.Forms.Button

End Class
