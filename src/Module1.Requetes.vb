' Turns arrays of column names and search values into SQL text by string concatenation, and turns
' amounts typed by users into numbers with a dot as the decimal mark for the database.
' RetQueryGridSelonRech builds "SELECT [FIRST n] columns FROM table", and RetClauseWHERESelonRech
' returns a clause starting with " WHERE " that fits after that FROM. RetQuerySelonNoSeq fetches
' one row by its numeric key, and RetListeChamps returns only a column list. Amounts go through
' FormatValMoneyDBase, which calls ConvertNombreValide, which relies on the current culture's
' separators and on GetNbreCaracteresIdentiques.
Imports MySql.Data.MySqlClient

Imports TenTec.Windows

Imports System.Globalization


Partial Module Module1

    ''' <summary>
    ''' Only the first NB_Champs entries are read, and the reference column always comes last. For
    ''' example, fields {"NOM","PRENOM"} with table CLIENT, reference NOSEQ and NoSeq 42 give
    ''' "SELECT NOM, PRENOM, NOSEQ FROM CLIENT WHERE NOSEQ = 42".
    ''' </summary>
    Public Function RetQuerySelonNoSeq(ByVal NoSeq As Long, ByVal NB_Champs As Integer, ByVal TableListeChamps As Array, ByVal sTable As String, ByVal sChampsRef As String) As String
        Dim sListeChamps As String = ""
        Dim i As Integer

        ' Each field except the last gets a trailing ", ". The ElseIf is true only on the final
        ' index, so the list never ends with a comma.
        For i = 0 To NB_Champs - 1
            If i < NB_Champs - 1 Then
                sListeChamps = sListeChamps + TableListeChamps(i) + ", "
            ElseIf i = NB_Champs - 1 Then
                sListeChamps = sListeChamps + TableListeChamps(i)
            End If
        Next i

        ' With NB_Champs at zero the list is empty, and the query selects only the reference
        ' column.
        If sListeChamps <> "" Then
            sListeChamps = sListeChamps + ", " + sChampsRef
        Else
            sListeChamps = sChampsRef
        End If
        sListeChamps = "SELECT " & sListeChamps & " FROM " & sTable
        ' The key is written as a bare number with no quotes, so the reference column is compared
        ' numerically.
        sListeChamps = sListeChamps & " WHERE " & sChampsRef & " = " & NoSeq.ToString

        RetQuerySelonNoSeq = sListeChamps
    End Function


    ''' <summary>
    ''' Builds one prefix match per field, joined by AND. Values {"DU",""} on fields {"NOM","VILLE"}
    ''' give " WHERE NOM LIKE 'DU%' AND (VILLE LIKE '%' OR VILLE IS NULL)". With no fields the
    ''' result is empty, apart from any GROUP BY text.
    ''' </summary>
    Public Function RetClauseWHERESelonRech(ByVal sTxt_Rech As Array, ByVal NB_ChampsRecherche As Integer, ByVal sChampsRecherche As Array, Optional ByVal sClauseGROUPBY As String = "") As String
        Dim i As Integer
        Dim sListeChamps As String = ""
        Dim sValeurRech As String

        For i = 0 To NB_ChampsRecherche - 1
            If i = 0 Then
                sListeChamps = " WHERE "
            End If

            ' CStr of an empty entry yields Nothing, and If turns it into "" so the concatenation
            ' below still gets text.
            sValeurRech = If(CStr(sTxt_Rech(i)), "")

            If i < NB_ChampsRecherche - 1 Then
                ' An empty or "%" search value means "match anything". The extra IS NULL test is
                ' needed because LIKE never matches a NULL column, so those rows would otherwise
                ' drop out.
                If sTxt_Rech(i) = "" Or sTxt_Rech(i) = "%" Then
                    sListeChamps = sListeChamps & "(" + sChampsRecherche(i) + " LIKE '" + sValeurRech + "%' OR " + sChampsRecherche(i) + " IS NULL) AND "
                Else
                    sListeChamps = sListeChamps + sChampsRecherche(i) + " LIKE '" + sValeurRech + "%' AND "
                End If
            ElseIf i = NB_ChampsRecherche - 1 Then
                If sTxt_Rech(i) = "" Or sTxt_Rech(i) = "%" Then
                    sListeChamps = sListeChamps & "(" + sChampsRecherche(i) + " LIKE '" + sValeurRech + "%' OR " + sChampsRecherche(i) + " IS NULL)"
                Else
                    sListeChamps = sListeChamps + sChampsRecherche(i) + " LIKE '" + sValeurRech + "%'"
                End If
            End If
        Next i

        ' The GROUP BY text is appended exactly as given, with no space added, so it must start
        ' with its own space.
        If sClauseGROUPBY <> "" Then
            sListeChamps = sListeChamps + sClauseGROUPBY
        End If

        RetClauseWHERESelonRech = sListeChamps
    End Function



    ''' <summary>
    ''' Returns only the comma-separated column names, with no SELECT. When EnleverImages is set,
    ''' columns whose matching sTypeChamps entry is "image" are skipped. The reference column is
    ''' appended only when one is given.
    ''' </summary>
    Public Function RetListeChamps(ByVal NB_Champs As Integer, ByVal sChamps As Array, ByVal sTypeChamps As Array, Optional ByVal sChampsRef As String = "", Optional ByVal EnleverImages As Boolean = False) As String
        Dim sListeChamps As String = ""
        Dim i As Integer


        For i = 0 To NB_Champs - 1
            ' A skipped column gets no entry at all, but the previous column has already written
            ' its ", ", which is why the trim below exists.
            If EnleverImages And sTypeChamps(i) = "image" Then
                Continue For
            End If
            If i < NB_Champs - 1 Then
                sListeChamps = sListeChamps + sChamps(i) + ", "
            ElseIf i = NB_Champs - 1 Then
                sListeChamps = sListeChamps + sChamps(i)
            End If
        Next i

        If sListeChamps <> "" Then
            ' Checks the second-to-last character because a skipped last column leaves ", " at the
            ' end. For example, {"A","PHOTO"} with PHOTO of type image gives "A, ", which becomes
            ' "A ", and then "A , ID" with reference ID.
            If Mid(sListeChamps, Len(sListeChamps) - 1, 1) = "," Then
                sListeChamps = Mid(sListeChamps, 1, Len(sListeChamps) - 2) + " "
            End If
        End If

        If sChampsRef <> "" Then
            If sListeChamps <> "" Then
                sListeChamps = sListeChamps + ", " + sChampsRef
            Else
                sListeChamps = sChampsRef
            End If
        End If

        RetListeChamps = sListeChamps
    End Function

    ''' <summary>
    ''' Builds the grid query with no WHERE and always adds the reference column after the grid
    ''' columns, so every grid row carries its key.
    ''' </summary>
    Public Function RetQueryGridSelonRech(ByVal NB_ChampsGrid As Integer, ByVal sChampsGrid As Array, ByVal sTable As String, ByVal sChampsRef As String, Optional ByVal NbEnregTOP As Integer = 0) As String
        Dim sListeChamps As String = ""
        Dim i As Integer
        Dim RetTOP As String

        For i = 0 To NB_ChampsGrid - 1
            If i < NB_ChampsGrid - 1 Then
                sListeChamps = sListeChamps + sChampsGrid(i) + ", "
            ElseIf i = NB_ChampsGrid - 1 Then
                sListeChamps = sListeChamps + sChampsGrid(i)
            End If
        Next i
        If sListeChamps <> "" Then
            sListeChamps = sListeChamps + ", " + sChampsRef
        Else
            sListeChamps = sChampsRef
        End If

        RetTOP = ""
        ' Zero or a negative value leaves out FIRST (Firebird's row limit; it has no TOP).
        If NbEnregTOP > 0 Then
            RetTOP = "FIRST " & NbEnregTOP.ToString & " "
        End If

        ' For example, NbEnregTOP 100 with columns {"NOM"}, table CLIENT and reference NOSEQ gives
        ' "SELECT FIRST 100 NOM, NOSEQ FROM CLIENT".
        sListeChamps = "SELECT " + RetTOP & sListeChamps & " FROM " & sTable
        RetQueryGridSelonRech = sListeChamps
    End Function



    ''' <summary>
    ''' Spaces are removed and the culture-dependent cleanup runs first. Any mix of separators left
    ''' after that is then reduced to a single "." decimal mark.
    ''' </summary>
    Public Function FormatValMoneyDBase(ByVal valeur As String) As String
        Dim i As Integer
        Dim sPremierSeparateur As String = ""
        Dim sSecondSeparateur As String = ""

        valeur = Replace(valeur, " ", "")
        valeur = ConvertNombreValide(valeur)
        ' An amount wrapped in parentheses is written as a negative, so "(45.00)" becomes
        ' "-45.00".
        If Mid(valeur, 1, 1) = "(" And Mid(valeur, Len(valeur), 1) = ")" Then
            valeur = Replace(valeur, "(", "")
            valeur = Replace(valeur, ")", "")
            valeur = "-" + valeur
        End If
        If valeur = "" Then valeur = "0"
        If Not IsNumeric(valeur) Then
            Debugger.Break()
        End If
        ' Records the first two separators in the order they appear. Their order tells which one
        ' groups thousands and which marks decimals.
        For i = 0 To Len(valeur) - 1
            If (Mid(valeur, i + 1, 1) = "," Or Mid(valeur, i + 1, 1) = ".") And sPremierSeparateur = "" Then
                sPremierSeparateur = Mid(valeur, i + 1, 1)
            ElseIf (Mid(valeur, i + 1, 1) = "," Or Mid(valeur, i + 1, 1) = ".") And sSecondSeparateur = "" Then
                sSecondSeparateur = Mid(valeur, i + 1, 1)
            End If
        Next i
        ' When both separators are present, the first one is taken as the thousands separator and
        ' all of its occurrences are removed. So "1,234.56" becomes "1234.56".
        If sPremierSeparateur = "," And sSecondSeparateur = "." Then
            valeur = Replace(valeur, ",", "")
        ElseIf sPremierSeparateur = "." And sSecondSeparateur = "," Then
            valeur = Replace(valeur, ".", "")
        End If
        ' Any comma left is a decimal mark. For example, "1234,56" from a comma-decimal culture
        ' becomes "1234.56".
        valeur = Replace(valeur, ",", ".")
        valeur = Replace(valeur, " ", "")
        If valeur = "" Then valeur = "0"
        FormatValMoneyDBase = valeur

    End Function


    ''' <summary>
    ''' Strips everything but digits, separators, minus and parentheses, removes thousands
    ''' separators, and rewrites the result to match the current culture. Any result that IsNumeric
    ''' rejects becomes "0".
    ''' </summary>
    Public Function ConvertNombreValide(ByVal sChaine As String) As String


        Dim iPos As Integer
        Dim iI As Integer
        Dim i As Integer
        Dim sSeparateurDecAttendu As String
        Dim sSeparateurMilliersAttendu As String

        Dim cInfo As NumberFormatInfo = CultureInfo.CurrentCulture.NumberFormat
        sSeparateurDecAttendu = cInfo.NumberDecimalSeparator
        sSeparateurMilliersAttendu = cInfo.NumberGroupSeparator

        ' Every occurrence of sSymboleMonetaire is removed before characters are filtered one by
        ' one.
        sChaine = Replace(sChaine, sSymboleMonetaire, "")

        ' Each unwanted character is replaced by "X" throughout the string rather than deleted.
        ' This keeps the length fixed, so iPos still points at the right characters while the loop
        ' runs.
        For iPos = 1 To Len(sChaine)
            If (Not IsNumeric(Mid(sChaine, iPos, 1))) And (Mid(sChaine, iPos, 1) <> ".") And (Mid(sChaine, iPos, 1) <> ",") And (Mid(sChaine, iPos, 1) <> "-") And (Mid(sChaine, iPos, 1) <> "(") And Mid(sChaine, iPos, 1) <> ")" Then
                sChaine = Replace(sChaine, Mid(sChaine, iPos, 1), "X")
            End If
        Next
        sChaine = Replace(sChaine, "X", "")

        ' When a separator appears more than once, every copy is treated as grouping and removed,
        ' so "1.234.567" becomes "1234567". From here on, each of "." and "," appears at most
        ' once.
        If Not GetNbreCaracteresIdentiques(sChaine, ".") > 1 Then
        Else
            sChaine = Replace(sChaine, ".", "")
        End If

        If Not GetNbreCaracteresIdentiques(sChaine, ",") > 1 Then
        Else
            sChaine = Replace(sChaine, ",", "")
        End If

        Dim iNbreCarac As Integer = 0

