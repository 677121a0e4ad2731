' Stand-in for OmniconDBE.DBEngine, the database engine library the program was built against (not
' to be had). Written from its callers in src/, it hands every call on to FirebirdSql.Data.FirebirdClient:
' the 6-argument constructor opens a direct connection, the 3-argument one stands in for the remote
' DBE service by reaching the same kind of Firebird database (alias "domo") on the host of the address.
Imports FirebirdSql.Data.FirebirdClient

Namespace OmniconDBE
    Public Class DBEngine
        Private Const ServiceDatabase As String = "domo"
        Private Const ServiceUser As String = "DOMOUSR"
        Private Const ServicePassword As String = "<password>"

        Private conn As FbConnection
        Private tran As FbTransaction
        Private connString As String
        Private direct As Boolean

        ''' <summary>Direct connection; host "" means a database file on this machine.</summary>
        Public Sub New(ByVal host As String, ByVal database As String, ByVal user As String, ByVal password As String, ByVal dbType As Integer, ByVal flag As Boolean)
            direct = True
            Open(If(host = "", "localhost", host), database, user, password)
        End Sub

        ''' <summary>Remote-service form: the address is a URI or a host name.</summary>
        Public Sub New(ByVal address As String, ByVal user As String, ByVal password As String)
            direct = False
            Dim host As String = address
            If address.Contains("://") Then host = New Uri(address).Host
            Open(host, ServiceDatabase, If(user = "", ServiceUser, user), If(password = "", ServicePassword, password))
        End Sub

        Private Sub Open(ByVal host As String, ByVal database As String, ByVal user As String, ByVal password As String)
            Dim csb As New FbConnectionStringBuilder()
            csb.DataSource = host
            csb.Port = 3050
            csb.Database = database
            csb.UserID = user
            csb.Password = password
            csb.Charset = "UTF8"
            csb.Dialect = 3
            connString = csb.ToString()
            conn = New FbConnection(connString)
            conn.Open()
        End Sub

        Public ReadOnly Property IsDirectConnection As Boolean
            Get
                Return direct
            End Get
        End Property

        Public Function GetConnString() As String
            Return connString
        End Function

        Public Function GetCommand() As FbCommand
            Return New FbCommand("", conn, tran)
        End Function

        Public Sub BeginTransaction()
            tran = conn.BeginTransaction()
        End Sub

        Public Sub CommitTransaction()
            If tran IsNot Nothing Then tran.Commit()
            tran = Nothing
        End Sub

        Public Sub RollbackTransaction()
            If tran IsNot Nothing Then tran.Rollback()
            tran = Nothing
        End Sub

        ''' <summary>Fills ds like a data adapter (table "Table", appending); returns the rows read.</summary>
        Public Function readQuery(ByVal sql As String, ByVal ds As DataSet) As Integer
            Using da As New FbDataAdapter(GetCommand())
                da.SelectCommand.CommandText = sql
                Return da.Fill(ds)
            End Using
        End Function

        Public Function execQuery(ByVal sql As String) As Integer
            Using cmd As FbCommand = GetCommand()
                cmd.CommandText = sql
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        ''' <summary>Runs sql with its ? placeholders bound to values, in order.</summary>
        Public Function execQueryVar(ByVal sql As String, ByVal ParamArray values() As Object) As Integer
            Using cmd As FbCommand = GetCommand()
                Dim text As New System.Text.StringBuilder()
                Dim n As Integer = 0
                Dim quoted As Boolean = False
                For Each c As Char In sql
                    If c = "'"c Then quoted = Not quoted
                    If c = "?"c AndAlso Not quoted Then
                        text.Append("@p" & n)
                        Dim p As FbParameter = cmd.Parameters.Add("@p" & n, If(TypeOf values(n) Is Byte(), FbDbType.Binary, FbDbType.VarChar))
                        p.Value = If(values(n), DBNull.Value)
                        n += 1
                    Else
                        text.Append(c)
                    End If
                Next
                cmd.CommandText = text.ToString()
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Public Sub CloseConnection()
            If tran IsNot Nothing Then RollbackTransaction()
            conn.Close()
        End Sub

        ''' <summary>The DBE service stops a driver's process; no driver processes run beside this stand-in.</summary>
        Public Sub stopDriver(ByVal driverId As String)
        End Sub
    End Class
End Namespace
