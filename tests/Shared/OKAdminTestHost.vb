' Test host for OKAdmin and the programs beside it: roots the settings file and the program
' folders in a temp folder (FilePathSupportBase roots them at %SystemDrive% where there are no drive
' letters), points the settings at a SqlServerStandIn, and answers the modal dialogs the code opens
' (MessageBox, OKChartMsgBox, ...) while a test drives a form, keeping their texts.
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms

Public Class OKAdminTestHost
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    Public ReadOnly Property Root As String = Path.Combine(Path.GetTempPath(), "okadmin-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Property BackupFolder As String = Path.Combine(Root, "backup") & Path.DirectorySeparatorChar
    ''' <summary>The texts (caption and message) of the dialogs answered so far.</summary>
    Public ReadOnly Property Messages As New List(Of String)
    ''' <summary>The answer given to a dialog, from its text; OK unless a test says otherwise.</summary>
    Public Property Answer As Func(Of String, DialogResult) = Function(text) DialogResult.OK
    ''' <summary>Runs on each dialog before it is answered, so a test can fill it in or click its buttons;
    ''' a dialog that the action closes is not answered.</summary>
    Public Property Act As Action(Of Form) = Sub(box)
                                             End Sub

    Public Sub New(ByVal server As SqlServerStandIn, Optional ByVal updateSite As String = "http://127.0.0.1:9/")
        Environment.SetEnvironmentVariable("SystemDrive", Root)
        Directory.CreateDirectory(Path.Combine(Root, "OKChartNET", "Data_User"))
        Directory.CreateDirectory(BackupFolder)
        File.WriteAllText(Path.Combine(Root, "OKChartNET", "Data_User", "OKAdminSetting.config"),
            "<?xml version=""1.0"" encoding=""utf-8""?><Configuration><OKAdminSetting>" &
            Section("ServerName", server.ServerName) & Section("UseLoginSecure", "False") & Section("UseSaLogin", "True") &
            Section("DatabaseFolder", server.DataFolder & Path.DirectorySeparatorChar) & Section("BackupFolder", BackupFolder) &
            Section("OKAdminUpdateServerName", updateSite) & Section("DBStructureUpdateServerName", "127.0.0.1,9") &
            Section("UseScheduleBackup", "False") &
            "</OKAdminSetting></Configuration>")
    End Sub

    Private Shared Function Section(ByVal name As String, ByVal value As String) As String
        Return String.Format("<section name=""{0}"" value=""{1}"" />", name, Security.SecurityElement.Escape(value))
    End Function

    ''' <summary>Runs action; every form other than the ones open before is answered and closed.</summary>
    Public Sub Answering(ByVal action As Action)
        Dim before As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim acted As New HashSet(Of Form)
        Using answerer As New Timer() With {.Interval = 150}
            AddHandler answerer.Tick, Sub()
                                          For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) Not before.Contains(f) AndAlso f.Modal AndAlso acted.Add(f)).ToList()
                                              Dim text = DialogText(box)
                                              Messages.Add(text)
                                              ' Run from the dialog's own loop, not in this tick: a dialog that Act opens gets ticks too.
                                              box.BeginInvoke(Sub()
                                                                  Act.Invoke(box)
                                                                  If box.Visible Then box.DialogResult = Answer(text)
                                                              End Sub)
                                          Next
                                      End Sub
            answerer.Start()
            action()
        End Using
    End Sub

    Private Shared Function DialogText(ByVal box As Form) As String
        Dim parts As New List(Of String) From {box.Text}
        Dim field = box.GetType().GetField("msgbox_text", Flags)
        If field IsNot Nothing Then parts.Add(CStr(field.GetValue(box)))
        parts.AddRange(ModalAnswerer.AllControls(box).Where(Function(c) TypeOf c IsNot ButtonBase).Select(Function(c) c.Text))
        Return String.Join(" | ", parts.Where(Function(p) Not String.IsNullOrEmpty(p)))
    End Function

    ''' <summary>Shows the form (its Load runs) and answers what it asks on the way.</summary>
    Public Function Open(Of T As Form)(ByVal create As Func(Of T)) As T
        Dim form As T = Nothing
        Answering(Sub()
                      form = create()
                      form.Show()
                      Application.DoEvents()
                  End Sub)
        Return form
    End Function

    ''' <summary>Calls a private event handler of the form, as a click on it would.</summary>
    Public Sub Handle(ByVal form As Form, ByVal handlerName As String)
        Answering(Sub() form.GetType().GetMethod(handlerName, Flags).Invoke(form, {form, EventArgs.Empty}))
    End Sub

    ''' <summary>A control (a WithEvents property) or other field of the form by its name.</summary>
    Public Shared Function Field(Of T)(ByVal form As Object, ByVal name As String) As T
        Dim p = form.GetType().GetProperty(name, Flags)
        If p IsNot Nothing Then Return CType(p.GetValue(form), T)
        Return CType(form.GetType().GetField(name, Flags).GetValue(form), T)
    End Function
End Class
