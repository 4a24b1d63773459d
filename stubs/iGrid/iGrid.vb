' Stand-in for 10Tec iGrid (not available here): a Control holding a WinForms DataGridView that
' draws, scrolls, resizes and selects, with the row/column/cell model the program's callers use.
Namespace TenTec.Windows.iGridLib

    Public Enum iGMatchRule : StartsWith : Contains : End Enum
    Public Enum iGSearchAsTypeMode : None : NextMatch : Filter : NextResult : End Enum
    Public Enum iGSelectionMode : One : MultiExtended : End Enum
    Public Enum iGRowSelectionInCellModeTypes : DisplayCell : MultipleRows : End Enum
    Public Enum iGRowType : Normal : AutoGroupRow : End Enum
    Public Enum iGActions : DeselectAll : End Enum
    Public Enum iGContentAlignment
        MiddleLeft = DataGridViewContentAlignment.MiddleLeft
        MiddleCenter = DataGridViewContentAlignment.MiddleCenter
        MiddleRight = DataGridViewContentAlignment.MiddleRight
    End Enum

    Public Class iGCellMouseUpEventArgs : Inherits EventArgs
        Public ReadOnly RowIndex, ColIndex As Integer, Button As MouseButtons
        Public Sub New(r As Integer, c As Integer, b As MouseButtons)
            RowIndex = r : ColIndex = c : Button = b
        End Sub
    End Class
    Public Class iGCellMouseDownEventArgs : Inherits iGCellMouseUpEventArgs
        Public Sub New(r As Integer, c As Integer, b As MouseButtons)
            MyBase.New(r, c, b)
        End Sub
    End Class
    Public Class iGCellDoubleClickEventArgs : Inherits iGCellMouseUpEventArgs
        Public Sub New(r As Integer, c As Integer)
            MyBase.New(r, c, MouseButtons.Left)
        End Sub
    End Class
    Public Class iGColWidthEventArgs : Inherits EventArgs
        Public ReadOnly ColIndex As Integer
        Public Sub New(c As Integer)
            ColIndex = c
        End Sub
    End Class

    ''' <summary>
    ''' These settings are only stored and nothing reads them, so typing in this grid does not
    ''' search, unlike iGrid, whose search-as-type feature finds or filters rows by the keys the
    ''' user types.
    ''' </summary>
    Public Class iGSearchAsType
        Public Property Mode As iGSearchAsTypeMode
        Public Property MatchRule As iGMatchRule
        Public Property SearchCol As iGCol
        Public Property DisplayKeyboardHint As Boolean
    End Class

    ''' <summary>
    ''' The colour is only stored and no tree lines are drawn, unlike iGrid, which draws them in its
    ''' tree and group rows.
    ''' </summary>
    Public Class iGTreeLines
        Public Property Color As Color
    End Class

    Public Class iGGroupObject
        Friend Keys As New List(Of String)
        Public Sub Add(key As String)
            If Not Keys.Contains(key, StringComparer.OrdinalIgnoreCase) Then Keys.Add(key)
        End Sub
    End Class

    Public Class iGHeader
        Friend G As DataGridView
        Public Property Height As Integer
            Get
                Return G.ColumnHeadersHeight
            End Get
            Set(value As Integer)
                If value > 0 Then G.ColumnHeadersHeight = value
            End Set
        End Property
        Public ReadOnly Property Cells(row As Integer, col As Integer) As iGColHdr
            Get
                Return New iGColHdr With {.C = G.Columns(col)}
            End Get
        End Property
    End Class

    Public Class iGColHdr
        Friend C As DataGridViewColumn
        Public Property Value As Object
            Get
                Return C.HeaderText
            End Get
            Set(v As Object)
                C.HeaderText = If(v Is Nothing, "", v.ToString)
            End Set
        End Property
    End Class

    Public Class iGCellStyle
        Friend Col As iGCol
        Private sFmt As String
        Public Property FormatString As String
            Get
                Return sFmt
            End Get
            Set(value As String)
                sFmt = value : Col.Grid.RefreshCol(Col.C.Index)
            End Set
        End Property
        Public Property TextAlign As iGContentAlignment
            Get
                Return CType(Col.C.DefaultCellStyle.Alignment, iGContentAlignment)
            End Get
            Set(value As iGContentAlignment)
                Col.C.DefaultCellStyle.Alignment = CType(value, DataGridViewContentAlignment)
            End Set
        End Property
    End Class

    Public Class iGCol
        Friend Grid As iGrid, C As DataGridViewColumn
        Public ReadOnly Property Key As String
        Public ReadOnly Property CellStyle As New iGCellStyle
        Friend Sub New(g As iGrid, c As DataGridViewColumn)
            Grid = g : Me.C = c : Key = c.Name : CellStyle.Col = Me
        End Sub
        Public Property Width As Integer
            Get
                Return C.Width
            End Get
            Set(value As Integer)
                Grid.SettingW = True : C.Width = Math.Max(value, C.MinimumWidth) : Grid.SettingW = False
            End Set
        End Property
        Public Property Visible As Boolean
            Get
                Return C.Visible
            End Get
            Set(value As Boolean)
                C.Visible = value
            End Set
        End Property
    End Class

    Public Class iGColCollection
        Friend L As New List(Of iGCol)
        Public ReadOnly Property Count As Integer
            Get
                Return L.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(index As Integer) As iGCol
            Get
                Return L(index)
            End Get
        End Property
    End Class

    Public Class iGCell
        Friend R As iGRow, C As Integer
        Public Property Value As Object
            Get
                Return R.Vals(C)
            End Get
            Set(v As Object)
                R.Vals(C) = v
                If R.Type = iGRowType.Normal Then R.Grid.G.Rows(R.Idx).Cells(C).Value = R.Grid.CellText(R, C)
            End Set
        End Property
        Public Property BackColor As Color
            Get
                Return R.Back(C)
            End Get
            Set(v As Color)
                R.Back(C) = v : R.Grid.G.Rows(R.Idx).Cells(C).Style.BackColor = v
            End Set
        End Property
    End Class

    Public Class iGCellCollection
        Friend R As iGRow
        Default Public ReadOnly Property Item(index As Integer) As iGCell
            Get
                If index < 0 OrElse index >= R.Vals.Length Then Throw New ArgumentOutOfRangeException("index")
                Return New iGCell With {.R = R, .C = index}
            End Get
        End Property
        Default Public ReadOnly Property Item(key As String) As iGCell
            Get
                Return Item(R.Grid.ColIndex(key))
            End Get
        End Property
    End Class

    Public Class iGRow
        Friend Grid As iGrid, Vals() As Object, Back() As Color, RowBack As Color, Text As String, Idx As Integer
        Public ReadOnly Property Type As iGRowType
        Public ReadOnly Property Cells As New iGCellCollection
        Friend Sub New(g As iGrid, vals() As Object, t As iGRowType, text As String)
            Grid = g : Me.Vals = vals : Type = t : Me.Text = text : Cells.R = Me
            ReDim Back(vals.Length - 1)
        End Sub
        Public ReadOnly Property Index As Integer
            Get
                Return Idx
            End Get
        End Property
        Public Property Selected As Boolean
            Get
                Return Grid.G.Rows(Idx).Selected
            End Get
            Set(value As Boolean)
                Grid.SelectRow(Idx, value)
            End Set
        End Property
        Public Property BackColor As Color
            Get
                Return RowBack
            End Get
            Set(value As Color)
                RowBack = value : Grid.G.Rows(Idx).DefaultCellStyle.BackColor = value
            End Set
        End Property
        Public Sub EnsureVisible()
            Grid.G.PutSel(Grid.G.KeepSel(), Idx)
        End Sub
    End Class

    Public Class iGRowCollection
        Friend L As New List(Of iGRow)
        Public ReadOnly Property Count As Integer
            Get
                Return L.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(index As Integer) As iGRow
            Get
                Return L(index)
            End Get
        End Property
    End Class

    ' DataGridView re-selects its first row when its handle is created (a tab page shown later,
    ' under Mono also on binding context changes); the grid's selection is kept instead.
    Friend Class iGView : Inherits DataGridView
        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            Dim s = KeepSel() : MyBase.OnHandleCreated(e) : PutSel(s, If(s.Count > 0, s(0), -1))
        End Sub
        Protected Overrides Sub OnBindingContextChanged(e As EventArgs)
            Dim s = KeepSel() : MyBase.OnBindingContextChanged(e) : PutSel(s, If(s.Count > 0, s(0), -1))
        End Sub
        Friend Function KeepSel() As List(Of Integer)
            Return SelectedRows.Cast(Of DataGridViewRow).Select(Function(r) r.Index).OrderBy(Function(i) i).ToList
        End Function
        ' Makes row cur the current (scrolled-to) row, then restores selection s.
        Friend Sub PutSel(s As List(Of Integer), cur As Integer)
            Dim gc = Columns.Cast(Of DataGridViewColumn).FirstOrDefault(Function(c) c.Visible)
            ' (Mono fails to move the current cell while no whole row is displayed.)
            If cur >= 0 AndAlso gc IsNot Nothing AndAlso DisplayedRowCount(False) > 0 Then CurrentCell = Rows(cur).Cells(gc.Index)
            ClearSelection()
            For Each i In s : Rows(i).Selected = True : Next
        End Sub
    End Class

    Public Class iGrid
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Friend WithEvents G As New iGView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
            .AllowUserToDeleteRows = False, .AllowUserToResizeRows = False, .RowHeadersVisible = False,
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .BackgroundColor = SystemColors.Window}
        Private WithEvents Footer As New Panel With {.Dock = DockStyle.Bottom, .Height = 22, .Visible = False}
        Private KeyMap As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
        Private SubCols() As Integer = {}, SubInCells As Boolean, Tot As New Dictionary(Of Integer, String)
        Private Bold As Font
        Friend SettingW As Boolean

        Public ReadOnly Property Cols As New iGColCollection
        Public ReadOnly Property Rows As New iGRowCollection
        Public ReadOnly Property Header As New iGHeader
        Public ReadOnly Property SearchAsType As New iGSearchAsType
        Public ReadOnly Property TreeLines As New iGTreeLines
        Public ReadOnly Property GroupObject As New iGGroupObject
        Public Property RowSelectionInCellMode As iGRowSelectionInCellModeTypes

        Public Event CellMouseUp As EventHandler(Of iGCellMouseUpEventArgs)
        Public Event CellMouseDown As EventHandler(Of iGCellMouseDownEventArgs)
        Public Event CellDoubleClick As EventHandler(Of iGCellDoubleClickEventArgs)
        Public Event ColWidthEndChange As EventHandler(Of iGColWidthEventArgs)

        Public Sub New()
            Header.G = G
            Controls.Add(G)
            Controls.Add(Footer)
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        Public Property [ReadOnly] As Boolean
            Get
                Return G.ReadOnly
            End Get
            Set(value As Boolean)
                G.ReadOnly = value
            End Set
        End Property
        Public Property RowMode As Boolean
            Get
                Return G.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            End Get
            Set(value As Boolean)
                G.SelectionMode = If(value, DataGridViewSelectionMode.FullRowSelect, DataGridViewSelectionMode.CellSelect)
            End Set
        End Property
        Public Property SelectionMode As iGSelectionMode
            Get
                Return If(G.MultiSelect, iGSelectionMode.MultiExtended, iGSelectionMode.One)
            End Get
            Set(value As iGSelectionMode)
                G.MultiSelect = (value = iGSelectionMode.MultiExtended)
            End Set
        End Property
        ''' <summary>
        ''' This colour and the fore colour below go to the DataGridView's selection style, which
        ''' applies whether or not the grid has focus; in iGrid they apply only while the grid is
        ''' unfocused.
        ''' </summary>
        Public Property SelCellsBackColorNoFocus As Color
            Get
                Return G.DefaultCellStyle.SelectionBackColor
            End Get
            Set(value As Color)
                G.DefaultCellStyle.SelectionBackColor = value
            End Set
        End Property
        Public Property SelCellsForeColorNoFocus As Color
            Get
                Return G.DefaultCellStyle.SelectionForeColor
            End Get
            Set(value As Color)
                G.DefaultCellStyle.SelectionForeColor = value
            End Set
        End Property

        Public ReadOnly Property SelectedRows As iGRowCollection
            Get
                Dim c As New iGRowCollection
                For Each dr As DataGridViewRow In G.SelectedRows
                    c.L.Add(Rows.L(dr.Index))
                Next
                c.L.Sort(Function(a, b) a.Idx.CompareTo(b.Idx))
                Return c
            End Get
        End Property

        Public Sub FillWithData(dt As DataTable)
            G.Rows.Clear() : G.Columns.Clear() : Cols.L.Clear() : Rows.L.Clear() : KeyMap.Clear()
            For Each dc As DataColumn In dt.Columns
                Dim gc As New DataGridViewTextBoxColumn With {.Name = dc.ColumnName, .HeaderText = dc.ColumnName, .SortMode = DataGridViewColumnSortMode.NotSortable}
                G.Columns.Add(gc)
                Cols.L.Add(New iGCol(Me, gc))
                If Not KeyMap.ContainsKey(dc.ColumnName) Then KeyMap.Add(dc.ColumnName, gc.Index)
            Next
            For Each dr As DataRow In dt.Rows
                Rows.L.Add(New iGRow(Me, dr.ItemArray, iGRowType.Normal, Nothing))
            Next
            Render(New List(Of iGRow))
        End Sub

        Public Sub Group()
            Dim sel = SelectedRows.L.FindAll(Function(r) r.Type = iGRowType.Normal)
            Dim data = Rows.L.FindAll(Function(r) r.Type = iGRowType.Normal)
            Dim ks = GroupObject.Keys.Select(AddressOf ColIndex).ToArray
            Rows.L.Clear()
            Dim prev As String = Nothing
            For Each r In data.OrderBy(Function(x) x, Comparer(Of iGRow).Create(Function(a, b) CompareRows(a, b, ks)))
                If ks.Length > 0 Then
                    Dim t = String.Join(" / ", ks.Select(Function(k) Fmt(r.Vals(k), Cols(k).CellStyle.FormatString)))
                    If prev Is Nothing OrElse t <> prev Then
                        Dim v(Cols.Count - 1) As Object
                        For i = 0 To v.Length - 1 : v(i) = DBNull.Value : Next
                        Rows.L.Add(New iGRow(Me, v, iGRowType.AutoGroupRow, t))
                        prev = t
                    End If
                End If
                Rows.L.Add(r)
            Next
            Render(sel)
        End Sub

        Public Sub PerformAction(action As iGActions)
            If action = iGActions.DeselectAll Then G.ClearSelection()
        End Sub

        Friend Function ColIndex(key As String) As Integer
            Dim i As Integer
            If Not KeyMap.TryGetValue(key, i) Then Throw New ArgumentException("Unknown column key: " & key)
            Return i
        End Function

        Private Shared Function CompareRows(a As iGRow, b As iGRow, ks() As Integer) As Integer
            For Each k In ks
                Dim x = a.Vals(k), y = b.Vals(k), n As Integer
                If IsDBNull(x) OrElse IsDBNull(y) Then
                    n = IsDBNull(y).CompareTo(IsDBNull(x))
                ElseIf x.GetType Is y.GetType AndAlso TypeOf x Is IComparable Then
                    n = CType(x, IComparable).CompareTo(y)
                Else
                    n = String.Compare(x.ToString, y.ToString)
                End If
                If n <> 0 Then Return n
            Next
            Return 0
        End Function

        Friend Shared Function Fmt(v As Object, f As String) As String
            If v Is Nothing OrElse IsDBNull(v) Then Return ""
            If String.IsNullOrEmpty(f) Then Return v.ToString
            Try
                Return String.Format(f, v)
            Catch
                Return v.ToString
            End Try
        End Function

        Friend Function CellText(r As iGRow, c As Integer) As String
            Return If(r.Type = iGRowType.Normal, Fmt(r.Vals(c), Cols(c).CellStyle.FormatString), "")
        End Function

        Private Sub Render(sel As List(Of iGRow))
            If Bold Is Nothing Then Bold = New Font(G.Font, FontStyle.Bold)
            G.Rows.Clear()
            Dim a(Rows.Count - 1) As DataGridViewRow
            For i = 0 To a.Length - 1
                Dim r = Rows.L(i), dr As New DataGridViewRow
                r.Idx = i
                dr.CreateCells(G)
                For c = 0 To Cols.Count - 1
                    dr.Cells(c).Value = CellText(r, c)
                    If Not r.Back(c).IsEmpty Then dr.Cells(c).Style.BackColor = r.Back(c)
                Next
                If r.Type <> iGRowType.Normal Then
                    dr.DefaultCellStyle.Font = Bold
                    dr.DefaultCellStyle.BackColor = SystemColors.Control
                ElseIf Not r.RowBack.IsEmpty Then
                    dr.DefaultCellStyle.BackColor = r.RowBack
                End If
                a(i) = dr
            Next
            G.Rows.AddRange(a)
            G.ClearSelection()
            For Each r In sel
                G.Rows(r.Idx).Selected = True
            Next
            UpdateSums()
        End Sub

        Friend Sub RefreshCol(c As Integer)
            For Each r In Rows.L
                If r.Type = iGRowType.Normal Then G.Rows(r.Idx).Cells(c).Value = CellText(r, c)
            Next
            UpdateSums()
        End Sub

        Friend Sub SelectRow(i As Integer, v As Boolean)
            If v AndAlso G.SelectedRows.Count = 0 Then G.PutSel(New List(Of Integer) From {i}, i) Else G.Rows(i).Selected = v
        End Sub

        Friend Sub SetSubtotals(cols() As Integer, inCells As Boolean)
            SubCols = cols : SubInCells = inCells : UpdateSums()
        End Sub

        ' Sums of the subtotal columns: per group in the group row's cells, overall in the footer.
        Private Sub UpdateSums()
            Tot.Clear()
            For Each r In Rows.L
                If r.Type <> iGRowType.Normal Then
                    For c = 0 To Cols.Count - 1 : G.Rows(r.Idx).Cells(c).Value = "" : Next
                End If
            Next
            For Each c In SubCols.Where(Function(x) x >= 0 AndAlso x < Cols.Count).Distinct
                Dim f = Cols(c).CellStyle.FormatString, s = 0D, gs = 0D, any = False, gAny = False
                Dim grp As iGRow = Nothing
                For Each r In Rows.L.Concat({Nothing})
                    If r Is Nothing OrElse r.Type <> iGRowType.Normal Then
                        If grp IsNot Nothing AndAlso gAny AndAlso SubInCells Then G.Rows(grp.Idx).Cells(c).Value = Fmt(gs, f)
                        grp = r : gs = 0 : gAny = False
                    ElseIf IsNum(r.Vals(c)) Then
                        s += Convert.ToDecimal(r.Vals(c)) : gs += Convert.ToDecimal(r.Vals(c)) : any = True : gAny = True
                    End If
                Next
                If any Then Tot(c) = Fmt(s, f)
            Next
            Footer.Visible = Tot.Count > 0
            Footer.Invalidate()
        End Sub

        Private Shared Function IsNum(v As Object) As Boolean
            If v Is Nothing Then Return False
            Dim t = System.Type.GetTypeCode(v.GetType)
            Return t >= TypeCode.SByte AndAlso t <= TypeCode.Decimal
        End Function

        Private Sub Footer_Paint(sender As Object, e As PaintEventArgs) Handles Footer.Paint
            For Each kv In Tot
                Dim rc = G.GetColumnDisplayRectangle(kv.Key, False)
                If rc.Width > 0 Then TextRenderer.DrawText(e.Graphics, kv.Value, Bold, New Rectangle(rc.X, 0, rc.Width - 2, Footer.Height),
                    ForeColor, TextFormatFlags.Right Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
            Next
        End Sub

        Private Sub G_RowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs) Handles G.RowPostPaint
            If e.RowIndex < Rows.Count AndAlso Rows.L(e.RowIndex).Type <> iGRowType.Normal Then
                TextRenderer.DrawText(e.Graphics, Rows.L(e.RowIndex).Text, Bold, New Point(e.RowBounds.X + 4, e.RowBounds.Y + 3), ForeColor)
            End If
        End Sub

        Private Sub G_Scroll(sender As Object, e As ScrollEventArgs) Handles G.Scroll
            Footer.Invalidate()
        End Sub

        Private Sub G_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles G.ColumnWidthChanged
            Footer.Invalidate()
            If Not SettingW Then RaiseEvent ColWidthEndChange(Me, New iGColWidthEventArgs(e.Column.Index))
        End Sub

        Private Sub G_MouseUp(sender As Object, e As MouseEventArgs) Handles G.MouseUp
            OnMouseUp(e)
        End Sub

        Private Sub G_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles G.CellMouseDown
            If e.RowIndex >= 0 Then RaiseEvent CellMouseDown(Me, New iGCellMouseDownEventArgs(e.RowIndex, e.ColumnIndex, e.Button))
        End Sub

        Private Sub G_CellMouseUp(sender As Object, e As DataGridViewCellMouseEventArgs) Handles G.CellMouseUp
            If e.RowIndex >= 0 Then RaiseEvent CellMouseUp(Me, New iGCellMouseUpEventArgs(e.RowIndex, e.ColumnIndex, e.Button))
        End Sub

        Private Sub G_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles G.CellDoubleClick
            If e.RowIndex >= 0 Then RaiseEvent CellDoubleClick(Me, New iGCellDoubleClickEventArgs(e.RowIndex, e.ColumnIndex))
        End Sub

        Private Sub G_KeyUp(sender As Object, e As KeyEventArgs) Handles G.KeyUp
            OnKeyUp(e)
        End Sub

        Private Sub G_Click(sender As Object, e As EventArgs) Handles G.Click
            OnClick(e)
        End Sub

    End Class

End Namespace

' 10Tec ships its subtotal manager as source in the global namespace.
Public Class iGSubtotalManager
    Public Shared Property ShowSubtotalsInCells As Boolean
    Public Shared Sub HideSubtotals(grid As TenTec.Windows.iGridLib.iGrid)
        grid.SetSubtotals(New Integer() {}, False)
    End Sub
    Public Shared Sub ShowSubtotals(grid As TenTec.Windows.iGridLib.iGrid, ParamArray cols() As Integer)
        grid.SetSubtotals(cols, ShowSubtotalsInCells)
    End Sub
End Class
