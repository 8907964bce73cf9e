' Queries WMI for installed SQL Server engine services and uses SMO to inspect and change logins
' on a connected Server. GetCorrectWmiNamespace picks the SQL Server provider namespace first. The
' instance check, the console listing and the property lookup all run SqlServiceAdvancedProperty
' queries against that namespace, and they map service names to instance names through
' GetInstanceNameFromServiceName. ChangeSaToDusty decrypts a stored login name and password with
' DataEncryptionAES, renames the sa login and sets its password, then disconnects the server.
Imports System.Management
Imports Microsoft.SqlServer.Management.Smo
Imports MELNOLIA.DataEncryption

Namespace OKCHART.OKAdmin.Support
Public Class SQLServerSupport

    'Sql server 관련 poting 파일 
    Private Const OK_LOGIN As String = "ENCRYPTED_LOGIN_PLACEHOLDER"
    Private Const OK_PASS As String = "ENCRYPTED_PASSWORD_PLACEHOLDER"

    Private Const OK_LOGIN_NoPaddingVer As String = "ENCRYPTED_LOGIN_NOPADDING_PLACEHOLDER"
    Private Const OK_PASS_NoPaddingVer As String = "ENCRYPTED_PASSWORD_NOPADDING_PLACEHOLDER"

    ''' <summary>
    ''' The stored login is decrypted in ChangeSaToDusty with the key OK_HAN &amp; OK_OK, and the
    ''' password with the same two parts in reverse order.
    ''' </summary>
    Private Const OK_HAN As String = "KEY_PART_A_PLACEHOLDER"
    Private Const OK_OK As String = "KEY_PART_B_PLACEHOLDER"

    ''' <summary>
    ''' Compares only the text after the first backslash of a "SERVER\INSTANCE" name,
    ''' case-insensitively, with each engine service's instance name. For example, "PC\SQLEXPRESS"
    ''' is compared as "SQLEXPRESS", and with no backslash IndexOf returns -1, so the whole name is
    ''' used. Returns False when no SQL Server WMI namespace or no engine service is found.
    ''' </summary>
    Protected Friend Function IsSQLServerInstanceExists(ByVal instanceName As String) As Boolean

        Dim sqlServerInstanceName As String = instanceName.Substring(instanceName.IndexOf("\"c) + 1,
                                       instanceName.Length - instanceName.IndexOf("\"c) - 1)

        Dim wmiNameSpace As String = GetCorrectWmiNamespace()

        If String.Equals(wmiNameSpace, String.Empty) Then
            Return False
        End If

        ' SQLServiceType = 1 limits the rows to database engine services, one row per service;
        ' here the rows are used only for their ServiceName.
        Dim Query As String = String.Format("select * from SqlServiceAdvancedProperty where " &
               "SQLServiceType = 1 and PropertyName = 'instanceID'")

        Dim mos As New ManagementObjectSearcher()
        mos.Scope = New ManagementScope(wmiNameSpace)
        mos.Query = New ObjectQuery(Query)

        ' Get() runs the query here for the count and again for the loop below.
        If mos.Get().Count = 0 Then
            Return False
        End If

        Dim serviceName As String = String.Empty
        Dim instance As String = String.Empty
        Dim isExist As Boolean = False

        For Each wmiObj As ManagementObject In mos.Get()
            serviceName = wmiObj("ServiceName").ToString()
            instance = GetInstanceNameFromServiceName(serviceName)
            If sqlServerInstanceName.ToLower = instance.ToLower Then
                isExist = True
                Exit For
            End If
        Next

        Return IIf(isExist, True, False)

    End Function

    'WMI를 사용하여 설치 되어 있는 SQLServer를 enumeration 한다.
    Protected Friend Function EnumerateSQLInstances() As Boolean

        Dim wmiNameSpace As String = GetCorrectWmiNamespace()

        If String.Equals(wmiNameSpace, String.Empty) Then
            Return False
        End If

        Dim Query As String = String.Format("select * from SqlServiceAdvancedProperty where " &
               "SQLServiceType = 1 and PropertyName = 'instanceID'")

        Dim mos As New ManagementObjectSearcher()
        mos.Scope = New ManagementScope(wmiNameSpace)
        mos.Query = New ObjectQuery(Query)

        If mos.Get().Count = 0 Then
            Return False
        End If

        Console.WriteLine("SQL Server database instances disovered :")

        Dim instance As String = String.Empty
        Dim serviceName As String = String.Empty
        Dim version As String = String.Empty
        Dim edition As String = String.Empty
        ' In the header, {0} is a tab between column titles; each data row below writes a tab
        ' after every value.
        Console.WriteLine("Instance name {0} ServiceName {0} Edition {0} Version {0}", vbTab)
        For Each wmiObj As ManagementObject In mos.Get()
            serviceName = wmiObj("ServiceName").ToString()
            instance = GetInstanceNameFromServiceName(serviceName)
            version = GetWmiPropertyValueForEngineService(serviceName, wmiNameSpace, "Version")
            edition = GetWmiPropertyValueForEngineService(serviceName, wmiNameSpace, "SKUNAME")
            Console.Write("{0} {1}", instance, vbTab)
            Console.Write("{0} {1}", serviceName, vbTab)
            Console.Write("{0} {1}", edition, vbTab)
            Console.WriteLine("{0} {1}", version, vbTab)

        Next

        Return True

    End Function

    ''' <summary>
    ''' Lists the child namespaces of root\Microsoft\SqlServer and prefers ComputerManagement10 over
    ''' ComputerManagement. If WMI access fails, the ManagementException is printed and the list
    ''' stays empty, so the result is an empty string, which callers treat as no SQL Server. If
    ''' children exist but neither name matches, the bare root namespace is returned.
    ''' </summary>
    Protected Friend Function GetCorrectWmiNamespace() As String

        Dim wmiRootSqlServerNamespace As String = "root\Microsoft\SqlServer"

        Dim cimManagementNameSpaces As New List(Of String)

        Try

            Dim wmiNamespaceClass As New ManagementClass()
            wmiNamespaceClass.Scope = New ManagementScope(wmiRootSqlServerNamespace)
            wmiNamespaceClass.Path = New ManagementPath("__namespace")
            'Enumerate all instances of __Namespace class under root\Microsoft\SqlServer in WMI database
            For Each wmiNamespaceObject As ManagementObject In wmiNamespaceClass.GetInstances()
                'Add the discovered CimManagement<Version number> namespace name to the list
                cimManagementNameSpaces.Add(wmiNamespaceObject("Name").ToString())
            Next

        Catch mex As ManagementException
            System.Console.WriteLine("Exception = {0}", mex.Message)
        End Try


        If cimManagementNameSpaces.Count > 0 Then

            If cimManagementNameSpaces.Contains("ComputerManagement10") Then
                wmiRootSqlServerNamespace &= "\ComputerManagement10"
                Return wmiRootSqlServerNamespace
            End If

            If cimManagementNameSpaces.Contains("ComputerManagement") Then
                wmiRootSqlServerNamespace &= "\ComputerManagement"
                Return wmiRootSqlServerNamespace
            End If

        Else
            Return String.Empty
        End If

        Return wmiRootSqlServerNamespace

    End Function

    ''' <summary>
    ''' Named instances have service names such as "MSSQL$SQLEXPRESS", and the text after the first
    ''' "$" is returned ("SQLEXPRESS"). "MSSQLSERVER" is returned unchanged. Null or empty input
    ''' gives an empty string, and a name without "$" comes back whole, since IndexOf returns -1.
    ''' </summary>
    Protected Friend Function GetInstanceNameFromServiceName(ByVal serviceName As String) As String

        Dim instance As String = String.Empty

        If Not String.IsNullOrEmpty(serviceName) Then

            If String.Equals(serviceName, "MSSQLSERVER",
                  System.StringComparison.OrdinalIgnoreCase) Then

                instance = serviceName 'default

            Else

                instance = serviceName.Substring(serviceName.IndexOf("$"c) + 1, serviceName.Length - serviceName.IndexOf("$"c) - 1)

            End If
        Else
            instance = String.Empty
        End If

        Return instance

    End Function

    ''' <summary>
    ''' Doubles backslashes and escapes single quotes in both values, so they stay inside the quoted
    ''' WQL literals. If several rows match, the last PropertyStrValue wins; no match gives an empty
    ''' string. EnumerateSQLInstances calls this with "Version" and "SKUNAME".
    ''' </summary>
    Protected Friend Function GetWmiPropertyValueForEngineService(ByVal serviceName As String, ByVal wmiNamespace As String,
                                                    ByVal propertyName As String) As String
        Dim propertyValue As String = String.Empty
        Dim safePropertyName As String = If(propertyName, String.Empty).Replace("\", "\\").Replace("'", "\'")
        Dim safeServiceName As String = If(serviceName, String.Empty).Replace("\", "\\").Replace("'", "\'")
        Dim query As String = String.Format("select * from SqlServiceAdvancedProperty where " &
               "SQLServiceType = 1 and PropertyName = '{0}' and ServiceName = '{1}'", safePropertyName, safeServiceName)
        Dim mos As New ManagementObjectSearcher()
        mos.Scope = New ManagementScope(wmiNamespace)
        mos.Query = New ObjectQuery(query)
        For Each wmiObj As ManagementObject In mos.Get()
            propertyValue = wmiObj("PropertyStrValue").ToString()
        Next
        Return propertyValue

    End Function


    ''' <summary>
    ''' Returns 0 when a login under the decrypted name is already found, changing nothing and
    ''' leaving the connection open. Returns 1 when sa was renamed, given the new password and Alter
    ''' succeeded. Returns -1 when sa could not be obtained or Alter failed. After both 1 and -1 the
    ''' connection is disconnected if in use.
    ''' </summary>
    Public Function ChangeSaToDusty(ByVal srv As Server) As Integer
        Dim dec As DataEncryptionAES = New DataEncryptionAES
        dec.AESPaddingMode = DataEncryptionAES.AESPadding.NonePadding
        Dim okLogin As String = dec.DecryptString(OK_LOGIN, OK_HAN & OK_OK)
        Dim lg As Login = srv.Logins(okLogin)
        If lg Is Nothing = False Then
            Return 0
        End If

        Dim pass As String = dec.DecryptString(OK_PASS, OK_OK & OK_HAN)
        Dim sa As String = "sa"
        Dim sa4change As Microsoft.SqlServer.Management.Smo.Login

        ' If reading sa throws, a message box tells the user to delete the settings file and run
        ' again. Execution then continues to the Nothing check below, which returns -1.
        Try
            sa4change = srv.Logins(sa)
        Catch ex As Exception
            MsgBox("ok차트 계정으로 바꿀 수 없습니다. " & vbCrLf _
                   & "'C:\OKChartNET\Data_User\OKAdminSetting.config' 파일을 삭제 하고 다시 실행 하십시오." & vbCrLf _
                   & "이유: " & ex.ToString, MsgBoxStyle.Information, "계정바꾸기")
        End Try

        If Not sa4change Is Nothing Then
            sa4change.Rename(okLogin)
            sa4change.ChangePassword(pass)
        Else
            If srv.ConnectionContext.InUse Then
                srv.ConnectionContext.Disconnect()
            End If
            ' srv is passed ByVal, so setting it to Nothing clears only the local reference, not
            ' the caller's.
            srv = Nothing
            dec = Nothing
            Return -1
        End If

        ' Alter runs in its own Try, so the Finally block disconnects the server whether it
        ' succeeds or fails.
        Try
            sa4change.Alter()
            Return 1
        Catch ex As Exception
            Return -1
        Finally
            If srv.ConnectionContext.InUse Then
                srv.ConnectionContext.Disconnect()
            End If
            srv = Nothing
        End Try

    End Function


    ''' <summary>
    ''' True only when the login exists and has HasAccess set; a login that is not found gives
    ''' False.
    ''' </summary>
    Protected Friend Function IsLoginExist(ByVal srv As Server, ByVal loginName As String) As Boolean

        If srv.Logins.Item(loginName) IsNot Nothing AndAlso srv.Logins.Item(loginName).HasAccess Then
            Return True
        End If

        Return False


    End Function

End Class
End Namespace