' Only runs for cultures whose group separator is "," or ".". A separator of that kind with at
' least three digits after it is treated as grouping and removed.
DebutRecherche:
        For iI = 1 To Len(sChaine)
            iNbreCarac = 0
            ' Si c'est une virgule, alors...
            If sSeparateurMilliersAttendu = "," And Mid(sChaine, iI, 1) = "," Then
                Trace.Write(Len(Right(sChaine, Len(sChaine) - iI)))

                ' Counts digits anywhere after the separator, not only the ones right after it. So
                ' "1,234" becomes "1234", and "12,5.00" also loses its comma.
                For i = iI To Len(Right(sChaine, Len(sChaine) - iI)) + iI
                    ' On cherche des chiffres...
                    If IsNumeric(Mid(sChaine, i + 1, 1)) Then
                        iNbreCarac = iNbreCarac + 1
                    End If

                    If iNbreCarac = 3 Then
                        ' Removes only the first match. The scan then restarts from the beginning
                        ' because the string is now shorter.
                        sChaine = Replace(sChaine, ",", "", , "1")
                        GoTo DebutRecherche
                    End If
                Next
            End If

            ' Si c'est un point, alors...
            If sSeparateurMilliersAttendu = "." And Mid(sChaine, iI, 1) = "." Then
                Trace.Write(Len(Right(sChaine, Len(sChaine) - iI)))

                For i = iI To Len(Right(sChaine, Len(sChaine) - iI)) + iI
                    ' On cherche des chiffres...
                    If IsNumeric(Mid(sChaine, i + 1, 1)) Then
                        iNbreCarac = iNbreCarac + 1
                    End If

                    If iNbreCarac = 3 Then
                        sChaine = Replace(sChaine, ".", "", , "1")
                        GoTo DebutRecherche
                    End If
                Next
            End If
        Next


        ' Each branch fits one pair of culture separators. A separator that comes before the other
        ' one is taken as grouping.
        If sSeparateurMilliersAttendu = "." And sSeparateurDecAttendu = "," Then
            ' Si on trouve "$150,606.000" et que cInfo.NumberGroupSeparator = "." alors
            If InStr(sChaine, ",") < InStr(sChaine, ".") And InStr(sChaine, ",") > 0 Then
                sChaine = Replace(sChaine, ",", "")
                sChaine = Replace(sChaine, ".", ",")
            End If

        ElseIf sSeparateurMilliersAttendu = "," And sSeparateurDecAttendu = "." Then
            ' Si on trouve "$150.606,000" et que cInfo.NumberGroupSeparator = "," alors
            If InStr(sChaine, ".") < InStr(sChaine, ",") And InStr(sChaine, ",") > 0 Then
                ' In a culture with "," grouping and "." decimals, a comma that survived the scan
                ' is taken as the decimal mark, so "12,50" becomes "12.50".
                sChaine = Replace(sChaine, ".", "")
                sChaine = Replace(sChaine, ",", ".")

            End If

        ElseIf sSeparateurMilliersAttendu = ChrW(160) And sSeparateurDecAttendu = "," Then
            'Si on trouve "$150 606,000" et que cInfo.NumberGroupSeparator = " " alors
            If InStr(sChaine, ",") < InStr(sChaine, ".") And InStr(sChaine, ",") > 0 Then
                ' When the group separator is ChrW(160), the scan above does nothing. This branch
                ' alone decides which mark is decimal and turns it into ",".
                sChaine = Replace(sChaine, ",", "")
                sChaine = Replace(sChaine, ".", ",")
            End If

            ' Si on trouve "$150.606,000" et que cInfo.NumberGroupSeparator = " " alors
            If InStr(sChaine, ".") < InStr(sChaine, ",") And InStr(sChaine, ",") > 0 Then
                sChaine = Replace(sChaine, ".", "")
            End If

            ' Si on trouve "$150 606.000" et que cInfo.NumberGroupSeparator = " " alors
            If InStr(sChaine, ".") > 0 And InStr(sChaine, ",") = 0 Then
                sChaine = Replace(sChaine, ".", ",")
            End If

        ElseIf sSeparateurMilliersAttendu = " " And sSeparateurDecAttendu = "." Then
            'Si on trouve "$150.606,000" et que cInfo.NumberGroupSeparator = " " alors
            If InStr(sChaine, ".") < InStr(sChaine, ",") And InStr(sChaine, ".") > 0 Then
                ' With a space as the group separator, the mark that comes later, or the only one
                ' present, becomes the "." decimal mark.
                sChaine = Replace(sChaine, ".", "")
                sChaine = Replace(sChaine, ",", ".")

            End If

            'Si on trouve "$150,606.000" et que cInfo.NumberGroupSeparator = " " alors
            If InStr(sChaine, ",") < InStr(sChaine, ".") And InStr(sChaine, ".") > 0 Then
                sChaine = Replace(sChaine, ",", "")

            End If

            ' Si on trouve "$150 606.000" et que cInfo.NumberGroupSeparator = " " alors
            If InStr(sChaine, ",") > 0 And InStr(sChaine, ".") = 0 Then
                sChaine = Replace(sChaine, ",", ".")

            End If

        End If

        ' For example, an input with no digits, such as "abc", ends up empty here and is returned
        ' as "0".
        If Not IsNumeric(sChaine) Then sChaine = "0"

        ' Ds les deux cas
        ConvertNombreValide = sChaine

    End Function

    ''' <summary>
    ''' Compares one character at a time, so only a single-character sFind can ever match. An empty
    ''' string returns 0.
    ''' </summary>
    Public Function GetNbreCaracteresIdentiques(ByVal sChaine As String, ByVal sFind As String) As Integer
        Dim iCpt As Integer = 0
        Dim i As Integer

        For i = 1 To Len(sChaine)
            If Mid(sChaine, i, 1) = sFind Then
                iCpt = iCpt + 1
            End If
        Next

        GetNbreCaracteresIdentiques = iCpt


    End Function


End Module
