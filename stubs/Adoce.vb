' Stand-in for ADOCE, the Pocket PC database engine (InTheHand.Data.Adoce and InTheHand.AdoceNet).
' It hands the work on to SQLite through Mono.Data.Sqlite; only the members the program calls.
Imports Mono.Data.Sqlite

Namespace InTheHand.Data.Adoce

    Public Class AdoceConnection
        Friend Connection As SqliteConnection

        Public Sub Open(ByVal path As String)
            ' The program builds its paths with backslashes; the native engine needs this system's.
            Connection = New SqliteConnection("Data Source=" & path.Replace("\"c, IO.Path.DirectorySeparatorChar))
            Connection.Open()
        End Sub

        Public Sub Close()
            If Connection IsNot Nothing Then Connection.Close()
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                If Connection Is Nothing Then Return ConnectionState.Closed
                Return Connection.State
            End Get
        End Property
    End Class

    Public Class AdoceDataAdapter
        Private ReadOnly adapter As SqliteDataAdapter

        Public Sub New(ByVal sql As String, ByVal connection As AdoceConnection)
            adapter = NewAdapter(sql, connection)
        End Sub

        ''' <summary>An adapter whose command builder writes the new, changed and deleted rows back by key.</summary>
        Friend Shared Function NewAdapter(ByVal sql As String, ByVal connection As AdoceConnection) As SqliteDataAdapter
            Dim result As New SqliteDataAdapter(sql, connection.Connection)
            Dim builder As New SqliteCommandBuilder(result)
            builder.ConflictOption = ConflictOption.OverwriteChanges
            Return result
        End Function

        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Return adapter.Fill(dataSet, srcTable)
        End Function

        Public Function Fill(ByVal dataSet As DataSet, ByVal startRecord As Integer, ByVal maxRecords As Integer, ByVal srcTable As String) As Integer
            Return adapter.Fill(dataSet, startRecord, maxRecords, srcTable)
        End Function

        Public Function Update(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Return adapter.Update(dataSet, srcTable)
        End Function
    End Class

End Namespace

Namespace InTheHand.AdoceNet

    Public Enum LockType
        Optimistic = 3
        LockOptimistic = 3
    End Enum

    Public Class Field
        Private ReadOnly owner As Recordset
        Private ReadOnly name As String

        Friend Sub New(ByVal owner As Recordset, ByVal name As String)
            Me.owner = owner
            Me.name = name
        End Sub

        Public Property Value As Object
            Get
                Return owner.Current(name)
            End Get
            Set(ByVal value As Object)
                owner.Current(name) = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A cursor over the rows of one SELECT. Update and Delete reach the file at once; as in ADO,
    ''' Delete leaves the cursor on the deleted record, so that MoveNext reaches the next one.
    ''' </summary>
    Public Class Recordset
        Private adapter As SqliteDataAdapter
        Private table As DataTable
        Private rows As List(Of DataRow)
        Private position As Integer

        Public Sub Open(ByVal sql As String, ByVal connection As Data.Adoce.AdoceConnection, ByVal lockType As LockType)
            adapter = Data.Adoce.AdoceDataAdapter.NewAdapter(sql, connection)
            table = New DataTable
            adapter.Fill(table)
            rows = table.Rows.Cast(Of DataRow).ToList()
            position = 0
        End Sub

        Friend ReadOnly Property Current As DataRow
            Get
                If EOF Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted.")
                Return rows(position)
            End Get
        End Property

        Public ReadOnly Property EOF As Boolean
            Get
                Return position >= rows.Count
            End Get
        End Property

        Public ReadOnly Property Fields(ByVal name As String) As Field
            Get
                Return New Field(Me, name)
            End Get
        End Property

        Public Sub MoveFirst()
            position = 0
        End Sub

        Public Sub MoveNext()
            position += 1
        End Sub

        Public Sub AddNew()
            Dim row As DataRow = table.NewRow()
            table.Rows.Add(row)
            rows.Add(row)
            position = rows.Count - 1
        End Sub

        Public Sub Update()
            adapter.Update(table)
        End Sub

        Public Sub Delete()
            Current.Delete()
            adapter.Update(table)
        End Sub

        Public Sub Close()
            adapter.Dispose()
        End Sub
    End Class

End Namespace
