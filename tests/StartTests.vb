''' <summary>
''' The program's first start is checked on a fresh database, and the module's query helpers are
''' checked by writing a row and reading it back.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub Start_UpgradesFreshDatabaseAndStampsTrial()
        ' Demarrer starts the program only once, so every test here sees the same started program
        ' and database.
        TestProgram.Demarrer()
        Ui(Sub()
               Assert.True(Defaut(Of Frm_Main).Visible)
               Assert.Equal("Marteau", Valeur("SELECT rcACTION FROM REGLESCOMPIL"))
               Assert.Equal("D", Valeur("SELECT rcVISION FROM REGLESCOMPIL"))
               Assert.Equal(1, CInt(Valeur("SELECT COUNT(*) FROM REGLESCOMPIL")))
               For Each sTable As String In {"Commandes", "Courriels", "Alertes", "Revenus"}
                   Assert.Equal(0, CInt(Valeur("SELECT COUNT(*) FROM " & sTable)))
               Next
               ' A COUNT answers exactly one row whenever the query runs, so a non-null value
               ' shows that Contact has the ctUDF1 column.
               Assert.NotNull(Valeur("SELECT COUNT(ctUDF1) FROM Contact"))
           End Sub)
    End Sub

    <Fact>
    Public Sub Module1Helpers_WriteThenReadBack()
        TestProgram.Demarrer()
        Ui(Sub()
               ' The doubled quote is the SQL escape for the apostrophe; the accented names check
               ' that the text survives the round trip.
               ExecuteQuery("INSERT INTO Contact (ctNom1, ctPrenom1, ctVille) VALUES ('Côté', 'Zoé', 'Québec l''Ancienne')")
               ' The highest key is the row just inserted, because tests never run in parallel.
               Dim sNo As String = RetUneValeurDBase("MAX(ctNoSeq)", "Contact", "", "INT")
               Assert.Equal("Québec l'Ancienne", RetUneValeurDBase("ctVille", "Contact", "WHERE ctNoSeq = " & sNo, "String"))
               ExecuteQuery("DELETE FROM Contact WHERE ctNoSeq = " & sNo)
               Assert.Equal("", RetUneValeurDBase("ctVille", "Contact", "WHERE ctNoSeq = " & sNo, "String"))
           End Sub)
    End Sub

End Class
