' Stand-in for MicroFour.StrataFrame.Data, the data access of an outside library that no registry
' serves, and for the SQL Server behind it, which can't be had here: it hands on to PostgreSQL through
' Npgsql, with the connection string that the program's App.config names after the business object's
' Database.
Imports System.Configuration
Imports System.Text.RegularExpressions
Imports MicroFour.StrataFrame.Business
Imports Npgsql

Namespace MicroFour.StrataFrame.Data

    Public NotInheritable Class DataAccess

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Turns the T-SQL that the program writes into PostgreSQL's: TOP n becomes LIMIT n at the end
        ''' of the statement, and [name] becomes "name". Quoted strings stay as they are.
        ''' </summary>
        Public Shared Function TranslateSql(ByVal Sql As String) As String
            Dim Limit As String = Nothing
            Dim Result As String = Regex.Replace(Sql, "'(?:[^']|'')*'|\[([^\]]*)\]|\bTOP\s+(\d+)\s+", _
                Function(m As Match) As String
                    If m.Groups(1).Success Then Return """" & m.Groups(1).Value & """"
                    If Not m.Groups(2).Success Then Return m.Value
                    Limit = m.Groups(2).Value
                    Return String.Empty
                End Function, RegexOptions.IgnoreCase)
            If Limit Is Nothing Then Return Result
            Return Result.TrimEnd().TrimEnd(";"c) & " LIMIT " & Limit
        End Function

        ''' <summary>
        ''' Adds the rows that the SQL selects to Table, matching its columns by name.
        ''' </summary>
        Public Shared Sub Fill(ByVal Database As String, ByVal Sql As String, ByVal Table As DataTable)
            Using Connection As New NpgsqlConnection(ConnectionString(Database)), _
                  Adapter As New NpgsqlDataAdapter(TranslateSql(Sql), Connection)
                Adapter.Fill(Table)
            End Using
        End Sub

        ''' <summary>
        ''' Writes one added, changed or deleted row of a business object to its table. An added row
        ''' leaves its primary key to the database and gets it back.
        ''' </summary>
        Public Shared Sub SaveRow(ByVal BusinessObject As BusinessLayer, ByVal Row As DataRow)
            Dim Keys As String() = BusinessObject.PrimaryKeyFields
            Dim Target As String = BusinessObject.TableSchema & "." & BusinessObject.TableName
            Using Connection As New NpgsqlConnection(ConnectionString(BusinessObject.Database)), _
                  Command As NpgsqlCommand = Connection.CreateCommand()
                Dim Fields As New List(Of String)()
                Dim Where As New List(Of String)()
                For Each Field As String In BusinessObject.AllFieldsList
                    Dim DbType As DbType = BusinessObject.FieldDbTypes(Field)
                    If Array.IndexOf(Keys, Field) >= 0 Then
                        If Row.RowState <> DataRowState.Added Then
                            Where.Add(Field & " = @key_" & Field)
                            Command.Parameters.Add(New NpgsqlParameter("key_" & Field, DbType) With {.Value = Row(Field, DataRowVersion.Original)})
                        End If
                    ElseIf Row.RowState <> DataRowState.Deleted Then
                        Fields.Add(Field)
                        Command.Parameters.Add(New NpgsqlParameter(Field, DbType) With {.Value = Row(Field)})
                    End If
                Next
                Select Case Row.RowState
                    Case DataRowState.Added
                        Command.CommandText = String.Format("INSERT INTO {0} ({1}) VALUES (@{2}) RETURNING {3}", _
                            Target, String.Join(", ", Fields), String.Join(", @", Fields), String.Join(", ", Keys))
                    Case DataRowState.Modified
                        Command.CommandText = String.Format("UPDATE {0} SET {1} WHERE {2}", _
                            Target, String.Join(", ", Fields.ConvertAll(Function(f) f & " = @" & f)), String.Join(" AND ", Where))
                    Case Else
                        Command.CommandText = String.Format("DELETE FROM {0} WHERE {1}", Target, String.Join(" AND ", Where))
                End Select
                Connection.Open()
                Using Reader As NpgsqlDataReader = Command.ExecuteReader()
                    If Reader.Read() Then
                        For Each Key As String In Keys
                            Row(Key) = Reader(Key)
                        Next
                    End If
                End Using
            End Using
        End Sub

        Private Shared Function ConnectionString(ByVal Database As String) As String
            Return ConfigurationManager.ConnectionStrings(Database).ConnectionString
        End Function

    End Class

End Namespace
