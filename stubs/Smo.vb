' STAND-IN for the SQL Server management library (SMO): no SQL Server can be had here, so the
' members that SQLDigger calls are written over MariaDB through MySqlConnector. ServerInstance is
' the host ("(local)" is this machine); a SQL login is a MariaDB user and password; Windows
' authentication is MariaDB's unix_socket login as the operating-system user. Databases are
' schemas, objects come from information_schema, jobs are events with one step each, and system
' objects are those of MariaDB's own schemas.
Imports MySqlConnector
Imports Microsoft.SqlServer.Management.Common
Imports Microsoft.SqlServer.Management.Smo

Namespace Microsoft.SqlServer.Management.Common

    Public Class ConnectionException
        Inherits Exception

        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub
    End Class

    Public Class ServerConnection

        Public Const SocketPath As String = "/run/mysqld/mysqld.sock"

        Public Property LoginSecure As Boolean
        Public Property Login As String = ""
        Public Property Password As String = ""
        Public Property ServerInstance As String = "(local)"

        Private _Connection As MySqlConnection

        ''' <summary>
        ''' Opens the connection on first use; a refusal raises ConnectionException with the
        ''' server's message.
        ''' </summary>
        Private Function Connection() As MySqlConnection
            If _Connection Is Nothing Then
                Dim csb As New MySqlConnectionStringBuilder
                If LoginSecure Then
                    csb.Server = SocketPath
                    csb.ConnectionProtocol = MySqlConnectionProtocol.UnixSocket
                    csb.UserID = Environment.UserName
                Else
                    csb.Server = If(ServerInstance = "(local)", "localhost", ServerInstance)
                    csb.UserID = Login
                    csb.Password = Password
                End If
                Dim conn As New MySqlConnection(csb.ConnectionString)
                Try
                    conn.Open()
                Catch ex As Exception
                    conn.Dispose()
                    Throw New ConnectionException(ex.Message, ex)
                End Try
                _Connection = conn
            End If
            Return _Connection
        End Function

        ''' <summary>
        ''' Runs a query whose values are passed as parameters @p0, @p1, ... and returns its rows,
        ''' DBNull read as an empty string.
        ''' </summary>
        Friend Function Query(ByVal sql As String, ByVal ParamArray values() As Object) As List(Of String())
            Dim rows As New List(Of String())
            Using cmd As New MySqlCommand(sql, Connection())
                For i As Integer = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, values(i))
                Next
                Using reader As MySqlDataReader = cmd.ExecuteReader()
                    While reader.Read()
                        Dim row(reader.FieldCount - 1) As String
                        For i As Integer = 0 To reader.FieldCount - 1
                            row(i) = If(reader.IsDBNull(i), "", Convert.ToString(reader.GetValue(i)))
                        Next
                        rows.Add(row)
                    End While
                End Using
            End Using
            Return rows
        End Function
    End Class

End Namespace

