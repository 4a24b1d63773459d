''' <summary>
''' Sends the identification code and the typed activation code to ServiceActivation. When the
''' service returns an edition, the code, that edition and a fixed rcACTION value are written to
''' REGLESCOMPIL, and Version_Pro_Home is updated. Each time the form is shown, it reloads
''' rcZalteLinID into the label and clears the input.
''' </summary>
Public Class Frm_Activation

    ''' <summary>
    ''' Only the maker's licence service decides. An accepted code is saved with the edition it
    ''' unlocks; a refused one changes nothing and answers False.
    ''' </summary>
    Public Shared Function ActiverCode(ByVal sCodeIdentification As String, ByVal sCode As String) As Boolean
        Dim sEdition As String = ServiceActivation.Activer(sCodeIdentification, sCode)
        ' An empty edition means the code was refused. Returning before the UPDATE leaves the
        ' stored code, edition and rcACTION untouched.
        If sEdition = "" Then Return False
        ExecuteQueryValeurs("UPDATE REGLESCOMPIL SET rcCodeActivation = ?, rcVISION = ?, rcACTION = 'Poulet'", sCode, sEdition)
        Version_Pro_Home = sEdition
        Return True
    End Function

    Private Sub Frm_Activation_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible = True Then
            lblCodeIdentification.Text = RetUneValeurDBase("rcZalteLinID", "REGLESCOMPIL", "", "String")
            txtCodeActivation.Text = ""
        End If
    End Sub

    Private Sub btnActiver_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActiver.Click
        ' Only the typed code is trimmed; the identification label is sent as read from the
        ' database.
        If ActiverCode(lblCodeIdentification.Text, Trim(txtCodeActivation.Text)) Then
            Me.Close()
        Else
            MsgBox(ml_string(814, "Ce code d'activation est invalide!"), MsgBoxStyle.Exclamation, ml_string(378, "Attention!"))
        End If
    End Sub

    Private Sub btnAnnuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnuler.Click
        Me.Close()
    End Sub
End Class
