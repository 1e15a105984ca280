Namespace Cylaza.Sysatro.CAS.Core

    ''' <summary>Reads the hospital database that web.config's "EMR" connection string names.</summary>
    Friend Module DataAccess

        ''' <summary>Runs the query with its values bound to @p0, @p1, ... in order, and returns the rows.</summary>
        Function GetDataTable(ByVal Sql As String, ParamArray ByVal Values() As Object) As DataTable
            Dim Dt As New DataTable
            Using Con As New SqliteConnection(ConfigurationManager.ConnectionStrings("EMR").ConnectionString)
                Using Cmd As New SqliteCommand(Sql, Con)
                    For i = 0 To Values.Length - 1
                        Cmd.Parameters.AddWithValue("@p" & i, Values(i))
                    Next
                    Using Da As New SqliteDataAdapter(Cmd)
                        Da.Fill(Dt)
                    End Using
                End Using
            End Using
            Return Dt
        End Function

    End Module

End Namespace
