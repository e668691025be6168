' Stand-in for the DataAccess library and for SQL Server: it hands each query to MariaDB through
' MySqlConnector, after rewriting the two T-SQL forms of the form's queries that MariaDB lacks.
Namespace DataAccess

    Public Class DataOperation
        Private ReadOnly m_ConnectionString As String

        Public Sub New(ByVal cnStr As String)
            m_ConnectionString = cnStr
        End Sub

        ''' <summary>
        ''' The first row of the query, Nothing when it has none. Errors go to the caller.
        ''' </summary>
        Public Function Row(ByVal strSQL As String) As DataRow
            Dim dt As DataTable = Table(strSQL)
            If dt.Rows.Count = 0 Then Return Nothing
            Return dt.Rows(0)
        End Function

        ''' <summary>
        ''' All rows of the query. Errors go to the caller.
        ''' </summary>
        Public Function Table(ByVal strSQL As String) As DataTable
            Dim dt As New DataTable
            Using cn As New MySqlConnection(m_ConnectionString)
                Using da As New MySqlDataAdapter(ToMariaDB(strSQL), cn)
                    da.Fill(dt)
                End Using
            End Using
            Return dt
        End Function

        ''' <summary>
        ''' "(Select Top n …)" becomes "(Select … limit n)" and "len(" becomes "char_length(".
        ''' </summary>
        Private Shared Function ToMariaDB(ByVal strSQL As String) As String
            strSQL = Regex.Replace(strSQL, "\(\s*Select\s+Top\s+(\d+)\s+([^()]*)\)", "(Select $2 limit $1)", RegexOptions.IgnoreCase)
            Return Regex.Replace(strSQL, "\blen\(", "char_length(", RegexOptions.IgnoreCase)
        End Function
    End Class

End Namespace
