''' <summary>
''' Calls Module1's shared helpers directly and checks the SQL text they build, the database formats
''' they give numbers and dates, and how they read values from a calling window's fields. Pure
''' string checks run on their own. Tests that touch the database or controls first start the
''' program with TestProgram.Demarrer and do their work inside Ui. Changed thread culture and
''' inserted rows are put back in Finally blocks, because later tests share the same database.
''' </summary>
Public Class Module1Tests

    <Fact>
    Public Sub RetQuerySelonNoSeq_SelectsFieldsAndKeyOfOneRow()
        Dim champs() As String = {"ctNom1", "ctPrenom1"}
        ' The key column is appended after the requested fields. The count argument limits how
        ' many names from the array are used: with 0, only the key is selected even though two
        ' names are passed.
        Assert.Equal("SELECT ctNom1, ctPrenom1, ctNoSeq FROM Contact WHERE ctNoSeq = 5",
                     Module1.RetQuerySelonNoSeq(5, 2, champs, "Contact", "ctNoSeq"))
        Assert.Equal("SELECT ctNoSeq FROM Contact WHERE ctNoSeq = 7",
                     Module1.RetQuerySelonNoSeq(7, 0, champs, "Contact", "ctNoSeq"))
    End Sub

    <Fact>
    Public Sub RetQueryGridSelonRech_WithALimit_GivesARunnableFirebirdFirst()
        TestProgram.Demarrer()
        Ui(Sub()
               ' A limit of 2 produces Firebird's FIRST clause. Running the text through Valeur
               ' also checks that the database accepts it.
               Dim sReq As String = Module1.RetQueryGridSelonRech(1, {"ctNom1"}, "Contact", "ctNoSeq", 2)
               Assert.Equal("SELECT FIRST 2 ctNom1, ctNoSeq FROM Contact", sReq)
               Valeur(sReq)
           End Sub)
    End Sub

    <Fact>
    Public Sub ConvertNombreValide_SpaceGroupingDotDecimal_KeepsTheDecimalDot()
        ' InvariantCulture is read-only, so a clone is modified and installed, with space grouping
        ' and dot decimal. That keeps the result independent of the machine's culture, and Finally
        ' restores the original.
        Dim ancienne As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Dim c As Globalization.CultureInfo = CType(Globalization.CultureInfo.InvariantCulture.Clone(), Globalization.CultureInfo)
        c.NumberFormat.NumberGroupSeparator = " "
        c.NumberFormat.NumberDecimalSeparator = "."
        Threading.Thread.CurrentThread.CurrentCulture = c
        Try
            ' The three inputs mix the separators three ways: comma then dot, dot then comma, and
            ' space then comma. Each must come out as the same dot-decimal string with the
            ' grouping removed.
            Assert.Equal("1234.56", Module1.ConvertNombreValide("1,234.56"))
            Assert.Equal("1234.56", Module1.ConvertNombreValide("1.234,56"))
            Assert.Equal("1234.56", Module1.ConvertNombreValide("1 234,56"))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = ancienne
        End Try
    End Sub

    <Fact>
    Public Sub FormatDateDBase_TimeStyle_GivesTheTimeOfTheDate()
        ' The "t" style gives hours and minutes as a quoted literal, with no date part.
        Assert.Equal("'04:05'", Module1.FormatDateDBase(#1/2/2003 4:05:00 AM#, "t"))
    End Sub

    ''' <summary>A calling window for RemplirTabl_sValEnCoursChampsEditable: its fields, read late bound.</summary>
    Public Class Feuille
        ''' <summary>
        ''' The field names must match what the module reads late bound. Each array has one slot,
        ''' describing one date field edited in a masked box.
        ''' </summary>
        Public NB_ChampsEditable As Integer
        Public sTypeControleChampsEditable() As String = {"maskeditbox"}
        Public sTypeChampsEditable() As String = {"date"}
        Public sValEnCoursChampsEditable() As String = {""}
        ''' <summary>
        ''' The test fills this list with a box named MaskEditBox0, which matches editable field
        ''' index 0.
        ''' </summary>
        Public MaskEditBoxes As New List(Of MaskedTextBox)
    End Class

    <Fact>
    Public Sub RetListeValues_NoEditableValue_GivesAnEmptyList()
        Dim f As New Feuille
        Dim vide() As String = {}
        ' Each call passes either no values or only an image field, and each gets an empty string.
        ' Only the INSERT variant given one numeric value 5 returns "5", with no quotes.
        Assert.Equal("", Module1.RetListeValuesUPDATE(f, {"ctPhoto1"}, 1, 0, {"image"}, {""}, vide, vide))
        Assert.Equal("", Module1.RetListeValuesUPDATE(f, vide, 0, 0, vide, vide, vide, vide))
        Assert.Equal("", Module1.RetListeValuesUPDATE_GestionNULL(f, {"ctPhoto1"}, 1, 0, {"image"}, {""}, vide, vide))
        Assert.Equal("", Module1.RetListeValuesINSERT_GestionNULL(f, 0, 0, vide, vide, vide))
        Assert.Equal("5", Module1.RetListeValuesINSERT_GestionNULL(f, 1, 0, {"nombre"}, {"5"}, vide))
    End Sub

    <Fact>
    Public Sub RemplirTabl_EmptyMaskedDate_GivesNull()
        Ui(Sub()
               Dim f As New Feuille With {.NB_ChampsEditable = 1}
               Dim m As New MaskedTextBox With {.Name = "MaskEditBox0", .Mask = "00/00/0000"}
               f.MaskEditBoxes.Add(m)
               Module1.RemplirTabl_sValEnCoursChampsEditable(f)
               ' An empty masked date is stored as the literal NULL, not as a quoted empty string.
               Assert.Equal("NULL", f.sValEnCoursChampsEditable(0))
               ' With the mask removed and the text set to the date in the current culture's short
               ' format, the value is stored as a quoted literal with day, month and year
               ' separated by dots.
               m.Mask = ""
               m.Text = Format(#12/31/2003#, "d")
               Module1.RemplirTabl_sValEnCoursChampsEditable(f)
               Assert.Equal("'31.12.2003'", f.sValEnCoursChampsEditable(0))
           End Sub)
    End Sub

    <Fact>
    Public Sub TrouverReqPeriode_FiscalYear_MayFirstToAprilThirtieth()
        TestProgram.Demarrer()
        Ui(Sub()
               Dim sReq As String = "", sTexte As String = ""
               ' The label shows the fiscal year running from its first day to the day before the
               ' same date a year later. Of the four rows placed on both sides of each edge, only
               ' the two on the first and last days count, so sReq includes both bounds.
               Module1.TrouverReqPeriode("rvDate", sReq, sTexte, 5, Today, Today, 1985, 1, 1985)
               Assert.Equal(MLString.ml_string(483, "Année fiscale : ") & Format(#5/1/1985#, "d") & " au " & Format(#4/30/1986#, "d"), sTexte)
               For Each sDate As String In {"1985-04-30", "1985-05-01", "1986-04-30", "1986-05-01"}
                   ExecuteQuery("INSERT INTO Revenus (rvDate, rvDescription) VALUES ('" & sDate & "', 'FISCALE')")
               Next
               Try
                   Assert.Equal(2, CInt(Valeur("SELECT COUNT(*) FROM Revenus WHERE rvDescription = 'FISCALE'" & sReq)))
               Finally
                   ExecuteQuery("DELETE FROM Revenus WHERE rvDescription = 'FISCALE'")
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub UnselectAllRows_SeveralSelectedRows_LeavesNoneSelected()
        TestProgram.Demarrer()
        Ui(Sub()
               Dim f As Frm_Main = Defaut(Of Frm_Main)()
               Dim n() As Integer = {AjouterContact("DESELA"), AjouterContact("DESELB"), AjouterContact("DESELC")}
               Try
                   f.RefreshIGridCON(False, False, False, True, 0, 0, False)
                   Dim g As TenTec.Windows.iGridLib.iGrid = f.iGridCON
                   ' Selection is cleared first, then only the normal rows whose key belongs to
                   ' the three new contacts are selected. The row type is checked before the cell
                   ' is read, so group rows are skipped.
                   g.PerformAction(TenTec.Windows.iGridLib.iGActions.DeselectAll)
                   For i As Integer = 0 To g.Rows.Count - 1
                       If g.Rows(i).Type = TenTec.Windows.iGridLib.iGRowType.Normal AndAlso n.Contains(CInt(g.Rows(i).Cells("ctNoSeq").Value)) Then g.Rows(i).Selected = True
                   Next
                   Assert.Equal(3, g.SelectedRows.Count)
                   Module1.UnselectAllRows(g)
                   Assert.Equal(0, g.SelectedRows.Count)
               Finally
                   For Each i As Integer In n
                       EffacerContact(i)
                   Next
                   f.RefreshIGridCON(False, False, False, True, 0, 0, False)
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub IsURLValid_EmptyOrMalformed_GivesFalse()
        ' Both the empty string and a phrase containing spaces are rejected.
        Assert.False(Module1.IsURLValid(""))
        Assert.False(Module1.IsURLValid("pas une adresse"))
    End Sub

End Class
