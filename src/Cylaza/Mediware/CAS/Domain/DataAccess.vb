Imports System.Configuration
Imports Npgsql

Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>
    ''' One open connection to the EMR database (connection string "EMR"), optionally inside a
    ''' transaction that is rolled back unless Commit is called. Values go in as parameters @p0,
    ''' @p1, ... in the order given; Nothing is sent as NULL.
    ''' </summary>
    Friend Class DataAccess
        Implements IDisposable

        Private ReadOnly _connection As NpgsqlConnection
        Private ReadOnly _transaction As NpgsqlTransaction

        Public Sub New(Optional ByVal bTransaction As Boolean = False)
            _connection = New NpgsqlConnection(ConfigurationManager.ConnectionStrings("EMR").ConnectionString)
            _connection.Open()
            If bTransaction Then _transaction = _connection.BeginTransaction()
        End Sub

        Private Function Command(ByVal sSql As String, ByVal oValues As Object()) As NpgsqlCommand
            Dim oCommand As New NpgsqlCommand(sSql, _connection, _transaction)
            For i As Integer = 0 To oValues.Length - 1
                oCommand.Parameters.AddWithValue("p" & i, If(oValues(i), DBNull.Value))
            Next
            Return oCommand
        End Function

        Public Function Table(ByVal sSql As String, ByVal ParamArray oValues As Object()) As DataTable
            Dim dt As New DataTable()
            Using oAdapter As New NpgsqlDataAdapter(Command(sSql, oValues))
                oAdapter.Fill(dt)
            End Using
            Return dt
        End Function

        Public Function Execute(ByVal sSql As String, ByVal ParamArray oValues As Object()) As Integer
            Using oCommand As NpgsqlCommand = Command(sSql, oValues)
                Return oCommand.ExecuteNonQuery()
            End Using
        End Function

        Public Function Scalar(ByVal sSql As String, ByVal ParamArray oValues As Object()) As Object
            Using oCommand As NpgsqlCommand = Command(sSql, oValues)
                Return oCommand.ExecuteScalar()
            End Using
        End Function

        Public Sub Commit()
            _transaction.Commit()
        End Sub

        ''' <summary>The whole number in the text, or NULL when the text holds none.</summary>
        Public Shared Function Num(ByVal sValue As String) As Object
            Dim nValue As Integer
            If Integer.TryParse(sValue & "", nValue) Then Return nValue
            Return DBNull.Value
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            If Not IsNothing(_transaction) Then _transaction.Dispose()
            _connection.Dispose()
        End Sub

    End Class

End Namespace
