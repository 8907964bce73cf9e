Imports System.Data.SqlClient
Imports System.Reflection

' The library keeps its connection factory in one shared field, so the test classes share one SQL
' Server stand-in and run one after another.
<CollectionDefinition("SQL Server stand-in")>
Public Class StandInCollection
    Implements ICollectionFixture(Of SqlServerStandIn)
End Class

' Drives the library's forms as a user would: calls their handlers, answers the message boxes
' they open (a timer on this thread) and keeps the boxes' texts.
Public Module Ui
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    Public Function Factory(ByVal standIn As SqlServerStandIn) As OBROTRA.DBConnection.DBConnectionFactory
        Return New OBROTRA.DBConnection.DBConnectionFactory(String.Format("Data Source={0};User ID=sa;Password=<sa-password>;Pooling=False", standIn.ServerName))
    End Function

    Public Sub Sql(ByVal standIn As SqlServerStandIn, ByVal database As String, ByVal text As String, ParamArray values As Object())
        Using connection As New SqlConnection(standIn.ConnectionString(database)), command As New SqlCommand(text, connection)
            For i = 0 To values.Length - 1
                command.Parameters.AddWithValue("@p" & i, values(i))
            Next
            connection.Open()
            command.ExecuteNonQuery()
        End Using
    End Sub

    Public Function Rows(ByVal standIn As SqlServerStandIn, ByVal database As String, ByVal text As String) As DataTable
        Dim table As New DataTable()
        Using adapter As New SqlDataAdapter(text, standIn.ConnectionString(database))
            adapter.Fill(table)
        End Using
        Return table
    End Function

    ''' <summary>Runs action; each modal form opened meanwhile is answered and its text returned.</summary>
    Public Function Answering(ByVal action As Action, Optional ByVal answer As DialogResult = DialogResult.OK, Optional ByVal drive As Action(Of Form) = Nothing) As String
        Dim before As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim driven As Form = Nothing
        Dim texts As New List(Of String)
        Using answerer As New Timer() With {.Interval = 100}
            AddHandler answerer.Tick, Sub()
                                          For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) Not before.Contains(f) AndAlso f.Modal).ToList()
                                              If drive IsNot Nothing AndAlso driven Is Nothing Then
                                                  ' The first dialog is the one under test: the test drives it.
                                                  driven = box
                                                  drive(box)
                                                  Continue For
                                              End If
                                              If box Is driven Then Continue For
                                              texts.Add(String.Join(" ", ModalAnswerer.AllControls(box).Where(Function(c) TypeOf c Is Label).Select(Function(c) c.Text)))
                                              box.DialogResult = answer
                                          Next
                                      End Sub
            answerer.Start()
            action()
        End Using
        Return String.Join(" | ", texts)
    End Function

    ''' <summary>A new instance of one of the library's Friend classes, shown if it is a control.</summary>
    Public Function Open(ByVal typeName As String, ParamArray args As Object()) As Object
        Dim type = GetType(BlackNewCustomerCommand).Assembly.GetType("BELNOZO.UserControlLibrary." & typeName, True)
        Dim instance = Activator.CreateInstance(type, Flags, Nothing, args, Nothing)
        Return instance
    End Function

    ''' <summary>Shows a form (its Load runs), answering what it asks on the way.</summary>
    Public Function Shown(Of T As Form)(ByVal form As T, Optional ByRef texts As String = Nothing) As T
        texts = Answering(Sub()
                              form.Show()
                              Application.DoEvents()
                          End Sub)
        Return form
    End Function

    ''' <summary>Puts a control on a shown form, as a host program does.</summary>
    Public Function Hosted(Of T As Control)(ByVal control As T) As T
        Dim host As New Form()
        host.Controls.Add(control)
        Shown(host)
        Return control
    End Function

    ''' <summary>Calls a handler of the form or control (a click on it) and returns the texts of the boxes it opened.</summary>
    Public Function Click(ByVal target As Object, ByVal handlerName As String, Optional ByVal answer As DialogResult = DialogResult.OK, Optional ByVal drive As Action(Of Form) = Nothing) As String
        Return Answering(Sub() target.GetType().GetMethod(handlerName, Flags).Invoke(target, {target, EventArgs.Empty}), answer, drive)
    End Function

    ''' <summary>Types text into a bound box and leaves it, which writes the text to the bound row.</summary>
    Public Sub Type(ByVal box As Control, ByVal text As String)
        box.Text = text
        For Each binding As Binding In box.DataBindings
            binding.WriteValue()
        Next
    End Sub

    ''' <summary>Types text into a grid cell as the user does (edit, then leave); returns the texts of the boxes it opened.</summary>
    Public Function EditCell(ByVal grid As DataGridView, ByVal row As Integer, ByVal key As String, ByVal text As String) As String
        Return Answering(Sub()
                             grid.CurrentCell = grid.Rows(row).Cells(key)
                             grid.BeginEdit(True)
                             grid.EditingControl.Text = text
                             grid.EndEdit()
                         End Sub)
    End Function

    ''' <summary>A control (a WithEvents property) or other field by its name.</summary>
    Public Function Field(Of T)(ByVal target As Object, ByVal name As String) As T
        Dim p = target.GetType().GetProperty(name, Flags)
        If p IsNot Nothing Then Return CType(p.GetValue(target), T)
        Return CType(target.GetType().GetField(name, Flags).GetValue(target), T)
    End Function
End Module
