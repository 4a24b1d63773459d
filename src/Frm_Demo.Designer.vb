<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Demo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Demo))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblJoursRestants = New System.Windows.Forms.Label()
        Me.btnContinuer = New System.Windows.Forms.Button()
        Me.btnAcheter = New System.Windows.Forms.Button()
        Me.btnActiver = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'lblJoursRestants
        '
        resources.ApplyResources(Me.lblJoursRestants, "lblJoursRestants")
        Me.lblJoursRestants.Name = "lblJoursRestants"
        '
        'btnContinuer
        '
        resources.ApplyResources(Me.btnContinuer, "btnContinuer")
        Me.btnContinuer.Name = "btnContinuer"
        Me.btnContinuer.UseVisualStyleBackColor = True
        '
        'btnAcheter
        '
        resources.ApplyResources(Me.btnAcheter, "btnAcheter")
        Me.btnAcheter.Name = "btnAcheter"
        Me.btnAcheter.UseVisualStyleBackColor = True
        '
        'btnActiver
        '
        resources.ApplyResources(Me.btnActiver, "btnActiver")
        Me.btnActiver.Name = "btnActiver"
        Me.btnActiver.UseVisualStyleBackColor = True
        '
        'Frm_Demo
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnActiver)
        Me.Controls.Add(Me.btnAcheter)
        Me.Controls.Add(Me.btnContinuer)
        Me.Controls.Add(Me.lblJoursRestants)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "Frm_Demo"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblJoursRestants As System.Windows.Forms.Label
    Friend WithEvents btnContinuer As System.Windows.Forms.Button
    Friend WithEvents btnAcheter As System.Windows.Forms.Button
    Friend WithEvents btnActiver As System.Windows.Forms.Button
End Class
