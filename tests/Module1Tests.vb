Public Class Module1Tests

    <Fact>
    Public Sub RetQuerySelonNoSeq_SelectsFieldsAndKeyOfOneRow()
        Dim champs() As String = {"ctNom1", "ctPrenom1"}
        Assert.Equal("SELECT ctNom1, ctPrenom1, ctNoSeq FROM Contact WHERE ctNoSeq = 5",
                     Module1.RetQuerySelonNoSeq(5, 2, champs, "Contact", "ctNoSeq"))
        Assert.Equal("SELECT ctNoSeq FROM Contact WHERE ctNoSeq = 7",
                     Module1.RetQuerySelonNoSeq(7, 0, champs, "Contact", "ctNoSeq"))
    End Sub

End Class
