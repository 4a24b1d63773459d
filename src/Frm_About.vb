Imports System.Data.OleDb

Public Class Frm_About
    Private CodeActivation As String
    Private FBReader As OleDbDataReader

    Private Sub Frm_About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        UpdateDataEdition()

        lblVersion.Text = Application.ProductVersion
        lblCopyright.Text = ml_string(432, "Copyright ") & DateTime.Now.Year & ml_string(433, " - Torvotia Soft - Tous droits réservés")
    End Sub

    Private Sub btnEnregistrer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnregistrer.Click
        Frm_Activation.ShowDialog()
        ' ShowDialog blocks until the activation form closes, so this refresh sees any code it
        ' stored.
        UpdateDataEdition()
    End Sub

    Sub UpdateDataEdition()
        LectureFBReader(FBReader, "SELECT rcCodeActivation, rcZalteLinID FROM REGLESCOMPIL", Nothing)
        FBReader.Read()
        ' Kept in a field because it is shown only when the edition is not trial.
        CodeActivation = FBReader.GetString(0)
        lblCodeIdentification.Text = FBReader.GetString(1)
        FBReader.Close()

        ' Any Version_Pro_Home value not listed leaves lblEdition with its previous text.
        If Version_Pro_Home = "D" Then lblEdition.Text = "Trial Edition"
        If Version_Pro_Home = "MLM25" Then lblEdition.Text = "Pro 25 Edition"
        If Version_Pro_Home = "MLM50" Then lblEdition.Text = "Pro 50 Edition"
        If Version_Pro_Home = "MLM250" Then lblEdition.Text = "Pro 250 Edition"
        If Version_Pro_Home = "MLMPRO" Then lblEdition.Text = "Pro Unlimited Edition"
        ' "D" is the trial edition, which shows the not-activated message instead of the stored
        ' code.
        If Version_Pro_Home = "D" Then
            lblCodeActivation.Text = ml_string(8, "Non activée!")
        Else
            lblCodeActivation.Text = CodeActivation
        End If
    End Sub

End Class
