<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_CONAjoutModif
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_CONAjoutModif))
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.LblAff_Feuille7 = New System.Windows.Forms.Label
        Me.LblAff_Feuille8 = New System.Windows.Forms.Label
        Me.LblAff_Feuille12 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.LblAff_Feuille3 = New System.Windows.Forms.Label
        Me.LblAff_Feuille2 = New System.Windows.Forms.Label
        Me.LblAff_Feuille0 = New System.Windows.Forms.Label
        Me.Txt_Feuille6 = New System.Windows.Forms.TextBox
        Me.Txt_Feuille15 = New System.Windows.Forms.TextBox
        Me.Txt_Feuille8 = New System.Windows.Forms.TextBox
        Me.Txt_Feuille11 = New System.Windows.Forms.TextBox
        Me.Txt_Feuille12 = New System.Windows.Forms.TextBox
        Me.Txt_Feuille9 = New System.Windows.Forms.TextBox
        Me.Txt_Feuille14 = New System.Windows.Forms.TextBox
        Me.Txt_Feuille13 = New System.Windows.Forms.TextBox
        Me.Txt_Feuille10 = New System.Windows.Forms.TextBox
        Me.Txt_Feuille3 = New System.Windows.Forms.TextBox
        Me.Txt_Feuille2 = New System.Windows.Forms.TextBox
        Me.Txt_Feuille1 = New System.Windows.Forms.TextBox
        Me.Txt_Feuille0 = New System.Windows.Forms.TextBox
        Me.Txt_Feuille7 = New System.Windows.Forms.TextBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Txt_Feuille33 = New System.Windows.Forms.TextBox
        Me.PictureBox31 = New System.Windows.Forms.PictureBox
        Me.btnSelImage31 = New System.Windows.Forms.Button
        Me.Txt_Feuille32 = New System.Windows.Forms.TextBox
        Me.Txt_Feuille24 = New System.Windows.Forms.TextBox
        Me.Txt_Feuille26 = New System.Windows.Forms.TextBox
        Me.DateTimePicker23 = New System.Windows.Forms.DateTimePicker
        Me.ComboBox22 = New System.Windows.Forms.ComboBox
        Me.ComboBox25 = New System.Windows.Forms.ComboBox
        Me.Txt_Feuille19 = New System.Windows.Forms.TextBox
        Me.Txt_Feuille18 = New System.Windows.Forms.TextBox
        Me.Txt_Feuille17 = New System.Windows.Forms.TextBox
        Me.Txt_Feuille16 = New System.Windows.Forms.TextBox
        Me.Txt_Feuille21 = New System.Windows.Forms.TextBox
        Me.Txt_Feuille20 = New System.Windows.Forms.TextBox
        Me.btnAnnuler = New System.Windows.Forms.Button
        Me.btnEnregistrer = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Txt_Feuille30 = New System.Windows.Forms.TextBox
        Me.Txt_Feuille28 = New System.Windows.Forms.TextBox
        Me.Txt_Feuille29 = New System.Windows.Forms.TextBox
        Me.lblUDF3 = New System.Windows.Forms.Label
        Me.Txt_Feuille27 = New System.Windows.Forms.TextBox
        Me.lblUDF4 = New System.Windows.Forms.Label
        Me.lblUDF1 = New System.Windows.Forms.Label
        Me.lblUDF2 = New System.Windows.Forms.Label
        Me.DateTimePicker4 = New System.Windows.Forms.DateTimePicker
        Me.DateTimePicker5 = New System.Windows.Forms.DateTimePicker
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.btnSelParrain = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Txt_Feuille34 = New System.Windows.Forms.TextBox
        Me.Txt_Feuille35 = New System.Windows.Forms.TextBox
        Me.Txt_Feuille36 = New System.Windows.Forms.TextBox
        Me.ComboBox38 = New System.Windows.Forms.ComboBox
        Me.Txt_Feuille37 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox3.SuspendLayout()
        CType(Me.PictureBox31, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label36
        '
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.Name = "Label36"
        '
        'Label34
        '
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.Name = "Label34"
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
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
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
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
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
        'LblAff_Feuille12
        '
        resources.ApplyResources(Me.LblAff_Feuille12, "LblAff_Feuille12")
        Me.LblAff_Feuille12.Name = "LblAff_Feuille12"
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
        'LblAff_Feuille0
        '
        resources.ApplyResources(Me.LblAff_Feuille0, "LblAff_Feuille0")
        Me.LblAff_Feuille0.Name = "LblAff_Feuille0"
        '
        'Txt_Feuille6
        '
        resources.ApplyResources(Me.Txt_Feuille6, "Txt_Feuille6")
        Me.Txt_Feuille6.Name = "Txt_Feuille6"
        '
        'Txt_Feuille15
        '
        resources.ApplyResources(Me.Txt_Feuille15, "Txt_Feuille15")
        Me.Txt_Feuille15.Name = "Txt_Feuille15"
        '
        'Txt_Feuille8
        '
        resources.ApplyResources(Me.Txt_Feuille8, "Txt_Feuille8")
        Me.Txt_Feuille8.Name = "Txt_Feuille8"
        '
        'Txt_Feuille11
        '
        resources.ApplyResources(Me.Txt_Feuille11, "Txt_Feuille11")
        Me.Txt_Feuille11.Name = "Txt_Feuille11"
        '
        'Txt_Feuille12
        '
        resources.ApplyResources(Me.Txt_Feuille12, "Txt_Feuille12")
        Me.Txt_Feuille12.Name = "Txt_Feuille12"
        '
        'Txt_Feuille9
        '
        resources.ApplyResources(Me.Txt_Feuille9, "Txt_Feuille9")
        Me.Txt_Feuille9.Name = "Txt_Feuille9"
        '
        'Txt_Feuille14
        '
        resources.ApplyResources(Me.Txt_Feuille14, "Txt_Feuille14")
        Me.Txt_Feuille14.Name = "Txt_Feuille14"
        '
        'Txt_Feuille13
        '
        resources.ApplyResources(Me.Txt_Feuille13, "Txt_Feuille13")
        Me.Txt_Feuille13.Name = "Txt_Feuille13"
        '
        'Txt_Feuille10
        '
        resources.ApplyResources(Me.Txt_Feuille10, "Txt_Feuille10")
        Me.Txt_Feuille10.Name = "Txt_Feuille10"
        '
        'Txt_Feuille3
        '
        resources.ApplyResources(Me.Txt_Feuille3, "Txt_Feuille3")
        Me.Txt_Feuille3.Name = "Txt_Feuille3"
        '
        'Txt_Feuille2
        '
        resources.ApplyResources(Me.Txt_Feuille2, "Txt_Feuille2")
        Me.Txt_Feuille2.Name = "Txt_Feuille2"
        '
        'Txt_Feuille1
        '
        resources.ApplyResources(Me.Txt_Feuille1, "Txt_Feuille1")
        Me.Txt_Feuille1.Name = "Txt_Feuille1"
        '
        'Txt_Feuille0
        '
        resources.ApplyResources(Me.Txt_Feuille0, "Txt_Feuille0")
        Me.Txt_Feuille0.Name = "Txt_Feuille0"
        '
        'Txt_Feuille7
        '
        resources.ApplyResources(Me.Txt_Feuille7, "Txt_Feuille7")
        Me.Txt_Feuille7.Name = "Txt_Feuille7"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Txt_Feuille33)
        Me.GroupBox3.Controls.Add(Me.PictureBox31)
        Me.GroupBox3.Controls.Add(Me.btnSelImage31)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'Txt_Feuille33
        '
        resources.ApplyResources(Me.Txt_Feuille33, "Txt_Feuille33")
        Me.Txt_Feuille33.Name = "Txt_Feuille33"
        Me.Txt_Feuille33.TabStop = False
        '
        'PictureBox31
        '
        Me.PictureBox31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.PictureBox31, "PictureBox31")
        Me.PictureBox31.Name = "PictureBox31"
        Me.PictureBox31.TabStop = False
        '
        'btnSelImage31
        '
        resources.ApplyResources(Me.btnSelImage31, "btnSelImage31")
        Me.btnSelImage31.Name = "btnSelImage31"
        Me.btnSelImage31.TabStop = False
        Me.btnSelImage31.UseVisualStyleBackColor = True
        '
        'Txt_Feuille32
        '
        resources.ApplyResources(Me.Txt_Feuille32, "Txt_Feuille32")
        Me.Txt_Feuille32.Name = "Txt_Feuille32"
        '
        'Txt_Feuille24
        '
        resources.ApplyResources(Me.Txt_Feuille24, "Txt_Feuille24")
        Me.Txt_Feuille24.Name = "Txt_Feuille24"
        '
        'Txt_Feuille26
        '
        resources.ApplyResources(Me.Txt_Feuille26, "Txt_Feuille26")
        Me.Txt_Feuille26.Name = "Txt_Feuille26"
        '
        'DateTimePicker23
        '
        resources.ApplyResources(Me.DateTimePicker23, "DateTimePicker23")
        Me.DateTimePicker23.Name = "DateTimePicker23"
        Me.DateTimePicker23.ShowCheckBox = True
        '
        'ComboBox22
        '
        Me.ComboBox22.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox22.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox22, "ComboBox22")
        Me.ComboBox22.Name = "ComboBox22"
        '
        'ComboBox25
        '
        Me.ComboBox25.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox25.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox25, "ComboBox25")
        Me.ComboBox25.Name = "ComboBox25"
        '
        'Txt_Feuille19
        '
        resources.ApplyResources(Me.Txt_Feuille19, "Txt_Feuille19")
        Me.Txt_Feuille19.Name = "Txt_Feuille19"
        '
        'Txt_Feuille18
        '
        resources.ApplyResources(Me.Txt_Feuille18, "Txt_Feuille18")
        Me.Txt_Feuille18.Name = "Txt_Feuille18"
        '
        'Txt_Feuille17
        '
        resources.ApplyResources(Me.Txt_Feuille17, "Txt_Feuille17")
        Me.Txt_Feuille17.Name = "Txt_Feuille17"
        '
        'Txt_Feuille16
        '
        resources.ApplyResources(Me.Txt_Feuille16, "Txt_Feuille16")
        Me.Txt_Feuille16.Name = "Txt_Feuille16"
        '
        'Txt_Feuille21
        '
        resources.ApplyResources(Me.Txt_Feuille21, "Txt_Feuille21")
        Me.Txt_Feuille21.Name = "Txt_Feuille21"
        '
        'Txt_Feuille20
        '
        resources.ApplyResources(Me.Txt_Feuille20, "Txt_Feuille20")
        Me.Txt_Feuille20.Name = "Txt_Feuille20"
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
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Txt_Feuille30)
        Me.GroupBox2.Controls.Add(Me.Txt_Feuille28)
        Me.GroupBox2.Controls.Add(Me.Txt_Feuille29)
        Me.GroupBox2.Controls.Add(Me.lblUDF3)
        Me.GroupBox2.Controls.Add(Me.Txt_Feuille27)
        Me.GroupBox2.Controls.Add(Me.lblUDF4)
        Me.GroupBox2.Controls.Add(Me.lblUDF1)
        Me.GroupBox2.Controls.Add(Me.lblUDF2)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'Txt_Feuille30
        '
        resources.ApplyResources(Me.Txt_Feuille30, "Txt_Feuille30")
        Me.Txt_Feuille30.Name = "Txt_Feuille30"
        '
        'Txt_Feuille28
        '
        resources.ApplyResources(Me.Txt_Feuille28, "Txt_Feuille28")
        Me.Txt_Feuille28.Name = "Txt_Feuille28"
        '
        'Txt_Feuille29
        '
        resources.ApplyResources(Me.Txt_Feuille29, "Txt_Feuille29")
        Me.Txt_Feuille29.Name = "Txt_Feuille29"
        '
        'lblUDF3
        '
        resources.ApplyResources(Me.lblUDF3, "lblUDF3")
        Me.lblUDF3.Name = "lblUDF3"
        '
        'Txt_Feuille27
        '
        resources.ApplyResources(Me.Txt_Feuille27, "Txt_Feuille27")
        Me.Txt_Feuille27.Name = "Txt_Feuille27"
        '
        'lblUDF4
        '
        resources.ApplyResources(Me.lblUDF4, "lblUDF4")
        Me.lblUDF4.Name = "lblUDF4"
        '
        'lblUDF1
        '
        resources.ApplyResources(Me.lblUDF1, "lblUDF1")
        Me.lblUDF1.Name = "lblUDF1"
        '
        'lblUDF2
        '
        resources.ApplyResources(Me.lblUDF2, "lblUDF2")
        Me.lblUDF2.Name = "lblUDF2"
        '
        'DateTimePicker4
        '
        resources.ApplyResources(Me.DateTimePicker4, "DateTimePicker4")
        Me.DateTimePicker4.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker4.Name = "DateTimePicker4"
        Me.DateTimePicker4.ShowCheckBox = True
        '
        'DateTimePicker5
        '
        resources.ApplyResources(Me.DateTimePicker5, "DateTimePicker5")
        Me.DateTimePicker5.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker5.Name = "DateTimePicker5"
        Me.DateTimePicker5.ShowCheckBox = True
        '
        'OpenFileDialog1
        '
        resources.ApplyResources(Me.OpenFileDialog1, "OpenFileDialog1")
        '
        'btnSelParrain
        '
        resources.ApplyResources(Me.btnSelParrain, "btnSelParrain")
        Me.btnSelParrain.Name = "btnSelParrain"
        Me.btnSelParrain.TabStop = False
        Me.btnSelParrain.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Txt_Feuille34)
        Me.GroupBox1.Controls.Add(Me.Txt_Feuille35)
        Me.GroupBox1.Controls.Add(Me.Txt_Feuille36)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Txt_Feuille34
        '
        resources.ApplyResources(Me.Txt_Feuille34, "Txt_Feuille34")
        Me.Txt_Feuille34.Name = "Txt_Feuille34"
        '
        'Txt_Feuille35
        '
        resources.ApplyResources(Me.Txt_Feuille35, "Txt_Feuille35")
        Me.Txt_Feuille35.Name = "Txt_Feuille35"
        '
        'Txt_Feuille36
        '
        resources.ApplyResources(Me.Txt_Feuille36, "Txt_Feuille36")
        Me.Txt_Feuille36.Name = "Txt_Feuille36"
        '
        'ComboBox38
        '
        Me.ComboBox38.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox38, "ComboBox38")
        Me.ComboBox38.Name = "ComboBox38"
        '
        'Txt_Feuille37
        '
        resources.ApplyResources(Me.Txt_Feuille37, "Txt_Feuille37")
        Me.Txt_Feuille37.Name = "Txt_Feuille37"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Frm_CONAjoutModif
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ComboBox38)
        Me.Controls.Add(Me.Txt_Feuille37)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnSelParrain)
        Me.Controls.Add(Me.DateTimePicker5)
        Me.Controls.Add(Me.DateTimePicker4)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnAnnuler)
        Me.Controls.Add(Me.btnEnregistrer)
        Me.Controls.Add(Me.Txt_Feuille21)
        Me.Controls.Add(Me.Txt_Feuille20)
        Me.Controls.Add(Me.Txt_Feuille19)
        Me.Controls.Add(Me.Txt_Feuille18)
        Me.Controls.Add(Me.Txt_Feuille17)
        Me.Controls.Add(Me.Txt_Feuille16)
        Me.Controls.Add(Me.ComboBox25)
        Me.Controls.Add(Me.DateTimePicker23)
        Me.Controls.Add(Me.ComboBox22)
        Me.Controls.Add(Me.Txt_Feuille26)
        Me.Controls.Add(Me.Txt_Feuille24)
        Me.Controls.Add(Me.Txt_Feuille32)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Txt_Feuille7)
        Me.Controls.Add(Me.Txt_Feuille3)
        Me.Controls.Add(Me.Txt_Feuille2)
        Me.Controls.Add(Me.Txt_Feuille1)
        Me.Controls.Add(Me.Txt_Feuille0)
        Me.Controls.Add(Me.Txt_Feuille14)
        Me.Controls.Add(Me.Txt_Feuille13)
        Me.Controls.Add(Me.Txt_Feuille10)
        Me.Controls.Add(Me.Txt_Feuille12)
        Me.Controls.Add(Me.Txt_Feuille9)
        Me.Controls.Add(Me.Txt_Feuille11)
        Me.Controls.Add(Me.Txt_Feuille8)
        Me.Controls.Add(Me.Txt_Feuille15)
        Me.Controls.Add(Me.Txt_Feuille6)
        Me.Controls.Add(Me.Label36)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.LblAff_Feuille7)
        Me.Controls.Add(Me.LblAff_Feuille8)
        Me.Controls.Add(Me.LblAff_Feuille12)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.LblAff_Feuille3)
        Me.Controls.Add(Me.LblAff_Feuille2)
        Me.Controls.Add(Me.LblAff_Feuille0)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_CONAjoutModif"
        Me.ShowInTaskbar = False
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.PictureBox31, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents LblAff_Feuille7 As System.Windows.Forms.Label
    Friend WithEvents LblAff_Feuille8 As System.Windows.Forms.Label
    Friend WithEvents LblAff_Feuille12 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LblAff_Feuille3 As System.Windows.Forms.Label
    Friend WithEvents LblAff_Feuille2 As System.Windows.Forms.Label
    Friend WithEvents LblAff_Feuille0 As System.Windows.Forms.Label
    Friend WithEvents Txt_Feuille6 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Feuille15 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Feuille8 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Feuille11 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Feuille12 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Feuille9 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Feuille14 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Feuille13 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Feuille10 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Feuille3 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Feuille2 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Feuille1 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Feuille0 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Feuille7 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox31 As System.Windows.Forms.PictureBox
    Friend WithEvents btnSelImage31 As System.Windows.Forms.Button
    Friend WithEvents Txt_Feuille32 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Feuille24 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Feuille26 As System.Windows.Forms.TextBox
    Friend WithEvents DateTimePicker23 As System.Windows.Forms.DateTimePicker
    Friend WithEvents ComboBox22 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox25 As System.Windows.Forms.ComboBox
    Friend WithEvents Txt_Feuille19 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Feuille18 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Feuille17 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Feuille16 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Feuille21 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Feuille20 As System.Windows.Forms.TextBox
    Friend WithEvents btnAnnuler As System.Windows.Forms.Button
    Friend WithEvents btnEnregistrer As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblUDF1 As System.Windows.Forms.Label
    Friend WithEvents lblUDF2 As System.Windows.Forms.Label
    Friend WithEvents Txt_Feuille30 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Feuille28 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Feuille29 As System.Windows.Forms.TextBox
    Friend WithEvents lblUDF3 As System.Windows.Forms.Label
    Friend WithEvents Txt_Feuille27 As System.Windows.Forms.TextBox
    Friend WithEvents lblUDF4 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker4 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker5 As System.Windows.Forms.DateTimePicker
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Txt_Feuille33 As System.Windows.Forms.TextBox
    Friend WithEvents btnSelParrain As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Txt_Feuille34 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Feuille35 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Feuille36 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ComboBox38 As System.Windows.Forms.ComboBox
    Friend WithEvents Txt_Feuille37 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
