' Helpers for forms that talk to an OleDb database: they format text-box and column values from a
' type string, run statements and open readers, store a one-line ";"-separated list in a file, and
' convert times, dates and small numbers. A type string such as "argent2" or "nombre3" picks
' currency or number format, and its seventh character sets the number of decimals. Each statement
' is copied into gsQueryEnCours before it runs, so after a failure that global still holds the
' failing SQL. The LectureFBReader variants share the connections SQLConn to SQLConn6, and each
' call closes its connection first, so a reader from an earlier call on the same connection cannot
' be read after that.
Imports System.Data.OleDb
Imports System.Diagnostics

Partial Module Module1

    ''' <summary>
    ''' Rewrites the box's own text for its type. For "argent2" the text goes through
    ''' ConvertNombreValide and CDec, then is formatted "c2". A bare "argent" makes Mid return "",
    ''' which leaves the plain "c" format.
    ''' </summary>
    Public Sub FormatString(ByVal TxtObjet As System.Windows.Forms.TextBox, ByVal sTypeChampsEditable As String)

        Dim sTxtToFormat As String
        sTxtToFormat = TxtObjet.Text

        ' "argent…" and "nombre…" names match no Select case below, so each type takes only one of
        ' the branches.
        If sTypeChampsEditable Like "argent*" Then
            TxtObjet.Text = Format(CDec(ConvertNombreValide(sTxtToFormat)), "c" & Mid(sTypeChampsEditable, 7, 1))
        End If

        If sTypeChampsEditable Like "nombre*" Then
            TxtObjet.Text = Format(CDec(ConvertNombreValide(sTxtToFormat)), "n" & Mid(sTypeChampsEditable, 7, 1))
        End If

        Select Case sTypeChampsEditable
            Case "texte"
                TxtObjet.Text = sTxtToFormat
            Case "date"
                TxtObjet.Text = Format(sTxtToFormat, "d") 'dd.MM.yyyy
            Case "heure"
                TxtObjet.Text = Format(sTxtToFormat, "t") 'hh:mm
            Case "heure:ss"
                TxtObjet.Text = Format(sTxtToFormat, "T") 'hh:mm:ss
            Case "chemin_image"
                TxtObjet.Text = sTxtToFormat
            Case "bool"
                If TxtObjet.Text = "1" Then
                    TxtObjet.Text = "1"
                ElseIf TxtObjet.Text = "0" Then
                    TxtObjet.Text = "0"
                End If
        End Select

    End Sub


    Function roundUp(ByVal myNum As Double) As Double

        ' Ceiling by double negation: for 2.3, -Int(-2.3) = -(-3) = 3; for -2.3, -Int(2.3) = -2.
        Return -Int(-myNum)

    End Function

    Function roundDown(ByVal myNum As Double) As Double

        ' One less than the ceiling computed the same way: for 2.3 it returns 3 - 1 = 2.
        Return -Int(-myNum) - 1

    End Function


    ''' <summary>
    ''' Same path as ExecuteQueryValeurs with an empty parameter list, so sQuery must contain no "?"
    ''' markers.
    ''' </summary>
    Public Sub ExecuteQuery(ByVal sQuery As String)
        ExecuteQueryValeurs(sQuery)
    End Sub

    ''' <summary>
    ''' Runs sQuery on its own connection and transaction, as ExecuteQuery does, with oValeurs given
    ''' in order to the "?" markers of sQuery.
    ''' </summary>
    Public Sub ExecuteQueryValeurs(ByVal sQuery As String, ByVal ParamArray oValeurs() As Object)
        Dim cnDisp As OleDbConnection = New OleDbConnection(ConnStr)

        Dim oCmd As New OleDbCommand(sQuery, cnDisp)
        ' OleDb binds parameters by position, not by name, so the "?" name is ignored and the
        ' values' order must follow the markers in sQuery.
        For Each oValeur As Object In oValeurs
            oCmd.Parameters.AddWithValue("?", oValeur)
        Next

        oCmd.Connection.Open()
        Try
            ' The transaction is begun only after the connection is open, because BeginTransaction
            ' needs an open connection.
            oCmd.Transaction = cnDisp.BeginTransaction()

            ' Set before execution, so a statement that throws is still recorded in the global.
            gsQueryEnCours = sQuery
            oCmd.ExecuteNonQuery()

            oCmd.Transaction.Commit()
        Finally
            ' A failed statement leaves its transaction uncommitted; closing rolls it back.
            oCmd.Connection.Close()
            cnDisp.Close()
        End Try
    End Sub

    Function GetNbreElementTableau(ByVal sTableau As Array) As Integer
        ' Element count of the first dimension: bounds 0 to 4 give 4 - 0 + 1 = 5; an empty array
        ' (UBound -1) gives 0.
        Return UBound(sTableau) - LBound(sTableau) + 1
    End Function

    ''' <summary>
    ''' Writes all elements as one ";"-joined line, replacing the file's contents: {"a", "", "b"}
    ''' gives "a;;b". The loop indexes from 0, so the array must be zero-based.
    ''' </summary>
    Public Sub WriteFile(ByVal sFilePathAndName As String, ByVal sTablToWrite As Array)
        Dim ObjStreamWriter As System.IO.StreamWriter
        Dim i As Integer
        Dim iNbElement As Integer
        Dim sLine As String
        sLine = ""
        ObjStreamWriter = New System.IO.StreamWriter(sFilePathAndName)
        iNbElement = GetNbreElementTableau(sTablToWrite)
        For i = 0 To iNbElement - 1

            If i = 0 Then
                ' The first element has no leading separator; each later one is preceded by ";".
                sLine = sTablToWrite(i)
            Else
                sLine = sLine & ";" & sTablToWrite(i)
            End If
        Next

        ObjStreamWriter.WriteLine(sLine)

        ObjStreamWriter.Close()
    End Sub
    ''' <summary>
    ''' Reads the file's last line into VariableTableau split on ";". A missing file is first
    ''' created with empty fields, so the caller always gets an array back.
    ''' </summary>
    Public Sub ReadFile(ByVal sFilePathAndName As String, ByRef VariableTableau As Array, Optional ByVal iNbElementSiFichierExistePas As Integer = 0)
        Dim ObjStreamReader As System.IO.StreamReader
        Dim sLine As String
        Dim i As Integer

        ' WriteFile creates the file, so this loop runs at most once in normal use.
        While Not System.IO.File.Exists(sFilePathAndName)
            ' VB arrays are declared by upper bound, so a count of 3 gives four "" elements,
            ' written as ";;;" and read back as four fields. The default 0 writes one empty line,
            ' which reads back as {""}.
            Dim sValeursVides(iNbElementSiFichierExistePas) As String

            For i = 0 To iNbElementSiFichierExistePas - 1
                sValeursVides(i) = ""
            Next
            WriteFile(sFilePathAndName, sValeursVides)
        End While

        ObjStreamReader = New System.IO.StreamReader(sFilePathAndName)

        sLine = ""
        ' Each pass overwrites sLine, so only the final line is kept; an empty file leaves "" and
        ' yields a single empty field.
        While ObjStreamReader.Peek <> -1
            sLine = ObjStreamReader.ReadLine()
        End While

        VariableTableau = sLine.Split(";"c)

        ObjStreamReader.Close()

    End Sub


    ''' <summary>
    ''' sRequete must return a count in the first column of its first row. Zero allows the deletion
    ''' (True); a positive count refuses it (False). When NoSeqEnCoursDeSuppr is over 0, it also
    ''' shows which record is blocked, built from the table and field names given by the caller.
    ''' </summary>
    Public Function VerifSiEnregPeutEtreSupprime(ByVal sRequete As String, Optional ByVal NoSeqEnCoursDeSuppr As Integer = 0, Optional ByVal sTableEnCoursSuppr As String = "", Optional ByVal sChampsAffEnCoursSuppr As String = "", Optional ByVal sChampsNoSeqEnCoursSuppr As String = "", Optional ByVal sTexteDescrTableReference As String = "") As Boolean

        Dim FBReader As OleDbDataReader = Nothing
        Dim bResult As Boolean

        LectureFBReader(FBReader, sRequete)
        ' The result of Read is not checked: a query returning no row makes GetValue throw.
        FBReader.Read()

        bResult = False

        If CInt(FBReader.GetValue(0)) = 0 Then
            bResult = True
        ElseIf CInt(FBReader.GetValue(0)) > 0 Then
            bResult = False
            If NoSeqEnCoursDeSuppr > 0 Then
                ' The first reader is closed before its connection is reused for the lookup of the
                ' displayed field.
                FBReader.Close()
                ' Reads the display field of the row whose sequence field equals
                ' NoSeqEnCoursDeSuppr. The names are concatenated as given, so they must be valid
                ' SQL identifiers.
                LectureFBReader(FBReader, "SELECT " & sChampsAffEnCoursSuppr & " FROM " & sTableEnCoursSuppr & " WHERE " & sChampsNoSeqEnCoursSuppr & " = " & NoSeqEnCoursDeSuppr.ToString)
                FBReader.Read()
                MsgBox(MLString.ml_string(475, "Impossible de supprimer l'enregistrement ''") & FBReader.GetString(0) & MLString.ml_string(476, "''. Celui-ci fait toujours référence à au moins un ") & sTexteDescrTableReference & MLString.ml_string(477, " existant."))
            End If
        Else
            ' A negative count pauses an attached debugger; the result stays False.
            Debugger.Break()
        End If
        FBReader.Close()
        Return bResult

    End Function

    ''' <summary>
    ''' Opens a reader for sRequete on oConn, or on the shared SQLConn when none is given. The
    ''' reader and its uncommitted transaction stay open on return, so the caller must close the
    ''' reader; the connection stays open until the next call on it closes it.
    ''' </summary>
    Public Sub LectureFBReader(ByRef ReaderFB As OleDbDataReader, ByVal sRequete As String, Optional ByVal oConn As OleDbConnection = Nothing)
        If oConn Is Nothing Then
            oConn = SQLConn
        End If

        ' Closing first lets the connection be reopened with a fresh transaction even when an
        ' earlier call left it open with a reader, so the Closed test below always holds here.
        oConn.Close()
        ' A connection with no connection string is given the module-wide ConnStr before opening.
        If oConn.ConnectionString = "" Then
            oConn.ConnectionString = ConnStr
        End If

        Dim FBCmd As New OleDbCommand

        If oConn.State = ConnectionState.Closed Then
            oConn.Open()
        End If

        FBCmd = oConn.CreateCommand
        ' The command is bound to the transaction begun on this connection, and that transaction
        ' is not committed here.
        FBCmd.Transaction = oConn.BeginTransaction
        FBCmd.CommandText = sRequete
        gsQueryEnCours = sRequete
        ReaderFB = FBCmd.ExecuteReader
    End Sub
    ''' <summary>
    ''' Same steps as LectureFBReader, also defaulting to SQLConn.
    ''' </summary>
    Public Sub LectureFBReaderResRetUneVal(ByRef ReaderFB As OleDbDataReader, ByVal sRequete As String, Optional ByVal oConn As OleDbConnection = Nothing)
        If oConn Is Nothing Then
            oConn = SQLConn
        End If

        oConn.Close()
        If oConn.ConnectionString = "" Then
            oConn.ConnectionString = ConnStr
        End If

        Dim FBCmd As New OleDbCommand

        If oConn.State = ConnectionState.Closed Then
            oConn.Open()
        End If

        FBCmd = oConn.CreateCommand
        FBCmd.Transaction = oConn.BeginTransaction
        FBCmd.CommandText = sRequete
        gsQueryEnCours = sRequete
        ReaderFB = FBCmd.ExecuteReader
    End Sub

    ''' <summary>
    ''' Same steps as LectureFBReader, defaulting to SQLConn2. When SQLConn2 is a separate object, a
    ''' reader opened here stays usable while LectureFBReader runs on SQLConn.
    ''' </summary>
    Public Sub LectureFBReader2(ByRef ReaderFB As OleDbDataReader, ByVal sRequete As String, Optional ByVal oConn As OleDbConnection = Nothing)
        If oConn Is Nothing Then
            oConn = SQLConn2
        End If

        oConn.Close()

        If oConn.ConnectionString = "" Then
            oConn.ConnectionString = ConnStr
        End If

        Dim FBCmd As New OleDbCommand

        If oConn.State = ConnectionState.Closed Then
            oConn.Open()
        End If
        FBCmd = oConn.CreateCommand
        FBCmd.Transaction = oConn.BeginTransaction()
        FBCmd.CommandText = sRequete
        gsQueryEnCours = sRequete
        ReaderFB = FBCmd.ExecuteReader
    End Sub
    ''' <summary>
    ''' Same steps as LectureFBReader, defaulting to SQLConn3.
    ''' </summary>
    Public Sub LectureFBReader3(ByRef ReaderFB As OleDbDataReader, ByVal sRequete As String, Optional ByVal oConn As OleDbConnection = Nothing)
        If oConn Is Nothing Then
            oConn = SQLConn3
        End If

        oConn.Close()

        If oConn.ConnectionString = "" Then
            oConn.ConnectionString = ConnStr
        End If

        Dim FBCmd As New OleDbCommand

        If oConn.State = ConnectionState.Closed Then
            oConn.Open()
        End If
        FBCmd = oConn.CreateCommand
        FBCmd.Transaction = oConn.BeginTransaction()
        FBCmd.CommandText = sRequete
        gsQueryEnCours = sRequete
        ReaderFB = FBCmd.ExecuteReader
    End Sub

    ''' <summary>
    ''' Same steps as LectureFBReader, defaulting to SQLConn4.
    ''' </summary>
    Public Sub LectureFBReader4(ByRef ReaderFB As OleDbDataReader, ByVal sRequete As String, Optional ByVal oConn As OleDbConnection = Nothing)
        If oConn Is Nothing Then
            oConn = SQLConn4
        End If

        oConn.Close()

        If oConn.ConnectionString = "" Then
            oConn.ConnectionString = ConnStr
        End If

        Dim FBCmd As New OleDbCommand

        If oConn.State = ConnectionState.Closed Then
            oConn.Open()
        End If
        FBCmd = oConn.CreateCommand
        FBCmd.Transaction = oConn.BeginTransaction()
        FBCmd.CommandText = sRequete
        gsQueryEnCours = sRequete
        ReaderFB = FBCmd.ExecuteReader
    End Sub

    ''' <summary>
    ''' Same steps as LectureFBReader, defaulting to SQLConn5.
    ''' </summary>
    Public Sub LectureFBReader5(ByRef ReaderFB As OleDbDataReader, ByVal sRequete As String, Optional ByVal oConn As OleDbConnection = Nothing)
        If oConn Is Nothing Then
            oConn = SQLConn5
        End If

        oConn.Close()

        If oConn.ConnectionString = "" Then
            oConn.ConnectionString = ConnStr
        End If

        Dim FBCmd As New OleDbCommand

        If oConn.State = ConnectionState.Closed Then
            oConn.Open()
        End If
        FBCmd = oConn.CreateCommand
        FBCmd.Transaction = oConn.BeginTransaction()
        FBCmd.CommandText = sRequete
        gsQueryEnCours = sRequete
        ReaderFB = FBCmd.ExecuteReader
    End Sub

    ''' <summary>
    ''' Same steps as LectureFBReader, defaulting to SQLConn6.
    ''' </summary>
    Public Sub LectureFBReader6(ByRef ReaderFB As OleDbDataReader, ByVal sRequete As String, Optional ByVal oConn As OleDbConnection = Nothing)
        If oConn Is Nothing Then
            oConn = SQLConn6
        End If

        oConn.Close()

        If oConn.ConnectionString = "" Then
            oConn.ConnectionString = ConnStr
        End If

        Dim FBCmd As New OleDbCommand

        If oConn.State = ConnectionState.Closed Then
            oConn.Open()
        End If
        FBCmd = oConn.CreateCommand
        FBCmd.Transaction = oConn.BeginTransaction()
        FBCmd.CommandText = sRequete
        gsQueryEnCours = sRequete
        ReaderFB = FBCmd.ExecuteReader
    End Sub

    ''' <summary>
    ''' Returns a date as a single-quoted SQL literal: "d" keeps day.month.year, "t" keeps hours and
    ''' minutes, and any other format gives both. Seconds are always dropped.
    ''' </summary>
    Public Function FormatDateDBase(ByVal DateAConvertir As Date, Optional ByVal sFormat As String = "") As String
        Dim Resultat As String
        If sFormat = "d" Then
            Resultat = "'" & Format(DateAConvertir, "dd.MM.yyyy") & "'"
        ElseIf sFormat = "t" Then
            Resultat = "'" & Format(DateAConvertir, "HH:mm") & "'"
        Else
            ' A value at midnight is written with an explicit "00:00" time part.
            If DateAConvertir.Hour = 0 And DateAConvertir.Minute = 0 Then
                Resultat = "'" & Format(DateAConvertir, "dd.MM.yyyy 00:00") & "'"
            Else
                Resultat = "'" & Format(DateAConvertir, "dd.MM.yyyy HH:mm") & "'"
            End If
        End If
        FormatDateDBase = Resultat
    End Function

    Public Function ConvTimeInt(ByVal Temps As DateTime) As Double

        Dim iHeure As Integer
        Dim iMinute As Integer
        Dim iSeconde As Integer

        iHeure = Temps.Hour
        iMinute = Temps.Minute
        iSeconde = Temps.Second

        ' Seconds since midnight, with the date part ignored: 01:02:03 gives 3600 + 120 + 3 =
        ' 3723.
        ConvTimeInt = (iHeure * 3600) + (iMinute * 60) + iSeconde

    End Function

    Public Function ConvTimeIntAsTime(ByVal Temps As TimeSpan) As Double

        ' TotalSeconds counts whole days and fractions too: one day plus 1.5 s gives 86401.5.
        ConvTimeIntAsTime = Temps.TotalSeconds

    End Function

    ''' <summary>
    ''' Adds the hours, minutes and seconds to midnight one unit at a time and keeps only the time
    ''' of day, so overflow wraps: H=1, m=90, s=30 gives 01:00, then 02:30, then "02:30:30", and
    ''' H=25 gives "01:00:00".
    ''' </summary>
    Public Function ConvIntTime(ByVal H As Integer, ByVal m As Integer, ByVal s As Integer, Optional ByVal TypeTemps24hres As Boolean = False) As String
        Dim sTime As String
        sTime = "00:00:00"
        ' Each step formats back to "HH:mm:ss" text, which DateAdd converts to a date again on the
        ' next step.
        sTime = Format(DateAdd("h", H, sTime), "HH:mm:ss")
        sTime = Format(DateAdd("n", m, sTime), "HH:mm:ss")
        sTime = Format(DateAdd("s", s, sTime), "HH:mm:ss")

        ConvIntTime = sTime

    End Function

    Function IsValidEmail(ByVal email As String) As Boolean
        Dim strPattern As String

        ' An e-mail address must have a "@" and a "."
        strPattern = "^[-a-zA-Z0-9-][-._a-zA-Z0-9]*@[-.a-zA-Z0-9]+" & _
                      "(\.[-.a-zA-Z0-9]+)*\.(com|edu|info|gov|int|mil|" & _
                      "net|org|biz|name|museum|coop|aero|pro|tv|[a-zA-Z]{2})$"

        Dim exp As New System.Text.RegularExpressions.Regex( _
             strPattern, System.Text.RegularExpressions.RegexOptions.IgnorePatternWhitespace)

        IsValidEmail = False
        ' Null or empty input returns False without running the regex.
        If String.IsNullOrEmpty(email) Then
            IsValidEmail = False
        Else
            IsValidEmail = exp.IsMatch(email)
        End If
    End Function

    ''' <summary>
    ''' Returns a display string for one field. A non-empty sValChamps is formatted itself;
    ''' otherwise column NoChampsEnCours of FBReader is read. Null dates and times give the text
    ''' "NULL", and null text or image paths give "".
    ''' </summary>
    Public Function FormatChampsDBase(ByVal sTypeChamps As String, Optional ByVal FBReader As OleDbDataReader = Nothing, Optional ByVal NoChampsEnCours As Integer = 0, Optional ByVal sValChamps As String = "") As String


        Dim ValueToReturn As String
        If sValChamps <> "" Then
            ValueToReturn = ""
            If sTypeChamps Like "argent*" Then
                ' Same decimals rule as FormatString: "argent2" uses "c2".
                ValueToReturn = Format(sValChamps, "c" & Mid(sTypeChamps, 7, 1))
            End If

            If sTypeChamps Like "nombre*" Then
                ValueToReturn = Format(sValChamps, "n" & Mid(sTypeChamps, 7, 1))
            End If

            Select Case sTypeChamps
                Case "texte"
                    ValueToReturn = sValChamps
                Case "date"
                    If sValChamps = "" Then
                        ValueToReturn = "NULL"
                    Else
                        ValueToReturn = sValChamps
                    End If
                Case "heure"
                    ' Even when a string value is given, the time types test FBReader for null, so
                    ' a reader positioned on a row is still required.
                    If FBReader(NoChampsEnCours) Is DBNull.Value Then
                        ValueToReturn = "NULL"
                    Else
                        ' The time is prefixed with today's date, giving a date-and-time text.
                        ValueToReturn = Now.Date & " " & sValChamps
                    End If
                Case "heure:ss"
                    If FBReader(NoChampsEnCours) Is DBNull.Value Then
                        ValueToReturn = "NULL"
                    Else
                        ValueToReturn = Now.Date & " " & sValChamps
                    End If
                Case "chemin_image"
                    ValueToReturn = sValChamps
                Case "bool"
                    If sValChamps = "1" Then
                        ValueToReturn = "1"
                    ElseIf sValChamps = "0" Then
                        ValueToReturn = "0"
                    End If
            End Select

        Else
            ValueToReturn = ""

            If sTypeChamps Like "argent*" Then
                ValueToReturn = Format(FBReader.GetValue(NoChampsEnCours), "c" & Mid(sTypeChamps, 7, 1))
            End If

            If sTypeChamps Like "nombre*" Then
                ' Writes the raw column value to the trace listeners before it is formatted.
                Trace.WriteLine(FBReader.GetValue(NoChampsEnCours))
                ValueToReturn = Format(FBReader.GetValue(NoChampsEnCours), "n" & Mid(sTypeChamps, 7, 1))
            End If

            Select Case sTypeChamps
                Case "texte"
                    If FBReader(NoChampsEnCours) Is DBNull.Value Then
                        ValueToReturn = ""
                    Else
                        ValueToReturn = FBReader.GetString(NoChampsEnCours)
                    End If
                Case "date"
                    If FBReader(NoChampsEnCours) Is DBNull.Value Then
                        ValueToReturn = "NULL"
                    Else
                        ValueToReturn = FBReader.GetDateTime(NoChampsEnCours).ToString
                    End If
                Case "heure"
                    If FBReader(NoChampsEnCours) Is DBNull.Value Then
                        ValueToReturn = "NULL"
                    Else
                        ' The column is read as a TimeSpan, and its text follows today's date.
                        ValueToReturn = Now.Date & " " & FBReader.GetTimeSpan(NoChampsEnCours).ToString
                    End If
                Case "heure:ss"
                    If FBReader(NoChampsEnCours) Is DBNull.Value Then
                        ValueToReturn = "NULL"
                    Else
                        ValueToReturn = Now.Date & " " & FBReader.GetTimeSpan(NoChampsEnCours).ToString
                    End If
                Case "chemin_image"
                    If FBReader(NoChampsEnCours) Is DBNull.Value Then
                        ValueToReturn = ""
                    Else
                        ValueToReturn = FBReader.GetString(NoChampsEnCours)
                    End If
                Case "bool"

                    ' The column is read as a string. Values other than "1" or "0" leave the
                    ' result "".
                    If FBReader.GetString(NoChampsEnCours) = "1" Then
                        ValueToReturn = "1"
                    ElseIf FBReader.GetString(NoChampsEnCours) = "0" Then
                        ValueToReturn = "0"
                    End If
            End Select

        End If

        FormatChampsDBase = ValueToReturn

    End Function

    ''' <summary>
    ''' Fills sTxt_Rech(n) with a LIKE pattern from the control named Txt_Rech&lt;n&gt; or
    ''' ComboBoxRech&lt;n&gt;, for n below NB_ChampsRecherche. The search covers a container named
    ''' "GroupBox1" directly on Feuille, or GroupBoxRech when DefinitionManuelleGroupBox is True.
    ''' Slots with no matching control keep their old value, and sTxt_Rech must hold at least
    ''' NB_ChampsRecherche elements.
    ''' </summary>
    Public Sub RetTexteRech(ByVal Feuille As Object, ByRef sTxt_Rech As Array, ByVal NB_ChampsRecherche As Integer, ByVal sChampsRecherche As Array, Optional ByVal DefinitionManuelleGroupBox As Boolean = False, Optional ByVal GroupBoxRech As GroupBox = Nothing)
        Dim iCpt As Integer
        Dim Control As Control
        Dim ContainerControl As Control

        If DefinitionManuelleGroupBox = False Then

            For Each ContainerControl In Feuille.Controls
                If ContainerControl.Name = "GroupBox1" Then
                    For Each Control In ContainerControl.Controls
                        If Control.Name Like "Txt_Rech*" Or Control.Name Like "ComboBoxRech*" Then

                            For iCpt = 0 To NB_ChampsRecherche - 1

                                ' These patterns have no wildcards, so the name must match
                                ' exactly: Txt_Rech10 is not taken as Txt_Rech1.
                                If Control.Name Like "Txt_Rech" & iCpt.ToString Or Control.Name Like "ComboBoxRech" & iCpt.ToString Then

                                    sTxt_Rech(iCpt) = CheckApos(Control.Text)

                                    ' A leading "%" is added, the text is upper-cased and "*"
                                    ' becomes "%": "ab*c" gives "%AB%C".
                                    sTxt_Rech(iCpt) = "%" & UCase(Replace(sTxt_Rech(iCpt), "*", "%"))


                                End If
                            Next

                        End If
                    Next
                End If
            Next
        Else

            For Each Control In GroupBoxRech.Controls

                If Control.Name Like "Txt_Rech*" Or Control.Name Like "ComboBoxRech*" Then

                    For iCpt = 0 To NB_ChampsRecherche - 1



                        If Control.Name Like "Txt_Rech" & iCpt.ToString Or Control.Name Like "ComboBoxRech" & iCpt.ToString Then

                            sTxt_Rech(iCpt) = CheckApos(Control.Text)

                            sTxt_Rech(iCpt) = "%" & UCase(Replace(sTxt_Rech(iCpt), "*", "%"))


                        End If

                    Next

                End If

            Next
        End If
    End Sub
    ''' <summary>
    ''' Maps 1 to 26 onto "A" to "Z" (3 gives "C"); any other value returns "".
    ''' </summary>
    Public Function RetLettreSelonChiffre(ByVal iChiffre As Integer) As String
        Dim NomLettre As String
        NomLettre = ""
        Select Case iChiffre
            Case 1
                NomLettre = "A"
            Case 2
                NomLettre = "B"
            Case 3
                NomLettre = "C"
            Case 4
                NomLettre = "D"
            Case 5
                NomLettre = "E"
            Case 6
                NomLettre = "F"
            Case 7
                NomLettre = "G"
            Case 8
                NomLettre = "H"
            Case 9
                NomLettre = "I"
            Case 10
                NomLettre = "J"
            Case 11
                NomLettre = "K"
            Case 12
                NomLettre = "L"
            Case 13
                NomLettre = "M"
            Case 14
                NomLettre = "N"
            Case 15
                NomLettre = "O"
            Case 16
                NomLettre = "P"
            Case 17
                NomLettre = "Q"
            Case 18
                NomLettre = "R"
            Case 19
                NomLettre = "S"
            Case 20
                NomLettre = "T"
            Case 21
                NomLettre = "U"
            Case 22
                NomLettre = "V"
            Case 23
                NomLettre = "W"
            Case 24
                NomLettre = "X"
            Case 25
                NomLettre = "Y"
            Case 26
                NomLettre = "Z"
        End Select

        RetLettreSelonChiffre = NomLettre
    End Function

    ''' <summary>
    ''' Fills myTableData with the rows of myCommand on a new connection, using ConnStr when Conn is
    ''' empty. The table is added to a new DataSet first, so it must not already belong to one, or
    ''' the Add throws.
    ''' </summary>
    Public Sub FillDataGrid(ByVal myTableData As DataTable, ByVal myCommand As String, Optional ByVal Conn As String = "")

        If Conn = "" Then
            Conn = ConnStr
        End If

        Dim myConnection As New OleDbConnection(Conn)
        Dim myData As New DataSet
        gsQueryEnCours = myCommand
        Dim myAdapterCommand As New OleDbCommand(myCommand, myConnection)
        Dim myAdapter As New OleDbDataAdapter(myAdapterCommand)
        myData.Tables.Add(myTableData)
        myConnection.Open()
        Dim OleTran As OleDbTransaction = myConnection.BeginTransaction()
        myAdapterCommand.Transaction = OleTran

        Try
            ' Rows are loaded into the table passed in, found by its own TableName.
            myAdapter.Fill(myData, myTableData.TableName)

        Catch ex As Exception
            ' A fill error is only shown in a message box; the transaction is then still committed
            ' and the connection closed.
            MsgBox(ex.Message)

        End Try

        OleTran.Commit()
        myConnection.Close()
    End Sub
End Module
