' Routes keyboard and mouse events of the main form and its iGridCON grid: form keys go to the
' FormKeyDown and FormKeyUp helpers with the CON search fields, and key or click releases on the
' grid call RefreshFeuille.
Imports MySql.Data.MySqlClient
Imports TenTec.Windows.iGridLib
Imports DevExpress.XtraReports.UI

Partial Public Class Frm_Main
    Private Sub Frm_Main_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' KeyData includes modifiers, so only a bare Enter is skipped, while Shift+Enter or
        ' Ctrl+Enter still reach FormKeyDown.
        If e.KeyData <> Keys.Enter Then
            FormKeyDown(Controls, NB_ChampsRechercheCON, sMemChampsRechercheCON)
        End If
    End Sub

    Private Sub Frm_Main_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ' The grid is refreshed only when FormKeyUp returns True.
        If FormKeyUp(Controls, NB_ChampsRechercheCON, sMemChampsRechercheCON) Then
            RefreshIGridCON(False, False, False, True, 0, 0, False)
        End If
    End Sub

    Private Sub iGridCON_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles iGridCON.KeyUp
        RefreshFeuille()
    End Sub

    Private Sub iGridCON_CellMouseUp(ByVal sender As Object, ByVal e As TenTec.Windows.iGridLib.iGCellMouseUpEventArgs) Handles iGridCON.CellMouseUp
        RefreshFeuille()
    End Sub

End Class
