' Answers the modal dialogs that a call opens (message boxes, ShowDialog forms): each new modal
' form is handed to the answer, which closes it; the dialogs' texts are kept for the test to read.
Imports System.Windows.Forms

Public Class ModalAnswerer
    ''' <summary>Title and texts of each dialog answered, in order</summary>
    Public ReadOnly Property Texts As New List(Of String)

    Public Sub Run(ByVal action As Action, ByVal answer As Action(Of Form))
        Dim before As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       For Each dialog In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal AndAlso before.Add(f)).ToList()
                                           Texts.Add(String.Join(" | ", {dialog.Text}.Concat(AllControls(dialog).Where(Function(c) TypeOf c Is Label).Select(Function(c) c.Text))))
                                           answer(dialog)
                                       Next
                                   End Sub
            timer.Start()
            action()
        End Using
    End Sub

    ''' <summary>Closes every dialog with the given result.</summary>
    Public Sub Run(ByVal action As Action, Optional ByVal result As DialogResult = DialogResult.OK)
        Run(action, Sub(dialog) dialog.DialogResult = result)
    End Sub

    Public Shared Iterator Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        For Each c As Control In parent.Controls
            Yield c
            For Each child In AllControls(c)
                Yield child
            Next
        Next
    End Function

    ''' <summary>The control of that name inside the form or control.</summary>
    Public Shared Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Return CType(parent.Controls.Find(name, True)(0), T)
    End Function
End Class
