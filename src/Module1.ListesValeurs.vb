Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.Data
Imports System
Imports MySql.Data.MySqlClient



Partial Module Module1

#Region "BD BasesGestion.fdb"

#Region "BD BasesGestion.fdb : requetes SELECT"

    ''' <summary>
    ''' Runs sRequete through LectureFBReader and reads only the first column of the first row. It
    ''' returns True when that value is a nonzero number, and False when it is 0 or when no row
    ''' comes back, so it suits a query whose first column is a count: a first value of 3 returns
    ''' True. A DBNull or non-numeric first value makes CInt throw.
    ''' </summary>
    Function VerifSiReqRetourneEnreg(ByVal sRequete As String) As Boolean
        Dim myReaderFB As OleDbDataReader = Nothing
        LectureFBReader(myReaderFB, sRequete, Nothing)
        If myReaderFB.Read Then
            If CInt(myReaderFB.GetValue(0)) = 0 Then
                VerifSiReqRetourneEnreg = False
            Else
                VerifSiReqRetourneEnreg = True
            End If
        Else
            VerifSiReqRetourneEnreg = False
        End If
        ' The reader is closed after the result is set, on both the row and the no-row paths.
        myReaderFB.Close()
    End Function


#End Region

#End Region

#Region "Infos diverses"

    ''' <summary>
    ''' Builds the SET list of an UPDATE as 'col = value' pairs joined by commas: first the editable
    ''' fields, skipping any typed 'image', then the special fields. Values go in as they stand, so
    ''' each entry must already be a SQL literal or expression, such as a quoted string.
    ''' NB_ChampsEditable and NB_ChampsSpeciaux give how many entries of each array are read. The
    ''' text is returned, not executed.
    ''' </summary>
    Function RetListeValuesUPDATE(ByVal FeuilleAppelante As Object, ByVal sChampsEditable As Array, ByVal NB_ChampsEditable As Integer, ByVal NB_ChampsSpeciaux As Integer, ByVal sTypeChampsEditable As Array, ByVal sValEnCoursChampsEditable As Array, ByVal sValChampsSpeciaux As Array, ByVal sNomChampsSpeciaux As Array) As String

        Dim i As Integer, ValChampsAInserer As String = ""

        'REMARQUE  avant chaque UPDATE ou INSERT, il y a un appel a une procedure remplissant une Array contenant les valeurs de champsEditables

        RemplirTabl_sValEnCoursChampsEditable(FeuilleAppelante)
        ValChampsAInserer = ""
        For i = 0 To NB_ChampsEditable - 1
            ' Image fields are left out of the list, so this text never writes them.
            If sTypeChampsEditable(i) <> "image" Then

                ' Every field but the last gets a trailing ', '. Because the test is on the index,
                ' an image field in last place leaves the previous ', ' at the end of the string.
                If i < NB_ChampsEditable - 1 Then
                    ValChampsAInserer = ValChampsAInserer & sChampsEditable(i) & " = " & sValEnCoursChampsEditable(i) + ", "
                ElseIf i = NB_ChampsEditable - 1 Then
                    ValChampsAInserer = ValChampsAInserer & sChampsEditable(i) & " = " & sValEnCoursChampsEditable(i)
                End If
            End If
        Next
        ' Trims a trailing ', ' by looking at the next-to-last character. 'a = 1, b = 2, ' becomes
        ' 'a = 1, b = 2 ', with the comma gone and one space kept.
        If Len(ValChampsAInserer) - 1 > 0 AndAlso Mid(ValChampsAInserer, Len(ValChampsAInserer) - 1, 1) = "," Then
            ValChampsAInserer = Mid(ValChampsAInserer, 1, Len(ValChampsAInserer) - 2) + " "
        End If

        'gestion champs speciaux
        If NB_ChampsSpeciaux > 0 Then
            ' The special fields follow after a comma and are joined the same way, with no
            ' separator after the last one.
            ValChampsAInserer = ValChampsAInserer & ","

            For i = 0 To NB_ChampsSpeciaux - 1

                If i < NB_ChampsSpeciaux - 1 Then
                    ValChampsAInserer = ValChampsAInserer & sNomChampsSpeciaux(i) & " = " & sValChampsSpeciaux(i) + ", "
                ElseIf i = NB_ChampsSpeciaux - 1 Then
                    ValChampsAInserer = ValChampsAInserer & sNomChampsSpeciaux(i) & " = " & sValChampsSpeciaux(i)
                End If

            Next
        End If


        ' The same trailing-comma trim is applied to the whole list before it is returned.
        If Len(ValChampsAInserer) - 1 > 0 AndAlso Mid(ValChampsAInserer, Len(ValChampsAInserer) - 1, 1) = "," Then
            ValChampsAInserer = Mid(ValChampsAInserer, 1, Len(ValChampsAInserer) - 2) + " "
        End If
        RetListeValuesUPDATE = ValChampsAInserer
    End Function

    ''' <summary>
    ''' Builds the same SET list as RetListeValuesUPDATE, except that a value that is exactly '' (an
    ''' empty SQL string) is written as NULL. A cleared field is therefore set to NULL rather than
    ''' to an empty string.
    ''' </summary>
    Function RetListeValuesUPDATE_GestionNULL(ByVal FeuilleAppelante As Object, ByVal sChampsEditable As Array, ByVal NB_ChampsEditable As Integer, ByVal NB_ChampsSpeciaux As Integer, ByVal sTypeChampsEditable As Array, ByVal sValEnCoursChampsEditable As Array, ByVal sValChampsSpeciaux As Array, ByVal sNomChampsSpeciaux As Array) As String

        Dim i As Integer, ValChampsAInserer As String = ""

        'REMARQUE  avant chaque UPDATE ou INSERT, il y a un appel a une procedure remplissant une Array contenant les valeurs de champsEditables

        RemplirTabl_sValEnCoursChampsEditable(FeuilleAppelante)
        ValChampsAInserer = ""
        For i = 0 To NB_ChampsEditable - 1
            If sTypeChampsEditable(i) <> "image" Then
                If sValEnCoursChampsEditable(i) = "''" Then
                    ' The change is made in the array passed in. Arrays are reference types, so
                    ' the caller's sValEnCoursChampsEditable also holds NULL afterwards.
                    sValEnCoursChampsEditable(i) = "NULL"
                End If
                If i < NB_ChampsEditable - 1 Then
                    ValChampsAInserer = ValChampsAInserer & sChampsEditable(i) & " = " & sValEnCoursChampsEditable(i) + ", "
                ElseIf i = NB_ChampsEditable - 1 Then
                    ValChampsAInserer = ValChampsAInserer & sChampsEditable(i) & " = " & sValEnCoursChampsEditable(i)
                End If
            End If
        Next
        If Len(ValChampsAInserer) - 1 > 0 AndAlso Mid(ValChampsAInserer, Len(ValChampsAInserer) - 1, 1) = "," Then
            ValChampsAInserer = Mid(ValChampsAInserer, 1, Len(ValChampsAInserer) - 2) + " "
        End If

        'gestion champs speciaux
        If NB_ChampsSpeciaux > 0 Then
            ValChampsAInserer = ValChampsAInserer & ","

            For i = 0 To NB_ChampsSpeciaux - 1
                If sValChampsSpeciaux(i) = "''" Then
                    ' Special values get the same in-place replacement. Only the exact text '' is
                    ' replaced, so a value such as ' ' with a space inside stays as it is.
                    sValChampsSpeciaux(i) = "NULL"
                End If

                If i < NB_ChampsSpeciaux - 1 Then
                    ValChampsAInserer = ValChampsAInserer & sNomChampsSpeciaux(i) & " = " & sValChampsSpeciaux(i) + ", "
                ElseIf i = NB_ChampsSpeciaux - 1 Then
                    ValChampsAInserer = ValChampsAInserer & sNomChampsSpeciaux(i) & " = " & sValChampsSpeciaux(i)
                End If

            Next
        End If


        If Len(ValChampsAInserer) - 1 > 0 AndAlso Mid(ValChampsAInserer, Len(ValChampsAInserer) - 1, 1) = "," Then
            ValChampsAInserer = Mid(ValChampsAInserer, 1, Len(ValChampsAInserer) - 2) + " "
        End If
        RetListeValuesUPDATE_GestionNULL = ValChampsAInserer
    End Function

    ''' <summary>
    ''' Builds the VALUES part of an INSERT: only the values, joined by commas, editable fields
    ''' first with image fields skipped, then the special values. No column names are produced, so
    ''' the caller's column list must follow the same order and skip the same image fields.
    ''' </summary>
    Function RetListeValuesINSERT(ByVal FeuilleAppelante As Object, ByVal NB_ChampsEditable As Integer, ByVal NB_ChampsSpeciaux As Integer, ByVal sTypeChampsEditable As Array, ByVal sValEnCoursChampsEditable As Array, ByVal sValChampsSpeciaux As Array) As String


        Dim i As Integer, ValChampsAInserer As String = ""

        'REMARQUE  avant chaque UPDATE ou INSERT, il y a un appel a une procedure remplissant une Array contenant les valeurs de champsEditables


        RemplirTabl_sValEnCoursChampsEditable(FeuilleAppelante)
        ValChampsAInserer = ""
        For i = 0 To NB_ChampsEditable - 1



            If sTypeChampsEditable(i) <> "image" Then
                If i < NB_ChampsEditable - 1 Then
                    ValChampsAInserer = ValChampsAInserer & sValEnCoursChampsEditable(i) + ", "
                ElseIf i = NB_ChampsEditable - 1 Then
                    ValChampsAInserer = ValChampsAInserer & sValEnCoursChampsEditable(i)
                End If
            End If
        Next
        ' The nested Ifs do the same trailing ', ' trim as in RetListeValuesUPDATE.
        If Len(ValChampsAInserer) - 1 > 0 Then
            If Mid(ValChampsAInserer, Len(ValChampsAInserer) - 1, 1) = "," Then
                ValChampsAInserer = Mid(ValChampsAInserer, 1, Len(ValChampsAInserer) - 2) + " "
            End If
        End If

        'gestion champs speciaux

        If NB_ChampsSpeciaux > 0 Then
            ValChampsAInserer = ValChampsAInserer & ","

            For i = 0 To NB_ChampsSpeciaux - 1
                If i < NB_ChampsSpeciaux - 1 Then
                    ValChampsAInserer = ValChampsAInserer & sValChampsSpeciaux(i) + ", "
                ElseIf i = NB_ChampsSpeciaux - 1 Then
                    ValChampsAInserer = ValChampsAInserer & sValChampsSpeciaux(i)
                End If
            Next
        End If

        If Len(ValChampsAInserer) - 1 > 0 Then
            If Mid(ValChampsAInserer, Len(ValChampsAInserer) - 1, 1) = "," Then
                ValChampsAInserer = Mid(ValChampsAInserer, 1, Len(ValChampsAInserer) - 2) + " "
            End If
        End If
        RetListeValuesINSERT = ValChampsAInserer

    End Function

    ''' <summary>
    ''' Builds the INSERT value list with the same '' to NULL rule as
    ''' RetListeValuesUPDATE_GestionNULL, again rewriting the caller's arrays in place.
    ''' </summary>
    Function RetListeValuesINSERT_GestionNULL(ByVal FeuilleAppelante As Object, ByVal NB_ChampsEditable As Integer, ByVal NB_ChampsSpeciaux As Integer, ByVal sTypeChampsEditable As Array, ByVal sValEnCoursChampsEditable As Array, ByVal sValChampsSpeciaux As Array) As String


        Dim i As Integer, ValChampsAInserer As String = ""

        'REMARQUE  avant chaque UPDATE ou INSERT, il y a un appel a une procedure remplissant une Array contenant les valeurs de champsEditables


        RemplirTabl_sValEnCoursChampsEditable(FeuilleAppelante)
        ValChampsAInserer = ""
        For i = 0 To NB_ChampsEditable - 1



            If sTypeChampsEditable(i) <> "image" Then
                If sValEnCoursChampsEditable(i) = "''" Then
                    ' A field left empty arrives as '' and goes into the list as NULL, giving for
                    ' example 'abc', NULL, 3.
                    sValEnCoursChampsEditable(i) = "NULL"
                End If
                If i < NB_ChampsEditable - 1 Then
                    ValChampsAInserer = ValChampsAInserer & sValEnCoursChampsEditable(i) + ", "
                ElseIf i = NB_ChampsEditable - 1 Then
                    ValChampsAInserer = ValChampsAInserer & sValEnCoursChampsEditable(i)
                End If
            End If
        Next
        If Len(ValChampsAInserer) - 1 > 0 AndAlso Mid(ValChampsAInserer, Len(ValChampsAInserer) - 1, 1) = "," Then
            ValChampsAInserer = Mid(ValChampsAInserer, 1, Len(ValChampsAInserer) - 2) + " "
        End If

        'gestion champs speciaux

        If NB_ChampsSpeciaux > 0 Then
            ValChampsAInserer = ValChampsAInserer & ","

            For i = 0 To NB_ChampsSpeciaux - 1
                If sValChampsSpeciaux(i) = "''" Then
                    sValChampsSpeciaux(i) = "NULL"
                End If
                If i < NB_ChampsSpeciaux - 1 Then
                    ValChampsAInserer = ValChampsAInserer & sValChampsSpeciaux(i) + ", "
                ElseIf i = NB_ChampsSpeciaux - 1 Then
                    ValChampsAInserer = ValChampsAInserer & sValChampsSpeciaux(i)
                End If
            Next
        End If

        If Len(ValChampsAInserer) - 1 > 0 AndAlso Mid(ValChampsAInserer, Len(ValChampsAInserer) - 1, 1) = "," Then
            ValChampsAInserer = Mid(ValChampsAInserer, 1, Len(ValChampsAInserer) - 2) + " "
        End If
        RetListeValuesINSERT_GestionNULL = ValChampsAInserer

    End Function


#End Region

End Module