Namespace Microsoft.SqlServer.Management.Smo

    Public MustInherit Class NamedSmoObject
        Public Property Name As String = ""
    End Class

    ''' <summary>
    ''' A collection that loads its objects from the server on first use.
    ''' </summary>
    Public Class SmoCollection(Of T As NamedSmoObject)
        Implements IEnumerable(Of T)

        Private ReadOnly _Loader As Func(Of IEnumerable(Of T))
        Private _Items As List(Of T)

        Friend Sub New(ByVal loader As Func(Of IEnumerable(Of T)))
            _Loader = loader
        End Sub

        Private Function Items() As List(Of T)
            If _Items Is Nothing Then _Items = New List(Of T)(_Loader())
            Return _Items
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return Items().Count
            End Get
        End Property

        ''' <summary>
        ''' The object of that name, or Nothing when there is none.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal name As String) As T
            Get
                Return Items().Find(Function(o) o.Name = name)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
            Return Items().GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class Server

        Private Shared ReadOnly SystemSchemas() As String = {"information_schema", "mysql", "performance_schema", "sys"}

        Public ReadOnly Property ConnectionContext As New ServerConnection
        Public ReadOnly Property Information As ServerInformation
        Public ReadOnly Property Databases As SmoCollection(Of Database)
        Public ReadOnly Property JobServer As Agent.JobServer

        Public Sub New()
            Information = New ServerInformation(ConnectionContext)
            Databases = New SmoCollection(Of Database)(Function() From row In ConnectionContext.Query("SELECT SCHEMA_NAME FROM information_schema.SCHEMATA ORDER BY SCHEMA_NAME") Select New Database(ConnectionContext, row(0)))
            JobServer = New Agent.JobServer(ConnectionContext)
        End Sub

        ''' <summary>
        ''' The stand-in always reads every field with its collection, so there is nothing to set.
        ''' </summary>
        Public Sub SetDefaultInitFields(ByVal typeObject As Type, ByVal ParamArray fields() As String)
        End Sub

        Friend Shared Function IsSystemSchema(ByVal schema As String) As Boolean
            Return Array.IndexOf(SystemSchemas, schema.ToLowerInvariant()) >= 0
        End Function
    End Class

    Public Class ServerInformation
        Private ReadOnly _Connection As ServerConnection

        Friend Sub New(ByVal connection As ServerConnection)
            _Connection = connection
        End Sub

        ''' <summary>
        ''' Reading it opens the connection.
        ''' </summary>
        Public ReadOnly Property VersionString As String
            Get
                Return _Connection.Query("SELECT VERSION()")(0)(0)
            End Get
        End Property
    End Class

    Public Class Database
        Inherits NamedSmoObject

        Public ReadOnly Property Views As SmoCollection(Of View)
        Public ReadOnly Property StoredProcedures As SmoCollection(Of StoredProcedure)
        Public ReadOnly Property UserDefinedFunctions As SmoCollection(Of UserDefinedFunction)
        Public ReadOnly Property Tables As SmoCollection(Of Table)

        Public Sub New()
        End Sub

        Friend Sub New(ByVal conn As ServerConnection, ByVal schema As String)
            Name = schema
            Dim isSystem As Boolean = Server.IsSystemSchema(schema)
            Views = New SmoCollection(Of View)(Function() From row In conn.Query("SELECT TABLE_NAME, DEFINER, VIEW_DEFINITION FROM information_schema.VIEWS WHERE TABLE_SCHEMA = @p0 ORDER BY TABLE_NAME", schema)
                                                          Select New View With {.Name = row(0), .Owner = row(1).Split("@"c)(0), .IsSystemObject = isSystem,
                                                                                .TextHeader = "CREATE VIEW `" & row(0) & "` AS", .TextBody = row(2)})
            StoredProcedures = New SmoCollection(Of StoredProcedure)(Function() From row In Routines(conn, schema, "PROCEDURE")
                                                                                  Select New StoredProcedure With {.Name = row(0), .IsSystemObject = isSystem,
                                                                                                                   .TextHeader = "CREATE PROCEDURE `" & row(0) & "`(" & row(3) & ")", .TextBody = row(1)})
            UserDefinedFunctions = New SmoCollection(Of UserDefinedFunction)(Function() From row In Routines(conn, schema, "FUNCTION")
                                                                                          Select New UserDefinedFunction With {.Name = row(0), .IsSystemObject = isSystem,
                                                                                                                               .TextHeader = "CREATE FUNCTION `" & row(0) & "`(" & row(3) & ") RETURNS " & row(2), .TextBody = row(1)})
            Tables = New SmoCollection(Of Table)(Function() From row In conn.Query("SELECT TABLE_NAME FROM information_schema.TABLES WHERE TABLE_SCHEMA = @p0 AND TABLE_TYPE <> 'VIEW' ORDER BY TABLE_NAME", schema)
                                                            Select New Table(conn, schema, row(0), isSystem))
        End Sub

        ''' <summary>
        ''' Name, body, return type and parameter list of the schema's routines of one type.
        ''' </summary>
        Private Shared Function Routines(ByVal conn As ServerConnection, ByVal schema As String, ByVal routineType As String) As List(Of String())
            Return conn.Query("SELECT r.ROUTINE_NAME, r.ROUTINE_DEFINITION, r.DTD_IDENTIFIER, " &
                              "(SELECT GROUP_CONCAT(CONCAT_WS(' ', p.PARAMETER_MODE, p.PARAMETER_NAME, p.DTD_IDENTIFIER) ORDER BY p.ORDINAL_POSITION SEPARATOR ', ') " &
                              "FROM information_schema.PARAMETERS p WHERE p.SPECIFIC_SCHEMA = r.ROUTINE_SCHEMA AND p.SPECIFIC_NAME = r.ROUTINE_NAME AND p.ORDINAL_POSITION > 0) " &
                              "FROM information_schema.ROUTINES r WHERE r.ROUTINE_SCHEMA = @p0 AND r.ROUTINE_TYPE = @p1 ORDER BY r.ROUTINE_NAME", schema, routineType)
        End Function
    End Class

    ''' <summary>
    ''' An object whose SQL is TextHeader, which starts with "CREATE ", followed by TextBody.
    ''' </summary>
    Public MustInherit Class ScriptedObject
        Inherits NamedSmoObject

        Public Property TextHeader As String = ""
        Public Property TextBody As String = ""
        ''' <summary>
        ''' IsSystemObject is settable here and is filled from the schema name; in SMO it is a
        ''' read-only property reported by the server.
        ''' </summary>
        Public Property IsSystemObject As Boolean
        ''' <summary>
        ''' MariaDB keeps no encrypted objects.
        ''' </summary>
        Public ReadOnly Property IsEncrypted As Boolean
            Get
                Return False
            End Get
        End Property
    End Class

    Public Class View
        Inherits ScriptedObject
        Public Property Owner As String = ""
    End Class

    Public Class StoredProcedure
        Inherits ScriptedObject
    End Class

    Public Class UserDefinedFunction
        Inherits ScriptedObject
    End Class

    Public Class Trigger
        Inherits ScriptedObject
    End Class

    Public Class Column
        Inherits NamedSmoObject
    End Class

    Public Class Table
        Inherits NamedSmoObject

        ''' <summary>
        ''' As with scripted objects, IsSystemObject is set by this stub's constructor; SMO's Table
        ''' exposes it as read-only.
        ''' </summary>
        Public Property IsSystemObject As Boolean
        Public ReadOnly Property Columns As SmoCollection(Of Column)
        Public ReadOnly Property Triggers As SmoCollection(Of Trigger)

        Public Sub New()
        End Sub

        Friend Sub New(ByVal conn As ServerConnection, ByVal schema As String, ByVal tableName As String, ByVal isSystem As Boolean)
            Name = tableName
            IsSystemObject = isSystem
            Columns = New SmoCollection(Of Column)(Function() From row In conn.Query("SELECT COLUMN_NAME FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = @p0 AND TABLE_NAME = @p1 ORDER BY ORDINAL_POSITION", schema, tableName)
                                                              Select New Column With {.Name = row(0)})
            Triggers = New SmoCollection(Of Trigger)(Function() From row In conn.Query("SELECT TRIGGER_NAME, ACTION_TIMING, EVENT_MANIPULATION, ACTION_STATEMENT FROM information_schema.TRIGGERS WHERE TRIGGER_SCHEMA = @p0 AND EVENT_OBJECT_TABLE = @p1 ORDER BY TRIGGER_NAME", schema, tableName)
                                                                Select New Trigger With {.Name = row(0), .IsSystemObject = isSystem,
                                                                                         .TextHeader = "CREATE TRIGGER `" & row(0) & "` " & row(1) & " " & row(2) & " ON `" & tableName & "` FOR EACH ROW", .TextBody = row(3)})
        End Sub
    End Class

End Namespace

Namespace Microsoft.SqlServer.Management.Smo.Agent

    Public Class JobServer
        Public ReadOnly Property Jobs As SmoCollection(Of Job)

        Friend Sub New(ByVal conn As ServerConnection)
            Jobs = New SmoCollection(Of Job)(Function() From row In conn.Query("SELECT EVENT_SCHEMA, EVENT_NAME, EVENT_DEFINITION FROM information_schema.EVENTS ORDER BY EVENT_SCHEMA, EVENT_NAME")
                                                        Select New Job With {.Name = row(1), .JobSteps = New List(Of JobStep) From {New JobStep With {.ID = 1, .Name = row(0) & "." & row(1), .Command = row(2)}}})
        End Sub
    End Class

    Public Class Job
        Inherits NamedSmoObject
        ''' <summary>
        ''' JobSteps is a plain settable List here, whereas SMO's Job exposes a read-only
        ''' JobStepCollection.
        ''' </summary>
        Public Property JobSteps As List(Of JobStep)
    End Class

    Public Class JobStep
        Public Property ID As Integer
        Public Property Name As String = ""
        Public Property Command As String = ""
    End Class

End Namespace
