Imports System.Text
Imports System.Text.RegularExpressions

Namespace AdapterManager
    ''' <summary>
    ''' 한 SELECT로 읽은 DataTable을 그 SELECT의 테이블에 다시 쓰는 어댑터를 만든다. INSERT는 키(identity)를
    ''' 빼고 넣은 뒤 새 키를 행에 돌려받고, UPDATE/DELETE는 키로 찾는다. 덮어쓰기가 아니면 읽었을 때의
    ''' 값도 같아야 쓴다 (다른 사람이 그사이 바꾼 행은 DBConcurrencyException).
    ''' </summary>
    Public Class SQLUpdatableAdapterManager
        ''' <summary>읽을 때 쓴 SELECT (연결 포함)</summary>
        Public ReadOnly Property SelectCommand As SqlCommand
        ''' <summary>DataSet 안의 DataTable 이름</summary>
        Public ReadOnly Property TableName As String
        ''' <summary>키 열 (identity)</summary>
        Public ReadOnly Property KeyColumn As String
        ''' <summary>SELECT의 FROM 테이블</summary>
        Public ReadOnly Property SourceTableName As String

        ''' <summary>
        ''' SourceTableName is the first name after FROM in the SELECT text, kept as written with
        ''' brackets and schema: "SELECT * FROM dbo.[t_Patient] WHERE ..." gives "dbo.[t_Patient]",
        ''' and all three write commands target that name.
        ''' </summary>
        Public Sub New(ByVal selectCommand As SqlCommand, ByVal tableName As String, ByVal keyColumn As String)
            Me.SelectCommand = selectCommand
            Me.TableName = tableName
            Me.KeyColumn = keyColumn
            Me.SourceTableName = Regex.Match(selectCommand.CommandText, "\bFROM\s+([\w\[\].]+)", RegexOptions.IgnoreCase).Groups(1).Value
        End Sub

        ''' <summary>table의 추가, 수정, 삭제된 행을 쓰고 쓴 행 수를 돌려준다.</summary>
        Public Function Update(ByVal table As DataTable, ByVal concurrencyOverwrite As Boolean, ByVal transaction As SqlTransaction) As Integer
            ' With a transaction, its connection is used so that every write runs inside it;
            ' otherwise the writes go over the SELECT's connection.
            Dim connection As SqlConnection = If(transaction IsNot Nothing, transaction.Connection, SelectCommand.Connection)
            ' The three commands are built empty here because their texts depend on the parameter
            ' lists that the column loop below fills.
            Using adapter As New SqlDataAdapter()
                adapter.InsertCommand = NewCommand(connection, transaction)
                adapter.UpdateCommand = NewCommand(connection, transaction)
                adapter.DeleteCommand = NewCommand(connection, transaction)

                ' The key is found by KeyColumn in the table being written, not in the SELECT, so
                ' the DataTable must carry that column.
                Dim key As DataColumn = table.Columns(KeyColumn)
                Dim keyName As String = Quote(key.ColumnName)
                Dim insertColumns As New List(Of String), insertValues As New List(Of String), setList As New List(Of String)
                Dim updateWhere As New StringBuilder(keyName & " = @k"), deleteWhere As New StringBuilder(keyName & " = @k")
                ' @k takes the row's Original value, so a row is found by the key it had when
                ' read.
                AddParameter(adapter.UpdateCommand, "@k", key, DataRowVersion.Original)
                AddParameter(adapter.DeleteCommand, "@k", key, DataRowVersion.Original)

                ' Parameter names use the column index, so "@p3" and "@o3" both belong to column 3
                ' and stay unique whatever the column names are.
                For i As Integer = 0 To table.Columns.Count - 1
                    Dim column As DataColumn = table.Columns(i)
                    ' The key is left to the server (identity) and is never SET, and expression
                    ' columns exist only in the DataTable.
                    If column Is key OrElse column.Expression <> "" Then Continue For
                    Dim name As String = Quote(column.ColumnName)
                    ' The same @p name serves the INSERT values and the UPDATE SET list; both bind
                    ' the row's Current value.
                    insertColumns.Add(name) : insertValues.Add("@p" & i) : setList.Add(name & " = @p" & i)
                    AddParameter(adapter.InsertCommand, "@p" & i, column, DataRowVersion.Current)
                    AddParameter(adapter.UpdateCommand, "@p" & i, column, DataRowVersion.Current)
                    ' 이진, 긴 문자열 열은 비교할 수 없어 낙관적 비교에서 뺀다
                    If Not concurrencyOverwrite AndAlso column.DataType IsNot GetType(Byte()) AndAlso column.MaxLength <= 4000 Then
                        ' The NULL branch is needed because "= NULL" is never true in SQL; for
                        ' column 2 "Name" this appends " AND ([Name] = @o2 OR ([Name] IS NULL AND
                        ' @o2 IS NULL))".
                        Dim compare As String = String.Format(" AND ({0} = @o{1} OR ({0} IS NULL AND @o{1} IS NULL))", name, i)
                        updateWhere.Append(compare) : deleteWhere.Append(compare)
                        ' The @o values are the ones read, so a row another user changed in any
                        ' compared column matches nothing.
                        AddParameter(adapter.UpdateCommand, "@o" & i, column, DataRowVersion.Original)
                        AddParameter(adapter.DeleteCommand, "@o" & i, column, DataRowVersion.Original)
                    End If
                Next

                ' SCOPE_IDENTITY() is returned under the key's name, so FirstReturnedRecord writes
                ' the new identity into the row's key column.
                adapter.InsertCommand.CommandText = String.Format("INSERT INTO {0} ({1}) VALUES ({2}); SELECT SCOPE_IDENTITY() AS {3}",
                                                                  SourceTableName, String.Join(", ", insertColumns), String.Join(", ", insertValues), keyName)
                adapter.InsertCommand.UpdatedRowSource = UpdateRowSource.FirstReturnedRecord
                adapter.UpdateCommand.CommandText = String.Format("UPDATE {0} SET {1} WHERE {2}", SourceTableName, String.Join(", ", setList), updateWhere)
                ' The UPDATE returns no rows or output parameters, so nothing is copied back into
                ' the row.
                adapter.UpdateCommand.UpdatedRowSource = UpdateRowSource.None
                adapter.DeleteCommand.CommandText = String.Format("DELETE FROM {0} WHERE {1}", SourceTableName, deleteWhere)
                ' adapter.Update sends each added, modified and deleted row through the matching
                ' command and returns the count of rows written.
                Return adapter.Update(table)
            End Using
        End Function

        Private Shared Function NewCommand(ByVal connection As SqlConnection, ByVal transaction As SqlTransaction) As SqlCommand
            Return New SqlCommand() With {.Connection = connection, .Transaction = transaction}
        End Function

        Private Shared Sub AddParameter(ByVal command As SqlCommand, ByVal name As String, ByVal column As DataColumn, ByVal version As DataRowVersion)
            Dim parameter As New SqlParameter() With {.ParameterName = name, .SourceColumn = column.ColumnName, .SourceVersion = version}
            ' Byte arrays are sent as varbinary(max) whatever their length; other types take their
            ' SQL type from the value.
            If column.DataType Is GetType(Byte()) Then
                parameter.SqlDbType = SqlDbType.VarBinary
                parameter.Size = -1
            End If
            command.Parameters.Add(parameter)
        End Sub

        ''' <summary>
        ''' Closing brackets are doubled so a name cannot end the quoting early: "a]b" becomes
        ''' "[a]]b]".
        ''' </summary>
        Private Shared Function Quote(ByVal name As String) As String
            Return "[" & name.Replace("]", "]]") & "]"
        End Function
    End Class
End Namespace
