Imports System.Data.SqlClient
Imports System.Windows.Forms

' DictionaryDBControl's job against the SQL Server stand-in: the word lists in MasterDB.DictionaryM.
<Collection("SQL Server stand-in")>
Public Class DictionaryTests
    Private ReadOnly _standIn As SqlServerStandIn
    ''' <summary>
    ''' The control under test. Its factory points at MasterDB, where DictionaryM keeps each group's
    ''' words.
    ''' </summary>
    Private ReadOnly _control As DictionaryDBControl

    Public Sub New(standIn As SqlServerStandIn)
        _standIn = standIn
        _control = New DictionaryDBControl With {
            .FullConnectionFactory = New OBROTRA.DBConnection.DBConnectionFactory(standIn.ConnectionString("MasterDB"))}
    End Sub

    ''' <summary>
    ''' Flattens the first table into "Value:Seq" pairs joined by commas in row order, for example
    ''' "가:0,나:1". A single string equality then checks which values came back, their order and
    ''' their sequence numbers.
    ''' </summary>
    Private Function Values(ds As DataSet) As String
        Return String.Join(",", ds.Tables(0).Rows.Cast(Of DataRow)().Select(Function(r) r("Value") & ":" & r("Seq")))
    End Function

    <Fact>
    Public Sub InsertValues4EmptyGroupSeedsOnlyAnEmptyGroup()
        ' The first call seeds the group with Seq 0 and 1. The second call still returns True, but
        ' adds nothing, because the group is no longer empty.
        Assert.True(_control.InsertValues4EmptyGroup("seed", {"가", "나"}))
        Assert.True(_control.InsertValues4EmptyGroup("seed", {"다"}))

        Assert.Equal("가:0,나:1", Values(_control.DictionarayDS("seed")))
    End Sub

    <Fact>
    Public Sub InsertValuesAppendsAndRefusesADuplicate()
        Assert.True(_control.InsertValues("add", "가"))
        Assert.True(_control.InsertValues("add", "나"))

        ' The duplicate notice is a modal message box: a timer on this thread closes it.
        Using closer As New Timer With {.Interval = 300}
            AddHandler closer.Tick, Sub()
                                        ' The open forms are copied with ToList first, because
                                        ' closing a form changes Application.OpenForms while it is
                                        ' being enumerated.
                                        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                            f.Close()
                                        Next
                                    End Sub
            closer.Start()
            ' The duplicate call blocks on its message box until a timer tick, run inside the
            ' box's message loop, closes it. The call then returns False.
            Assert.False(_control.InsertValues("add", "가"))
        End Using

        Assert.Equal("가:0,나:1", Values(_control.DictionarayDS("add")))
    End Sub

    <Fact>
    Public Sub InfoDataSetLeavesOutHiddenValues()
        Using connection As New SqlConnection(_standIn.ConnectionString("MasterDB"))
            connection.Open()
            Dim command As New SqlCommand("INSERT INTO DictionaryM (GroupKey, Value, Seq, Visible) VALUES (@Key, @Value, @Seq, @Visible)", connection)
            ' Each triple is {value, Seq, Visible}. The rows go in out of Seq order and one is
            ' hidden, so the expected strings show both the sort and the filter.
            For Each row In {({"보임2", 2, 1}), ({"숨김", 0, 0}), ({"보임1", 1, 1})}
                command.Parameters.Clear()
                command.Parameters.AddWithValue("@Key", "info")
                command.Parameters.AddWithValue("@Value", row(0))
                command.Parameters.AddWithValue("@Seq", row(1))
                command.Parameters.AddWithValue("@Visible", row(2))
                command.ExecuteNonQuery()
            Next
        End Using

        ' DictionarayDS sorts by Seq and keeps the hidden row. DictionarayInfoDS gives the same
        ' order without the Visible = 0 row.
        Assert.Equal("숨김:0,보임1:1,보임2:2", Values(_control.DictionarayDS("info")))
        Assert.Equal("보임1:1,보임2:2", Values(_control.DictionarayInfoDS("info")))
    End Sub
End Class
