' Stand-in for the host library ISH.XMLStructure: the project's data sources, the open drawing
' and the data provider interface. The database behind it is PostgreSQL (see README.md).
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports Npgsql

Namespace ISH.XMLStructure

    Public Class ISHDataSource
        Private ReadOnly m_Name As String
        Private ReadOnly m_ConnectionString As String
        Private m_Connection As NpgsqlConnection

        Public Sub New(ByVal Name As String, ByVal ConnectionString As String)
            m_Name = Name
            m_ConnectionString = ConnectionString
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return m_Name
            End Get
        End Property

        Public ReadOnly Property Connection As DbConnection
            Get
                If m_Connection Is Nothing Then
                    m_Connection = New NpgsqlConnection(m_ConnectionString)
                    m_Connection.Open()
                End If
                Return m_Connection
            End Get
        End Property

        ''' <summary>T-SQL's [name] quoting becomes PostgreSQL's "name".</summary>
        Private Shared Function Bridge(ByVal Sql As String) As String
            Return Regex.Replace(Sql, "\[([A-Za-z_][A-Za-z0-9_ ]*)\]", Function(m) """" & m.Groups(1).Value.ToLower() & """")
        End Function

        ''' <summary>Each call has a pooled connection of its own, so that calls may come from several threads.</summary>
        Private Function Run(Of T)(ByVal Sql As String, ByVal Parameters As IEnumerable(Of DbParameter), ByVal Work As Func(Of NpgsqlCommand, T)) As T
            Using c As New NpgsqlConnection(m_ConnectionString), cmd As New NpgsqlCommand(Bridge(Sql), c)
                c.Open()
                If Parameters IsNot Nothing Then
                    For Each p As DbParameter In Parameters
                        cmd.Parameters.Add(p)
                    Next
                End If
                Return Work(cmd)
            End Using
        End Function

        ''' <summary>A plain fill; string columns carry their length from the result's schema.</summary>
        Public Function RunQuery(ByVal Sql As String, Optional ByVal Parameters As DbParameter() = Nothing) As DataTable
            Return Run(Sql, Parameters, Function(cmd)
                                         Dim dt As New DataTable
                                         Using r As NpgsqlDataReader = cmd.ExecuteReader()
                                             Dim schema = r.GetColumnSchema()
                                             PlainLoader.Load(dt, r)
                                             For Each c In schema
                                                 If c.ColumnSize.GetValueOrDefault > 0 AndAlso dt.Columns(c.ColumnName).DataType Is GetType(String) Then dt.Columns(c.ColumnName).MaxLength = c.ColumnSize.Value
                                             Next
                                         End Using
                                         Return dt
                                     End Function)
        End Function


        Public Function ExcecuteNonQuery(ByVal Sql As String, Optional ByVal Parameters As DbParameter() = Nothing) As Integer
            Return Run(Sql, Parameters, Function(cmd) cmd.ExecuteNonQuery())
        End Function

        ''' <summary>The first column of the first row; Nothing for no row or NULL.</summary>
        Public Function GetValue(ByVal Sql As String, Optional ByVal Parameters As DbParameter() = Nothing) As Object
            Dim v As Object = Run(Sql, Parameters, Function(cmd) cmd.ExecuteScalar())
            If v Is Nothing OrElse IsDBNull(v) Then Return Nothing
            Return v
        End Function

        ''' <summary>Strings go untyped, so PostgreSQL converts them as SQL Server does.</summary>
        Public Function GetNewParameter(ByVal Name As String, ByVal Value As Object) As DbParameter
            Dim p As New NpgsqlParameter(Name, If(Value, DBNull.Value))
            If TypeOf Value Is String OrElse Value Is Nothing OrElse IsDBNull(Value) Then p.NpgsqlDbType = NpgsqlTypes.NpgsqlDbType.Unknown
            Return p
        End Function
    End Class

    ''' <summary>A plain fill from a reader: no keys, no schema.</summary>
    Friend Class PlainLoader
        Inherits DataAdapter
        Public Shared Sub Load(ByVal dt As DataTable, ByVal r As IDataReader)
            Call New PlainLoader().Fill({dt}, r, 0, 0)
        End Sub
    End Class

    Public Class ActiveProjectChangedEventArgs
        Inherits EventArgs
    End Class

    Public Class XMLProject
        Private Shared m_Active As XMLProject
        Private ReadOnly m_DataSources As New Dictionary(Of String, ISHDataSource)

        Public Shared Event ActiveProjectChanged(ByVal sender As Object, ByVal e As ActiveProjectChangedEventArgs)

        Public Shared Property ActiveProject As XMLProject
            Get
                Return m_Active
            End Get
            Set(value As XMLProject)
                m_Active = value
                RaiseEvent ActiveProjectChanged(value, New ActiveProjectChangedEventArgs)
            End Set
        End Property

        ''' <summary>Host side.</summary>
        Public Sub AddDataSource(ByVal ds As ISHDataSource)
            m_DataSources(ds.Name) = ds
        End Sub

        Public Function GetDataSource(ByVal Name As String) As ISHDataSource
            Dim ds As ISHDataSource = Nothing
            m_DataSources.TryGetValue(Name, ds)
            Return ds
        End Function
    End Class

    Public Interface IElementsDataProvider
        ReadOnly Property Name As String
        ReadOnly Property ProvidedName As String
        ReadOnly Property ProvidedName2 As String
        ReadOnly Property ProvidedName3 As String
        Function PublishAll(ByVal Doc As XMLDocument.XMLDoc) As Integer
        Function PublishData(ByVal Doc As XMLDocument.XMLDoc) As Integer
        ReadOnly Property SupportsPublishDataByData As Boolean
        ReadOnly Property SupportsPublishDataByDoc As Boolean
        ReadOnly Property SupportsPulishAll As Boolean
        ReadOnly Property SupportsQuery As Boolean
    End Interface

End Namespace

Namespace ISH.XMLStructure.XMLDocument
    Public Class XMLDoc
        Public Shared Property CurrentXMLDoc As XMLDoc
        Public Property GraphDoc As ISH.ISH2DEngine.ISHDocuments.ISHGDocument
    End Class
End Namespace
