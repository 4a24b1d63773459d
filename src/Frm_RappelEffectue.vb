''' <summary>
''' Asks on which date the selected reminder(s) were done. The callers reset gbOKPressed, show
''' this dialog and, when OK was pressed, read DateEntretien to set crLastPerformed and count the
''' next due date from it. Closing only hides the dialog, so DateEntretien stays readable.
''' </summary>
Public Class Frm_RappelEffectue

    Public DateEntretien As Date = Date.Today

    Private Sub Frm_RappelEffectue_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' Each showing starts from today.
        If Me.Visible Then
            DateEntretien = Date.Today
            DateTimePicker1.Value = DateEntretien
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        DateEntretien = DateTimePicker1.Value.Date
        gbOKPressed = True
        Me.Close()
    End Sub

    Private Sub btnAnnuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnuler.Click
        gbOKPressed = False
        Me.Close()
    End Sub

End Class
