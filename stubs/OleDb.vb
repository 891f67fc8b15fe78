' Stand-in for System.Data.OleDb. Mono's own OleDb throws "OleDb is not implemented" and the Jet
' engine cannot be had here, so these classes hand every call on to SQLite through Mono's own
' provider (Mono.Data.Sqlite). The Data Source of the connection string names the database file;
' "?" markers bind by position, as in OLE DB. Only the members the program calls are here.
Imports System.Data.Common
Imports System.IO

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable

        ''' <summary>Mono's SQLite provider, which every class here hands on to.</summary>
        Friend Shared ReadOnly Sqlite As DbProviderFactory = DbProviderFactories.GetFactory("Mono.Data.Sqlite")
        Friend ReadOnly Inner As DbConnection = Sqlite.CreateConnection()

        ''' <summary>
        ''' Points the SQLite connection at the file named by Data Source. Backslashes become this
        ''' system's separator, and a missing file fails to open as Jet would, instead of being created.
        ''' </summary>
        Public Property ConnectionString As String
            Get
                Return connectionText
            End Get
            Set(ByVal value As String)
                connectionText = value
                Dim builder As New DbConnectionStringBuilder()
                builder.ConnectionString = value
                Dim dataSource As String = CStr(builder("Data Source")).Replace("\"c, Path.DirectorySeparatorChar)
                Inner.ConnectionString = "Data Source=" & dataSource & ";FailIfMissing=True"
            End Set
        End Property
        Private connectionText As String = ""

        Public Sub Open()
            Inner.Open()
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly Values As New List(Of Object)

        ''' <summary>The name is only a label: values bind to the "?" markers in the order added.</summary>
        Public Sub AddWithValue(ByVal parameterName As String, ByVal value As Object)
            Values.Add(value)
        End Sub

        Public Sub Clear()
            Values.Clear()
        End Sub
    End Class

    Public Class OleDbCommand
        Implements IDisposable

        Public Property Connection As OleDbConnection
        Public Property CommandText As String = ""
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        ''' <summary>Builds the SQLite command for the current text and values.</summary>
        Friend Function CreateInner() As DbCommand
            Dim command As DbCommand = Connection.Inner.CreateCommand()
            command.CommandText = CommandText
            For Each value As Object In Parameters.Values
                Dim parameter As DbParameter = command.CreateParameter()
                parameter.Value = value
                command.Parameters.Add(parameter)
            Next
            Return command
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(CreateInner().ExecuteReader())
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using command As DbCommand = CreateInner()
                Return command.ExecuteNonQuery()
            End Using
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class OleDbDataReader
        Private ReadOnly Inner As DbDataReader

        Friend Sub New(ByVal reader As DbDataReader)
            Inner = reader
        End Sub

        Public ReadOnly Property HasRows As Boolean
            Get
                Return Inner.HasRows
            End Get
        End Property

        Public Sub Close()
            Inner.Close()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable

        Public Property SelectCommand As OleDbCommand

        ''' <summary>Fills the named table of the data set from SelectCommand; returns the rows added.</summary>
        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Dim adapter As DbDataAdapter = OleDbConnection.Sqlite.CreateDataAdapter()
            adapter.SelectCommand = SelectCommand.CreateInner()
            Return adapter.Fill(dataSet, srcTable)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
