Imports System.Reflection
Imports TenTec.Windows.iGridLib

''' <summary>Grids (issue 3) as Frm_Main fills and reads them: grouping, hidden keys, selection, formats.</summary>
Public Class GridTests

    ''' <summary>The grid row of a contact, found through the hidden key column.</summary>
    Private Shared Function Ligne(ByVal g As iGrid, ByVal NoSeq As Integer) As Integer
        ' First throws if no Normal row carries that key, which makes a missing contact fail the
        ' test at once.
        Return Enumerable.Range(0, g.Rows.Count).First(Function(i) g.Rows(i).Type = iGRowType.Normal AndAlso NoSeq.Equals(CInt(g.Rows(i).Cells("ctNoSeq").Value)))
    End Function

    ''' <summary>A click on a row of the contact grid, as its CellMouseUp reaches Frm_Main.</summary>
    Private Shared Sub Cliquer(ByVal iRow As Integer)
        Dim f As Frm_Main = Defaut(Of Frm_Main)()
        GetType(Frm_Main).GetMethod("iGridCON_CellMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f.iGridCON, New iGCellMouseUpEventArgs(iRow, 4, MouseButtons.Left)})
    End Sub

    ''' <summary>
    ''' Deletes in SQL, bypassing the form, then refreshes so the grid drops the rows.
    ''' </summary>
    Private Shared Sub Supprimer(ByVal ParamArray NoSeq() As Integer)
        ExecuteQuery("DELETE FROM Contact WHERE ctNoSeq IN (" & String.Join(",", NoSeq) & ")")
        Defaut(Of Frm_Main).RefreshIGridCON(False, False, False, True, 0, 0, False)
    End Sub

    <Fact>
    Public Sub ContactGrid_GroupsByType_AndTheClickedRowFillsTheSheet()
        TestProgram.Demarrer()
        Ui(Sub()
               Dim f As Frm_Main = Defaut(Of Frm_Main)()
               Dim p As Integer = AjouterContact("GRILLEP", iType:=1)
               Dim d As Integer = AjouterContact("GRILLED", iType:=2)
               Try
                   f.RefreshIGridCON(False, False, False, True, 0, 0, False)
                   Dim g As iGrid = f.iGridCON
                   ' Column 19 holds the row key and stays hidden, which is what lets Ligne read
                   ' keys from the rows.
                   Assert.Equal("CTNOSEQ", g.Cols(19).Key)
                   Assert.False(g.Cols(19).Visible)
                   Dim groupes As New List(Of Object), oGroupe As Object = Nothing
                   ' Each non-Normal row is a group header with a DBNull type. Its group value is
                   ' read from the row below it. Because each group may appear only once, all rows
                   ' of a type must be contiguous under their header.
                   For i As Integer = 0 To g.Rows.Count - 1
                       If g.Rows(i).Type = iGRowType.Normal Then
                           Assert.Equal(oGroupe, g.Rows(i).Cells("TypeContact").Value)
                       Else
                           Assert.Equal(DBNull.Value, g.Rows(i).Cells("TypeContact").Value)
                           oGroupe = g.Rows(i + 1).Cells("TypeContact").Value
                           Assert.DoesNotContain(oGroupe, groupes)
                           groupes.Add(oGroupe)
                       End If
                   Next
                   Assert.Contains(sSTR_Prospect, groupes)
                   Assert.Contains(sSTR_Downline, groupes)

                   Dim iD As Integer = Ligne(g, d)
                   g.PerformAction(iGActions.DeselectAll)
                   g.Rows(iD).Selected = True
                   Cliquer(iD)
                   Assert.Equal(d, f.NoSeqEnCoursCON)
                   Assert.Equal("GRILLED", f.Lbl_Feuille2.Text)
                   ' The counter shows the grid index plus 1 against the total row count, group
                   ' rows included. For example, row 5 of 9 gives "… 6 … 9".
                   Assert.Equal(MLString.ml_string(393, "Enreg. ") & (iD + 1) & MLString.ml_string(394, " de ") & g.Rows.Count, f.lblRecCntCON.Text)
               Finally
                   Supprimer(p, d)
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub ContactGrid_SelectedRowsInGridOrder_AreTheOnesDeleted()
        TestProgram.Demarrer()
        Ui(Sub()
               Dim f As Frm_Main = Defaut(Of Frm_Main)()
               Dim a As Integer = AjouterContact("GRILLEA", iType:=1)
               Dim b As Integer = AjouterContact("GRILLEB", iType:=1)
               Dim c As Integer = AjouterContact("GRILLEC", iType:=1)
               Try
                   f.RefreshIGridCON(False, False, False, True, 0, 0, False)
                   Dim g As iGrid = f.iGridCON
                   Dim iA As Integer = Ligne(g, a), iC As Integer = Ligne(g, c)
                   g.PerformAction(iGActions.DeselectAll)
                   ' The lower row is selected last, so selection order differs from grid order.
                   g.Rows(Math.Max(iA, iC)).Selected = True
                   g.Rows(Math.Min(iA, iC)).Selected = True
                   Cliquer(Math.Min(iA, iC))
                   Dim n As Integer, t(,) As Integer = Nothing
                   ' The helper fills t(0, k) with row indexes and t(1, k) with keys. Both come in
                   ' grid order, whatever order the rows were selected in.
                   RemplirTabl_iTablSelectedRows(n, t, g, "ctNoSeq")
                   Assert.Equal(2, n)
                   Assert.Equal({Math.Min(iA, iC), Math.Max(iA, iC)}, {t(0, 0), t(0, 1)})
                   Assert.Equal(If(iA < iC, {a, c}, {c, a}), {t(1, 0), t(1, 1)})

                   ' Confirmations are accepted, so the delete goes through and removes both
                   ' selected rows, leaving only b.
                   bAccepterMessages = True
                   f.btnSupprimerCON.PerformClick()
                   Assert.Equal(b.ToString, CStr(Valeur("SELECT LIST(ctNoSeq) FROM Contact WHERE ctNoSeq IN (" & a & "," & b & "," & c & ")")))
               Finally
                   Supprimer(a, b, c)
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub OrdersGrid_FormatsCurrencyAndDate_AndLeavesNoDateBlank()
        TestProgram.Demarrer()
        Ui(Sub()
               Dim f As Frm_Main = Defaut(Of Frm_Main)()
               Dim c As Integer = AjouterContact("GRILLECOM", iType:=2)
               ' Only the first order has a date. The second has no date and a whole-number
               ' amount.
               ExecuteQuery("INSERT INTO Commandes (comDate, comNumero, comValeurTotale, comNoContact) VALUES ('2021-03-15', 'G1', 1234.5, " & c & ")")
               ExecuteQuery("INSERT INTO Commandes (comNumero, comValeurTotale, comNoContact) VALUES ('G2', 7, " & c & ")")
               Dim onglet As TabPage = f.TabControl1.SelectedTab
               Try
                   ' The orders tab is selected before the refresh that positions on c.
                   f.TabControl1.SelectedTab = f.tpCOM
                   f.RefreshIGridCON(False, False, False, True, 0, c, False)
                   Dim v As DataGridView = f.IGridCOM.Controls.OfType(Of DataGridView)().Single()
                   Dim textes = v.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells(0).Value & "|" & r.Cells(2).Value).ToList()
                   Assert.Equal(2, textes.Count)
                   ' The expected text uses the current culture's short-date and currency formats,
                   ' so it matches on any machine.
                   Assert.Contains(New Date(2021, 3, 15).ToString("d") & "|" & 1234.5D.ToString("c"), textes)
                   ' The undated order shows an empty date cell ahead of the separator.
                   Assert.Contains("|" & 7D.ToString("c"), textes)
               Finally
                   f.TabControl1.SelectedTab = onglet
                   ExecuteQuery("DELETE FROM Commandes WHERE comNoContact = " & c)
                   Supprimer(c)
               End Try
           End Sub)
    End Sub

End Class
