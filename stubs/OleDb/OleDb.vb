' Stand-in for System.Data.OleDb with the LCPI.IBProvider (no OLE DB under Mono): hands on to
' FirebirdSql.Data.FirebirdClient. Location=<path> opens <path> embedded, Location=<host>:<path> a server.
Imports FirebirdSql.Data.FirebirdClient

Namespace Global.System.Data.OleDb

    Public Class OleDbException
        Inherits Common.DbException

        Friend Sub New(ByVal ex As Exception)
            MyBase.New(ex.Message, ex)
        End Sub

        Friend Shared Sub RunSub(ByVal f As Action)
            Try
                f()
            Catch ex As FbException
                Throw New OleDbException(ex)
            End Try
        End Sub

        Friend Shared Function Run(Of T)(ByVal f As Func(Of T)) As T
            Dim v As T
            RunSub(Sub() v = f())
            Return v
        End Function
    End Class

    Public Class OleDbConnection
        Friend Fb As New FbConnection()
        Private sConnStr As String = ""

        Public Sub New()
        End Sub

        Public Sub New(ByVal sConn As String)
            ConnectionString = sConn
        End Sub

        Public Property ConnectionString() As String
            Get
                Return sConnStr
            End Get
            Set(ByVal value As String)
                sConnStr = value
                Fb.ConnectionString = Traduire(value)
            End Set
        End Property

        ' Provider string to FirebirdClient: user id, Password and Location; ctype gives UTF8.
        Private Shared Function Traduire(ByVal sConn As String) As String
            Dim b As New FbConnectionStringBuilder()
            b.Charset = "UTF8"
            For Each sPart As String In sConn.Split(";"c)
                Dim i As Integer = sPart.IndexOf("="c)
                If i < 0 Then Continue For
                Dim sVal As String = sPart.Substring(i + 1).Trim()
                Select Case sPart.Substring(0, i).Trim().ToLowerInvariant()
                    Case "user id" : b.UserID = sVal
                    Case "password" : b.Password = sVal
                    Case "location"
                        Dim j As Integer = sVal.IndexOf(":"c)
                        If j > 1 Then
                            b.DataSource = sVal.Substring(0, j)
                            sVal = sVal.Substring(j + 1)
                        Else
                            b.ServerType = FbServerType.Embedded
                            b.ClientLibrary = "libfbclient.so.2"
                            ' The provider's pool detaches on its own threads, which hangs the embedded
                            ' engine; each Close detaches on the caller's thread instead.
                            b.Pooling = False
                        End If
                        b.Database = sVal.Replace("\"c, IO.Path.DirectorySeparatorChar)
                End Select
            Next
            Return b.ToString()
        End Function

        Public ReadOnly Property State() As ConnectionState
            Get
                Return Fb.State
            End Get
        End Property

        Public Sub Open()
            OleDbException.RunSub(Sub() Fb.Open())
        End Sub

        Public Sub Close()
            Fb.Close()
        End Sub

        Public Function BeginTransaction() As OleDbTransaction
            Return New OleDbTransaction(OleDbException.Run(Function() Fb.BeginTransaction()))
        End Function

        Public Shared Sub ReleaseObjectPool()
            FbConnection.ClearAllPools()
        End Sub

        Public Function CreateCommand() As OleDbCommand
            Return New OleDbCommand("", Me)
        End Function
    End Class

    Public Class OleDbTransaction
        Friend Fb As FbTransaction

        Friend Sub New(ByVal t As FbTransaction)
            Fb = t
        End Sub

        Public Sub Commit()
            OleDbException.RunSub(Sub() Fb.Commit())
        End Sub
    End Class

    Public Class OleDbCommand
        Public Property CommandText As String = ""
        Public Property Connection As OleDbConnection
        Public Property Transaction As OleDbTransaction
        ' Values for the "?" markers, in order.
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal sText As String, ByVal cn As OleDbConnection)
            CommandText = sText
            Connection = cn
        End Sub

        Friend Function Fb() As FbCommand
            ' With no Connection set, this throws NullReferenceException here, and Run lets it
            ' through because it wraps only FbException; System.Data.OleDb throws
            ' InvalidOperationException instead.
            Dim cmd As New FbCommand(CommandText, Connection.Fb, If(Transaction Is Nothing, Nothing, Transaction.Fb))
            For Each oValeur As Object In Parameters
                cmd.Parameters.Add(New FbParameter With {.Value = oValeur})
            Next
            Return cmd
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(OleDbException.Run(Function() Fb().ExecuteReader()))
        End Function

        Public Function ExecuteNonQuery() As Integer
            Return OleDbException.Run(Function() Fb().ExecuteNonQuery())
        End Function
    End Class

    Public Class OleDbParameterCollection
        Inherits List(Of Object)

        ''' <summary>
        ''' The name is dropped and nothing is returned, unlike System.Data.OleDb, whose
        ''' AddWithValue returns the new OleDbParameter; in both, values bind to the "?" markers by
        ''' position only.
        ''' </summary>
        Public Sub AddWithValue(ByVal sNom As String, ByVal oValeur As Object)
            Add(oValeur)
        End Sub
    End Class

    Public Class OleDbDataReader
        Private r As FbDataReader

        Friend Sub New(ByVal rd As FbDataReader)
            r = rd
        End Sub

        Public Function Read() As Boolean
            Return OleDbException.Run(Function() r.Read())
        End Function

        Public Sub Close()
            r.Close()
        End Sub

        Default Public ReadOnly Property Item(ByVal i As Integer) As Object
            Get
                Return r.GetValue(i)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal sNom As String) As Object
            Get
                Return r(sNom)
            End Get
        End Property

        Public Function GetValue(ByVal i As Integer) As Object
            Return r.GetValue(i)
        End Function

        ' DBNull throws InvalidCastException, as with OLE DB; numbers (COUNT is BIGINT) convert.
        Public Function GetString(ByVal i As Integer) As String
            Return CStr(r.GetValue(i))
        End Function

        ''' <summary>
        ''' CInt also converts strings and rounds fractional values to even (2.5 gives 2), where
        ''' System.Data.OleDb's GetInt32 does no conversion and throws InvalidCastException unless
        ''' the column holds a 32-bit integer.
        ''' </summary>
        Public Function GetInt32(ByVal i As Integer) As Integer
            Return CInt(r.GetValue(i))
        End Function

        Public Function GetDateTime(ByVal i As Integer) As Date
            Return CDate(r.GetValue(i))
        End Function

        Public Function GetTimeSpan(ByVal i As Integer) As TimeSpan
            Return DirectCast(r.GetValue(i), TimeSpan)
        End Function
    End Class

    Public Class OleDbDataAdapter
        Private cmd As OleDbCommand

        Public Sub New(ByVal c As OleDbCommand)
            cmd = c
        End Sub

        Public Function Fill(ByVal ds As DataSet, ByVal sTable As String) As Integer
            Return OleDbException.Run(Function() New FbDataAdapter(cmd.Fb()).Fill(ds, sTable))
        End Function
    End Class

End Namespace
