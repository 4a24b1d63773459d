' Stand-in for DevExpress XtraReports (not available here): the report model the designers build,
' CreateDocument lays the bands out on pages (PrintingSystem.Pages: the placed controls with their final text).
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports DevExpress.XtraPrinting

Namespace DevExpress.XtraReports.UI

    Public Enum SummaryFunc
        Sum
    End Enum

    Public Enum SummaryRunning
        None
        Group
    End Enum

    Public Class XRSummary
        Public Property Func As SummaryFunc
        Public Property Running As SummaryRunning
        Public Property FormatString As String
    End Class

    Public Class XRBinding
        Public Property PropertyName As String
        Public Property DataMember As String
        Public Property FormatString As String

        Public Sub New(ByVal propertyName As String, ByVal dataSource As Object, ByVal dataMember As String)
            Me.PropertyName = propertyName
            Me.DataMember = dataMember
        End Sub
    End Class

    Public Class GroupField
        Public Property FieldName As String
    End Class

    Public Class StylePriority
        Public UseFont, UseForeColor, UseTextAlignment, UseBorderColor, UseBorders As Boolean
    End Class

    Public Class XRControl
        Public Property Name As String
        Public Property Location As Point
        Public Property Size As Size
        Public Property Text As String = ""
        Public Property Font As Font = New Font("Arial", 9.0F)
        Public Property Visible As Boolean = True
        Public Property Borders As BorderSide
        Public Property Padding As PaddingInfo
        Public ReadOnly Property StylePriority As New StylePriority
        Public ReadOnly Property DataBindings As New List(Of XRBinding)

        Public ReadOnly Property Bounds As Rectangle
            Get
                Return New Rectangle(Location, Size)
            End Get
        End Property

        ' Copy of the control at its place on the page, its bindings resolved from the row (or the group's rows).
        Friend Function Place(ByVal x As Integer, ByVal y As Integer, ByVal grp As List(Of DataRow), ByVal row As DataRow) As XRControl
            Dim c As XRControl = DirectCast(MemberwiseClone(), XRControl)
            c.Location = New Point(x + Location.X, y + Location.Y)
            If row IsNot Nothing Then
                For Each b As XRBinding In DataBindings
                    CallByName(c, b.PropertyName, CallType.Let, Value(b, grp, row))
                Next
            End If
            Return c
        End Function

        Protected Overridable Function Value(ByVal b As XRBinding, ByVal grp As List(Of DataRow), ByVal row As DataRow) As String
            If String.IsNullOrEmpty(b.FormatString) Then Return row(b.DataMember).ToString()
            Return String.Format(b.FormatString, row(b.DataMember))
        End Function

        Friend Overridable Sub Draw(ByVal g As Graphics)
            Dim r As Rectangle = Bounds
            If (Borders And BorderSide.Left) <> 0 Then g.DrawLine(Pens.Black, r.Left, r.Top, r.Left, r.Bottom)
            If (Borders And BorderSide.Top) <> 0 Then g.DrawLine(Pens.Black, r.Left, r.Top, r.Right, r.Top)
            If (Borders And BorderSide.Right) <> 0 Then g.DrawLine(Pens.Black, r.Right, r.Top, r.Right, r.Bottom)
            If (Borders And BorderSide.Bottom) <> 0 Then g.DrawLine(Pens.Black, r.Left, r.Bottom, r.Right, r.Bottom)
        End Sub
    End Class

    Public Class XRLabel
        Inherits XRControl
        Public Property Multiline As Boolean
        Public ReadOnly Property Summary As New XRSummary

        Protected Overrides Function Value(ByVal b As XRBinding, ByVal grp As List(Of DataRow), ByVal row As DataRow) As String
            If Summary.Running = SummaryRunning.None Then Return MyBase.Value(b, grp, row)
            Dim s As Decimal = 0
            For Each r As DataRow In grp
                If Not IsDBNull(r(b.DataMember)) Then s += CDec(r(b.DataMember))
            Next
            Return String.Format(If(Summary.FormatString, If(b.FormatString, "{0}")), s)
        End Function

        Friend Overrides Sub Draw(ByVal g As Graphics)
            MyBase.Draw(g)
            Dim r As New RectangleF(Location.X + Padding.Left, Location.Y + Padding.Top, Size.Width - Padding.Left - Padding.Right, Size.Height - Padding.Top - Padding.Bottom)
            ' Font sized to the hundredths of an inch the page is in, whatever transform g has.
            Using f As New StringFormat(If(Multiline, 0, StringFormatFlags.NoWrap)), ft As New Font(Font.FontFamily, Font.Size * Font.GetHeight(100.0F) / Font.GetHeight(g), Font.Style)
                f.Trimming = StringTrimming.EllipsisCharacter
                g.DrawString(Text, ft, Brushes.Black, r, f)
            End Using
        End Sub
    End Class

    Public Class XRPageInfo
        Inherits XRLabel
        Public Property PageInfo As PageInfo
        Public Property Format As String
    End Class

    Public Class XRLine
        Inherits XRControl

        Friend Overrides Sub Draw(ByVal g As Graphics)
            Dim y As Integer = Location.Y + Size.Height \ 2
            g.DrawLine(Pens.Black, Location.X, y, Location.X + Size.Width, y)
        End Sub
    End Class

    Public Class XRPictureBox
        Inherits XRControl
        Public Property Sizing As ImageSizeMode
        Public Property ImageUrl As String

        Friend Overrides Sub Draw(ByVal g As Graphics)
            MyBase.Draw(g)
            If Not IO.File.Exists(ImageUrl) Then Return
            Using img As Image = Image.FromFile(ImageUrl)
                Dim k As Single = Math.Min(Size.Width / img.Width, Size.Height / img.Height)
                g.DrawImage(img, Location.X + (Size.Width - img.Width * k) / 2, Location.Y + (Size.Height - img.Height * k) / 2, img.Width * k, img.Height * k)
            End Using
        End Sub
    End Class

    Public MustInherit Class Band
        Public Property Name As String
        Public Property Height As Integer
        Public Property Padding As PaddingInfo
        Public Property KeepTogether As Boolean
        Public ReadOnly Property Controls As New List(Of XRControl)
    End Class

    Public Class DetailBand
        Inherits Band
    End Class

    Public Class TopMarginBand
        Inherits Band
    End Class

    Public Class BottomMarginBand
        Inherits Band
    End Class

    Public Class ReportHeaderBand
        Inherits Band
    End Class

    Public Class PageFooterBand
        Inherits Band
    End Class

    Public Class GroupHeaderBand
        Inherits Band
        Public ReadOnly Property GroupFields As New List(Of GroupField)
    End Class

    Public Class GroupFooterBand
        Inherits Band
    End Class

    Public Class XtraReport
        Inherits Component
        Implements ISupportInitialize

        Public ReadOnly Property Bands As New List(Of Band)
        Public ReadOnly Property PrintingSystem As New PrintingSystem
        Public Property DataSource As Object
        Public Property Landscape As Boolean
        Public Property Margins As New Margins(100, 100, 100, 100)
        Public Property PageWidth As Integer = 850
        Public Property PageHeight As Integer = 1100
        Public Property PrintOnEmptyDataSource As Boolean = True
        Public Property Version As String

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ' Report header once; per group (rows sorted by the group fields): header, detail per row, footer; page footer on each page.
        Public Sub CreateDocument()
            Dim pages As List(Of List(Of XRControl)) = PrintingSystem.Pages
            pages.Clear()
            PrintingSystem.PageSize = New Size(PageWidth, PageHeight)
            PrintingSystem.Landscape = Landscape
            Dim rows As New List(Of DataRow)
            If DataSource IsNot Nothing Then rows.AddRange(CType(DataSource, DataTable).Rows.Cast(Of DataRow)())
            If rows.Count = 0 AndAlso Not PrintOnEmptyDataSource Then Return
            Dim gh As GroupHeaderBand = Bands.OfType(Of GroupHeaderBand)().FirstOrDefault()
            Dim fields As New List(Of String)
            If gh IsNot Nothing Then fields.AddRange(gh.GroupFields.Select(Function(f) f.FieldName))
            Dim key As Func(Of DataRow, String) = Function(r) String.Join(ChrW(1), fields.Select(Function(f) r(f).ToString()))
            rows = rows.OrderBy(key, StringComparer.CurrentCulture).ToList()
            Dim foot As PageFooterBand = Bands.OfType(Of PageFooterBand)().FirstOrDefault()
            Dim bottom As Integer = PageHeight - Margins.Bottom - If(foot Is Nothing, 0, foot.Height)
            Dim page As List(Of XRControl) = Nothing
            Dim y As Integer
            Dim put As Action(Of Band, List(Of DataRow), DataRow) =
                Sub(b, grp, row)
                    If b Is Nothing Then Return
                    If page Is Nothing OrElse y + b.Height > bottom Then
                        page = New List(Of XRControl)
                        pages.Add(page)
                        y = Margins.Top
                    End If
                    For Each c As XRControl In b.Controls
                        If c.Visible Then page.Add(c.Place(Margins.Left, y, grp, row))
                    Next
                    y += b.Height
                End Sub
            put(Bands.OfType(Of ReportHeaderBand)().FirstOrDefault(), rows, rows.FirstOrDefault())
            Dim i As Integer = 0
            Do
                Dim grp As New List(Of DataRow)
                Do While i < rows.Count AndAlso (grp.Count = 0 OrElse key(rows(i)) = key(grp(0)))
                    grp.Add(rows(i))
                    i += 1
                Loop
                put(gh, grp, grp.FirstOrDefault())
                For Each r As DataRow In grp
                    put(Bands.OfType(Of DetailBand)().FirstOrDefault(), grp, r)
                Next
                put(Bands.OfType(Of GroupFooterBand)().FirstOrDefault(), grp, grp.LastOrDefault())
            Loop While i < rows.Count
            If foot Is Nothing Then Return
            For n As Integer = 0 To pages.Count - 1
                For Each c As XRControl In foot.Controls
                    If c.Visible Then pages(n).Add(c.Place(Margins.Left, bottom, Nothing, Nothing))
                Next
            Next
            For n As Integer = 0 To pages.Count - 1
                For Each p As XRPageInfo In pages(n).OfType(Of XRPageInfo)()
                    If p.PageInfo = PageInfo.DateTime Then
                        p.Text = String.Format(If(p.Format, "{0:d}"), Now)
                    Else
                        p.Text = String.Format(If(p.Format, "{0} / {1}"), n + 1, pages.Count)
                    End If
                Next
            Next
        End Sub

        Public Sub ShowPreview()
            CreateDocument()
            Dim f As New Form With {.Text = "Aperçu", .Size = New Size(1000, 750), .StartPosition = FormStartPosition.CenterScreen}
            f.Controls.Add(New DevExpress.XtraPrinting.Control.PrintControl With {.Dock = DockStyle.Fill, .PrintingSystem = PrintingSystem})
            f.Show()
        End Sub

        Public Sub PrintDialog()
            CreateDocument()
            If PrintingSystem.Pages.Count = 0 Then Return
            Using doc As PrintDocument = PrintingSystem.Document(), dlg As New System.Windows.Forms.PrintDialog With {.Document = doc, .UseEXDialog = True}
                ' A failed print (e.g. no printer installed) is shown in a message box, as the library does; the program goes on.
                If dlg.ShowDialog() = DialogResult.OK Then
                    Try
                        doc.Print()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            End Using
        End Sub
    End Class
End Namespace
