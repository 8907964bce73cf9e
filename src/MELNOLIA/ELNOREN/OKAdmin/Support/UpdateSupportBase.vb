' Checks for and copies SQL Server schema objects through SMO. The existence tests cover
' databases, tables and columns. createNewTable builds a table from a source Table's columns
' through createNewColumn and creates it on the server. addPrimaryKey then copies indexes and
' foreign keys onto that existing table. Errors come back as False instead of being thrown, some
' after a message box shows the exception.
Imports MELNOLIA.DataEncryption
Imports MELNOLIA.ELNOREN.OKAdmin.Support
Imports System.Management
Imports Microsoft.SqlServer.Management.Smo
Imports System.IO
Imports System.ServiceProcess
Imports MELNOLIA.OKCHART.OKAdmin.XMLConfigManager


Namespace ELNOREN.OKAdmin.Support


    ''' <summary>
    ''' Marked obsolete, so any use produces a compiler warning naming the script method as the
    ''' replacement.
    ''' </summary>
    <Obsolete("Use Script Method to update DB Structure")>
    Public Class UpdateSupportBase

        ''' <summary>
        ''' Returns True only when dbName is an OKChartDatabaseNames enum name and a non-system
        ''' database of that name exists on srv, both compared lowercased; e.g. "Foo" returns False
        ''' even if database Foo exists, unless Foo is an enum name.
        ''' </summary>
        Protected Friend Function isDBExist(ByVal dbName As String, ByRef srv As Server) As Boolean

            For i As Integer = 0 To srv.Databases.Count - 1

                If srv.Databases(i).IsSystemObject = False Then

                    For Each name In System.Enum.GetNames(GetType(OKChartDatabaseNames))

                        If LCase(dbName.ToString) = LCase(name) AndAlso LCase(srv.Databases(i).Name) = LCase(dbName.ToString) Then
                            Return True
                        End If

                    Next

                End If

            Next

            Return False

        End Function

        ''' <summary>
        ''' Only non-system tables count, and names are compared directly, without the lowercasing
        ''' isDBExist applies.
        ''' </summary>
        Protected Friend Function isTableExist(ByVal tbName As String, ByRef db As Database) As Boolean

            For Each tb As Table In db.Tables

                If tb.IsSystemObject = False Then

                    If tbName.ToString = tb.Name.ToString Then
                        Return True
                    End If

                End If

            Next

            Return False

        End Function

        ''' <summary>
        ''' No system-object filter here; any column in tb.Columns counts.
        ''' </summary>
        Protected Friend Function isColumnExist(ByVal colName As String, ByRef tb As Table) As Boolean

            For Each col As Column In tb.Columns

                If colName.ToString = col.Name.ToString Then
                    Return True
                End If

            Next

            Return False

        End Function

        ''' <summary>
        ''' Copies columns only; addPrimaryKey adds indexes and foreign keys afterwards and needs
        ''' the table to exist because it ends with Alter.
        ''' </summary>
        Protected Friend Function createNewTable(ByRef upSrcTb As Table, ByRef db As Database) As Boolean

            Try

                Dim tbNew As New Table(db, upSrcTb.Name.ToString)

                For Each col As Column In upSrcTb.Columns

                    ' Returning before Create means nothing is sent to the server for this table
                    ' when any column fails.
                    If Not createNewColumn(col, col.Name.ToString, tbNew) Then
                        Return False
                    End If

                Next

                tbNew.Create()

                Return True

            Catch ex As Exception

                MsgBox(ex.ToString)
                Return False

            End Try

        End Function

        Protected Friend Function createNewColumn(ByVal upSrcCol As Column, ByVal colName As String, ByRef tb As Table) As Boolean

            Try

                Dim colNew As New Column(tb, upSrcCol.Name.ToString, upSrcCol.DataType)

                colNew.Identity = upSrcCol.Identity
                colNew.IdentityIncrement = upSrcCol.IdentityIncrement
                colNew.IdentitySeed = upSrcCol.IdentitySeed
                colNew.Computed = upSrcCol.Computed
                colNew.ComputedText = upSrcCol.ComputedText
                colNew.Collation = upSrcCol.Collation
                colNew.Default = upSrcCol.Default
                colNew.DefaultSchema = upSrcCol.DefaultSchema

                ' Only identity columns keep the source nullability; every other column is made
                ' nullable whatever the source says, so copied tables do not enforce NOT NULL on
                ' ordinary columns.
                If upSrcCol.Identity = True Then
                    colNew.Nullable = upSrcCol.Nullable
                Else

                    colNew.Nullable = True

                End If

                tb.Columns.Add(colNew)

                Return True

            Catch ex As Exception

                ' Silent failure; the caller sees only False.
                Return False

            End Try

        End Function


        ''' <summary>
        ''' Copies every index, not just the primary key, and every foreign key by name into tb's
        ''' collections, then a single Alter sends them all, so tb must already exist on the server.
        ''' </summary>
        Protected Friend Function addPrimaryKey(ByRef upSrcTB As Table, ByRef tb As Table) As Boolean

            Try

                For Each idx As Index In upSrcTB.Indexes

                    Dim indexNew As New Index(tb, idx.Name.ToString)
                    indexNew.IndexKeyType = idx.IndexKeyType
                    indexNew.IsClustered = idx.IsClustered
                    indexNew.IsUnique = idx.IsUnique

                    For Each idxCol As IndexedColumn In idx.IndexedColumns

                        ' Indexed columns are matched by name, so tb needs columns named as in the
                        ' source.
                        indexNew.IndexedColumns.Add(New IndexedColumn(indexNew, idxCol.Name, idxCol.Descending))

                    Next

                    tb.Indexes.Add(indexNew)

                Next

                For Each fgKey As ForeignKey In upSrcTB.ForeignKeys

                    Dim fgKeyNew As New ForeignKey(tb, fgKey.Name.ToString)
                    fgKeyNew.ReferencedTable = fgKey.ReferencedTable
                    fgKeyNew.ReferencedTableSchema = fgKey.ReferencedTableSchema

                    For Each fgCol As ForeignKeyColumn In fgKey.Columns

                        Dim fgColNew As New ForeignKeyColumn(fgKeyNew, fgCol.Name, fgCol.ReferencedColumn)
                        fgKeyNew.Columns.Add(fgColNew)

                    Next

                    tb.ForeignKeys.Add(fgKeyNew)

                Next

                tb.Alter()

                Return True

            Catch ex As Exception

                MsgBox(ex.ToString)
                Return False

            End Try

        End Function

    End Class

End Namespace
