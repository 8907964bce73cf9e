#Region "Imports"

Imports System.ServiceProcess
Imports MELNOLIA.OKCHART.OKAdmin.Support
Imports MELNOLIA.FileCompression
Imports MELNOLIA.OKCHART.OKAdmin.Utilities.Utility
Imports Microsoft.SqlServer.Management.Smo
Imports System.Data.SqlClient
Imports System.Data
Imports System.Linq
Imports Microsoft.SqlServer.Management.Common
Imports Microsoft.SqlServer.Management.WMI

#End Region

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form


#Region "Methods"

    ''' <summary>
    ''' Runs maintenance and schema upgrades against the local SQL Server through SMO: shrinking
    ''' data and log files, reorganizing indexes, checking databases, and applying upgrade scripts
    ''' read from a separate update server. Each task walks the OKChartDatabaseNames enum names in
    ''' declaration order and skips names the server lacks. Each first returns with a message when
    ''' GetAttachedOKDBNames finds none attached. CheckDBStructureVersionForUpdate compares the
    ''' local and update-server structure versions, and its result code decides whether
    ''' UpgradeDBStructureScriptMethod runs, from the upgrade button or at startup. This method
    ''' shrinks each present database with DBCCShrinkDatabase and turns any failure into an
    ''' InvalidSmoOperationException.
    ''' </summary>
    Private Sub ShrinkOKDatabaseTSQL(ByVal srv As Server)
        If Me.GetAttachedOKDBNames(srv).Count = 0 Then
            MessageBox.Show("압축할 데이터베이스가 등록되어 있지 않습니다.", "데이터베이스 압축", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            Return
        End If

        Dim utility As New MELNOLIA.OKCHART.OKAdmin.Utilities.Utility
        For Each okDBName As String In [Enum].GetNames(GetType(OKChartDatabaseNames))
            Application.DoEvents()

            If Not srv.Databases.Contains(okDBName) Then
                Continue For
            End If

            Try
                Dim result As Boolean = utility.DBCCShrinkDatabase(srv, okDBName)
                If result = False Then
                    Throw New InvalidSmoOperationException(String.Format("{0} 데이터 압축중 오류가 발생했습니다. 데이터베이스 검사를 실행하십시오.", okDBName.ToString()))
                End If
            Catch ex As Exception
                Throw New InvalidSmoOperationException(ex.Message)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Same flow as the data shrink, but calls DBCCShrinkLogFile. A False result or any exception
    ''' ends the loop, so databases later in enum order are left unshrunk.
    ''' </summary>
    Private Sub ShrinkLogFileSizeTSQL(ByVal srv As Server)
        If Me.GetAttachedOKDBNames(srv).Count = 0 Then
            MessageBox.Show("데이터베이스가 등록되어 있지 않습니다.", "Log파일 사이즈 줄이기", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            Return
        End If

        Dim utility As New MELNOLIA.OKCHART.OKAdmin.Utilities.Utility
        For Each okDBName As String In [Enum].GetNames(GetType(OKChartDatabaseNames))
            ' Pumps pending UI messages between databases so the form keeps repainting during a
            ' long run.
            Application.DoEvents()

            If Not srv.Databases.Contains(okDBName) Then
                Continue For
            End If

            Try
                Dim result As Boolean = utility.DBCCShrinkLogFile(srv, okDBName)
                If result = False Then
                    Throw New InvalidSmoOperationException(String.Format("{0} Log 파일 사이즈 줄이는 중 오류가 발생했습니다. 데이터베이스 검사를 실행하십시오.", okDBName.ToString()))
                End If
            Catch ex As Exception
                ' Also catches the exception thrown just above for a False result, so only its
                ' message survives in the new exception.
                Throw New InvalidSmoOperationException(ex.Message)
            End Try
        Next
    End Sub

#Region "RebuildIndexOKDatabase"

    ''' <summary>
    ''' Reports success only when RebuildIndexOKDatabase returns without throwing. Its failure
    ''' message names the database and table. The early return for no attached databases also ends
    ''' here, so its own notice is followed by the completion box.
    ''' </summary>
    Private Sub uxRebuildIndexButt_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uxRebuildIndexButt.Click
        Try
            Me.UseWaitCursor = True
            Dim srv As Server = Me.GetSQLServer
            RebuildIndexOKDatabase(srv)

            MessageBox.Show("데이터베이스 인덱스정리가 완료되었습니다.", "데이터베이스 인덱스정리", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "데이터베이스 인덱스정리", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        Finally
            Me.UseWaitCursor = False
        End Try
    End Sub

    ''' <summary>
    ''' Visits every non-system table of each present database and reorganizes its indexes.
    ''' </summary>
    Private Sub RebuildIndexOKDatabase(ByVal srv As Server)

        If Me.GetAttachedOKDBNames(srv).Count = 0 Then
            MessageBox.Show("인덱스를 정리할 데이터베이스가 등록되어 있지 않습니다.", "데이터베이스 인덱스정리", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            Return
        End If

        Dim db As Database
        For Each okDBName As String In [Enum].GetNames(GetType(OKChartDatabaseNames))
            Application.DoEvents()

            If Not srv.Databases.Contains(okDBName) Then
                Continue For
            End If

            db = srv.Databases(okDBName)

            ' Tables are enumerated from the SMO Tables collection of each database. System tables
            ' are skipped before any index work.
            For Each tb As Table In db.Tables
                If tb.IsSystemObject = True Then
                    Continue For
                End If

                ' The first failing table rethrows with database name, table name and reason,
                ' which ends the whole run. Tables and databases after it are left untouched.
                Try
                    For Each idx As Index In tb.Indexes
                        Dim dummy As Integer = idx.FillFactor
                        idx.ReorganizeAllIndexes()
                    Next
                Catch ex As Exception
                    Throw New InvalidSmoOperationException(String.Format("'{0}.{1}'테이블 인덱스를 정리할 수 없습니다.{2}{3}이유 : {4}", okDBName.ToString(), tb.Name.ToString(),
                                                                         vbCrLf, vbCrLf, ex.Message))
                End Try
            Next
        Next
    End Sub

#End Region

#Region "CheckOKDatabase"

    ''' <summary>
    ''' Checks every attached database through DBCCCheckDBResult and shows either the collected
    ''' error lines or a completion notice.
    ''' </summary>
    Private Sub uxDBCheckButt_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uxDBCheckButt.Click
        Try
            Me.UseWaitCursor = True
            Dim srv As Server = Me.GetSQLServer

            Me.Refresh()

            ' The attached names are passed on as they are. An empty collection is not caught
            ' here, so the outcome depends on DBCCCheckDBResult.
            Dim srvOKDBNames As System.Collections.Specialized.StringCollection = Me.GetAttachedOKDBNames(srv)
            Dim ut As New MELNOLIA.OKCHART.OKAdmin.Utilities.Utility
            Application.DoEvents()
            Me.Refresh()

            Dim errSC As System.Collections.Specialized.StringCollection = ut.DBCCCheckDBResult(srv, srvOKDBNames)

            ' Cleared before the message box so the normal cursor shows while the user reads it.
            ' The Finally clears it again on the exception path.
            Me.UseWaitCursor = False
            If errSC.Count > 0 Then
                Dim errString As String = String.Empty
                ' Each error line is followed by a newline. For example, two entries "A" and "B"
                ' give "A", newline, "B", newline, appended after the header text.
                For Each sz As String In errSC
                    errString = errString & sz & vbNewLine
                Next

                MessageBox.Show("데이터베이스에 오류가 있습니다. (주)샘플소프트로 연락주십시오." & vbNewLine & vbNewLine & errString, "데이터베이스 검사", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            Else
                MessageBox.Show("데이터베이스 검사가 완료되었습니다.", "데이터베이스 검사", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            End If
        Catch ex As Exception
            MessageBox.Show("데이터베이스 검사를 할 수 없습니다." & vbNewLine & vbNewLine & "이유 : " & ex.Message, "데이터베이스 검사", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        Finally
            Me.UseWaitCursor = False
        End Try
    End Sub

    <Obsolete("대신에 MELNOLIA.OKCHART.OKAdmin.Utilities.Utility.DBCCCheckDBResult()를 사용한다.")>
    Private Sub CheckOKDatabase(ByVal srv As Server, ByRef errSC As System.Collections.Specialized.StringCollection)
        If Me.GetAttachedOKDBNames(srv).Count = 0 Then
            MessageBox.Show("검사할 데이터베이스가 등록되어 있지 않습니다.", "데이터베이스 검사", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            Return
        End If

        Dim okDB As Database
        For Each okDBName As String In [Enum].GetNames(GetType(OKChartDatabaseNames))
            Application.DoEvents()

            If Not srv.Databases.Contains(okDBName) Then
                Continue For
            End If

            okDB = srv.Databases(okDBName)
            Dim res As New System.Collections.Specialized.StringCollection
            Try
                res = okDB.CheckTables(RepairType.None)
                If res.Count > 0 Then
                    ' The failing rows are handed back through the ByRef argument before the
                    ' throw. The throw is then caught just below and rewrapped with a reason line,
                    ' so the caller gets both the rows and the longer message.
                    errSC = res
                    Throw New InvalidSmoOperationException(String.Format("'{0}' 데이터베이스 검사시 문제가 발생하였습니다.", okDBName))
                End If
            Catch ex As Exception
                Throw New InvalidSmoOperationException(String.Format("'{0}' 데이터베이스 검사시 문제가 발생하였습니다.{1}{2}이유 : {3}", okDBName, ChrW(13), ChrW(13), ex.Message))
            End Try
        Next
    End Sub

#Region "DB구조확인및업데이트"

    ''' <summary>
    ''' Returns 0 when not every enum database is attached, when versions are equal or newer, or
    ''' when the user declines. It returns -3 with no update server, -1 on errors or a failed
    ''' upgrade, and 1 after a successful upgrade.
    ''' </summary>
    Private Function UpdateDBStructureAtStartUp() As Integer
        Me.UseWaitCursor = True

        Dim curVersion As String = Nothing
        Dim srvVer As UpdateServerDBStructureVersion = Nothing
        Dim srv As Server = Me.GetSQLServer
        Dim attachedDBCount As Integer = Me.GetAttachedOKDBNames(srv).Count
        ' Compares the attached count with the number of enum members. For example, with three
        ' members and two attached, the check returns 0 before any update-server connection is
        ' made.
        If attachedDBCount < [Enum].GetValues(GetType(OKChartDatabaseNames)).Length Then
            If Not srv.ConnectionContext Is Nothing Then srv.ConnectionContext.Disconnect()
            Me.UseWaitCursor = False
            Return 0
        End If

        Dim updateServer As Server = Me.GetStructUpdateServer
        If updateServer Is Nothing Then
            If Not srv.ConnectionContext Is Nothing Then srv.ConnectionContext.Disconnect()
            Me.UseWaitCursor = False
            Return -3
        End If
        ' Every Return inside this Try still runs the Finally, so both connections are closed and
        ' the wait cursor cleared on each path.
        Try

            Select Case Me.CheckDBStructureVersionForUpdate(srv, updateServer, curVersion, srvVer)
                Case -1
                    If curVersion Is Nothing And srvVer Is Nothing Then
                    End If
                    Return -1
                Case 0
                    Return 0
                Case 1

                    Me.Activate()

                    ' The prompt is formatted with the update server's version. Only Yes starts
                    ' the upgrade, which runs with the recent-script range and without a progress
                    ' list.
                    If OBROTRA.OKChart.Tool.OKChartCustomMsgBox.OKChartMsgBox(String.Format(OKMsg구조업Const, srvVer.Version), vbYesNo + vbCritical + vbQuestion, "DB구조 업그레이드", OBROTRA.OKChart.Tool.OKChartCustomMsgBox.NoticeLevel.Normal) = vbYes Then
                        Try

                            If Me.UpgradeDBStructureScriptMethod(srv, updateServer, curVersion, srvVer, True, Nothing) = 1 Then
                                Return 1
                            Else
                                Return -1
                            End If

                        Catch ex As Exception
                            Return -1
                        End Try
                    Else
                        Return 0
                    End If
                ' For -2 and any unlisted code no Return runs, so the function ends with the
                ' Integer default of 0.
                Case -2
                Case Else
            End Select


        Catch ex As Exception
            Return -1
        Finally
            If Not srv.ConnectionContext Is Nothing Then srv.ConnectionContext.Disconnect()
            If Not updateServer.ConnectionContext Is Nothing Then updateServer.ConnectionContext.Disconnect()
            If Not srv Is Nothing Then srv = Nothing
            If Not updateServer Is Nothing Then updateServer = Nothing
            Me.UseWaitCursor = False
        End Try

    End Function

#Region "DB구조확인및업데이트2"

    ''' <summary>
    ''' Returns -2 when not all enum databases are attached, and -1 when the local version is empty.
    ''' It also returns -1 when the update server gives no version, and then curVersionString keeps
    ''' its value. Otherwise it returns 1 when local is older and 0 when equal or newer.
    ''' </summary>
    Private Function CheckDBStructureVersionForUpdate(ByVal localSrv As Server, ByVal upSrv As Server, ByRef curVersionString As String, ByRef srvDBSructVersion As UpdateServerDBStructureVersion) As Integer
        Dim curVersion As System.Version = Nothing
        Dim srvVersion As System.Version = Nothing

        If Me.GetAttachedOKDBNames(localSrv).Count < [Enum].GetValues(GetType(OKChartDatabaseNames)).Length Then
            Return -2
        End If

        curVersionString = Me.LocalDBStructureVersion(localSrv)
        If curVersionString Is Nothing OrElse curVersionString = String.Empty Then
            curVersionString = Nothing
            srvDBSructVersion = Nothing
            Return -1
        Else
            ' System.Version compares each part as a number. So "1.2.10" against "1.2.9" returns
            ' 0, because 10 is greater than 9, though a text comparison would rank it lower. A
            ' malformed string throws from the constructor.
            curVersion = New System.Version(curVersionString)
        End If

        srvDBSructVersion = Me.GetUpSrvDBStructureVer(upSrv)

        If srvDBSructVersion Is Nothing Then
            srvDBSructVersion = Nothing
            Return -1
        Else
            srvVersion = New System.Version(srvDBSructVersion.Version)
            If curVersion.CompareTo(srvVersion) < 0 Then
                Return 1
            Else
                Return 0
            End If
        End If
    End Function

#Region "DBUpgrade"

    ''' <summary>
    ''' Decides from the version check whether to run the upgrade script. It logs each step to
    ''' uxUpdateLB and ends by closing both connections at the label.
    ''' </summary>
    Private Sub uxDatabaseUpgrade_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uxDatabaseUpgrade.Click
        Me.UseWaitCursor = True
        Dim srv As Server = Me.GetSQLServer
        Dim updateServer As Server = Me.GetStructUpdateServer
        Dim curVersion As String = Nothing
        Dim srvVer As UpdateServerDBStructureVersion = Nothing
        Me.uxUpdateLB.Items.Clear()
        Select Case Me.CheckDBStructureVersionForUpdate(srv, updateServer, curVersion, srvVer)
            Case -2
                uxUpdateLB.Items.Add("1개 이상의 데이터베이스가 연결되어 있지 않습니다.")
                OBROTRA.OKChart.Tool.OKChartCustomMsgBox.OKChartMsgBox("1개 이상의 데이터베이스가 연결되어 있지 않습니다. <br/>모든 데이터베이스 등록 후 구조업그레이드를 진행하십시오.", MsgBoxStyle.Information, "DB구조 업그레이드", OBROTRA.OKChart.Tool.OKChartCustomMsgBox.NoticeLevel.Normal)
                GoTo RollBack_Connection
            Case -1
                ' Both ByRef outputs are Nothing only when the local version could not be read. If
                ' the update-server lookup failed, curVersion still holds the local string.
                If curVersion Is Nothing And srvVer Is Nothing Then
                    uxUpdateLB.Items.Add("'MasterDB'에서 DB구조 버전을 가져올 수 없습니다.")
                    OBROTRA.OKChart.Tool.OKChartCustomMsgBox.OKChartMsgBox("'MasterDB'에서 데이터베이스구조 버전을 가져올 수 없습니다. <br/>다시 시도하고 오류가 지속되면 개발사로 문의하십시오'", MsgBoxStyle.Information, "DB구조 업그레이드", OBROTRA.OKChart.Tool.OKChartCustomMsgBox.NoticeLevel.Normal)
                Else
                    uxUpdateLB.Items.Add("업데이트서버로부터 DB구조 버전을 가져올 수 없습니다.")
                    OBROTRA.OKChart.Tool.OKChartCustomMsgBox.OKChartMsgBox("업데이트서버로부터 DB구조 버전을 가져올 수 없습니다.", MsgBoxStyle.Information, "DB구조 업데이트", OBROTRA.OKChart.Tool.OKChartCustomMsgBox.NoticeLevel.Normal)
                End If
                GoTo RollBack_Connection
            Case 0
                ' Equal or newer versions still allow a rerun when the user answers Yes. The
                ' default button is No, and falling through the Select reaches the upgrade below.
                If OBROTRA.OKChart.Tool.OKChartCustomMsgBox.OKChartMsgBox(String.Format(OKMsg구조업같은버전있을때const, curVersion), vbYesNo + vbCritical + vbQuestion + vbDefaultButton2, "DB구조 업데이트", OBROTRA.OKChart.Tool.OKChartCustomMsgBox.NoticeLevel.Normal) = vbYes Then
                Else
                    GoTo RollBack_Connection
                End If
            Case 1
            Case Else
                GoTo RollBack_Connection
        End Select


        Try
            ' The checkbox chooses the script range, and the list box receives one line per script
            ' run.
            Dim res As Integer = Me.UpgradeDBStructureScriptMethod(srv, updateServer, curVersion, srvVer, Me.uxUseRecentScriptToUpdateChkB.Checked, Me.uxUpdateLB)

            If res = 1 Then
                uxUpdateLB.Items.Add(String.Format("DB구조 버전('{0}')을 성공적으로 기록하였습니다.", srvVer.Version))
                OBROTRA.OKChart.Tool.OKChartCustomMsgBox.OKChartMsgBox(OKMsg구조업완료Const, MsgBoxStyle.Information, "DB구조 업데이트", OBROTRA.OKChart.Tool.OKChartCustomMsgBox.NoticeLevel.Normal)
                Me.ShowVersionInfoToStatusBarVersionPanel()
            ElseIf res = -2 Then
                uxUpdateLB.Items.Add(String.Format("데이터베이스 구조버전을 입력할 수 없습니다."))

                OBROTRA.OKChart.Tool.OKChartCustomMsgBox.OKChartMsgBox("DB구조 버전을 입력할 수 없습니다.", MsgBoxStyle.Information, "DB구조 업그레이드", OBROTRA.OKChart.Tool.OKChartCustomMsgBox.NoticeLevel.Normal)
            End If
        Catch ex As Exception
            uxUpdateLB.Items.Add(String.Format("DB구조 업데이트시 오류가 발생하였습니다.{0}{1}이유:{2}", ChrW(13), ChrW(13), ex.Message))
            OBROTRA.OKChart.Tool.OKChartCustomMsgBox.OKChartMsgBox(ex.Message, MsgBoxStyle.Information, "DB구조 업데이트", OBROTRA.OKChart.Tool.OKChartCustomMsgBox.NoticeLevel.Normal)
        End Try
RollBack_Connection:


        If Not srv Is Nothing Then
            If Not srv.ConnectionContext Is Nothing Then srv.ConnectionContext.Disconnect()

            If Not srv Is Nothing Then
                srv = Nothing
            End If
        End If

        If Not updateServer Is Nothing Then
            If Not updateServer.ConnectionContext Is Nothing Then updateServer.ConnectionContext.Disconnect()

            If Not updateServer Is Nothing Then
                updateServer = Nothing
            End If
        End If

        Me.UseWaitCursor = False
        Me.Activate()
    End Sub

    ''' <summary>
    ''' Reads upgrade rows from UpgradeScriptDB on the update server in ascending scriptPK order. It
    ''' runs each script on the local server, then records the new version. It returns 1 on success,
    ''' -2 if only the version write fails, and throws otherwise.
    ''' </summary>
    Private Function UpgradeDBStructureScriptMethod(ByVal localSrv As Server, ByVal upSrv As Server, ByVal curVerString As String, ByVal upSrvDBStructVersion As UpdateServerDBStructureVersion, Optional ByVal useRecentScriptToUpdateDB As Boolean = True, Optional ByVal uxLBMessage As ListBox = Nothing) As Integer

        Dim runningSQL As String = String.Empty

        Try

            Dim upgradeScriptDB As Database = upSrv.Databases("UpgradeScriptDB")

            ' Used as the lower bound when useRecentScriptToUpdateDB is False. For example,
            ' StartPK 40 and EndPK 45 select rows 40 to 45 with the flag set, and rows 9 to 45
            ' without it.
            Dim startPk As String = "9"

            ' Both bounds are placed into the SQL text directly, and both are inclusive.
            Dim ds As DataSet = upgradeScriptDB.ExecuteWithResults(String.Format("SELECT scriptPK, version, Scripts, Memo FROM UpgradeTB WHERE scriptPK >= {0} AND scriptPK <= {1} ORDER BY scriptPK", If(useRecentScriptToUpdateDB, upSrvDBStructVersion.StartPK, startPk), upSrvDBStructVersion.EndPK))


            If ds.Tables(0).Rows.Count > 0 Then
                For Each curRow As DataRow In ds.Tables(0).Rows
                    runningSQL = curRow("Scripts").ToString
                    If Not uxLBMessage Is Nothing Then uxLBMessage.Items.Add(String.Concat("실행중->", runningSQL))
                    Try
                        Application.DoEvents()
                        Me.Refresh()

                        ' Each script goes to the local server's connection rather than to a
                        ' particular database, so any database context has to come from the script
                        ' text itself.
                        localSrv.ConnectionContext.ExecuteScalar(runningSQL)
                        If Not uxLBMessage Is Nothing Then uxLBMessage.Items.Add("완료")
                    Catch ex As Microsoft.SqlServer.Management.Smo.FailedOperationException
                        ' A FailedOperationException is rethrown with the message found two inner
                        ' exceptions down. The outer handler then wraps it again with the
                        ' server-error prefix.
                        Throw New Microsoft.SqlServer.Management.Smo.FailedOperationException(ex.InnerException.InnerException.Message)
                    Catch ex3 As InvalidSmoOperationException
                        '현재스크립트를 존재하는 개체를 생성하거나 존재하지않는 개체를 삭제하는 등 스키마 구조에 영향을 주지 않는다면 현재오류는 무시하고 다음 스크립트 수행.
                        'OKAdmin:6505 - There is already an object named 'ECR_DATA' in the database.
                    Catch ex2 As Exception
                        ' Any other exception stops the run with its inner message, or with its
                        ' own message when there is no inner one.
                        Throw New Exception(If(ex2.InnerException Is Nothing, ex2.Message, ex2.InnerException.Message))
                    Finally
                        Me.Activate()
                    End Try

                Next

            End If

            Try

                ' The version is written only after every selected row has run without a rethrown
                ' error.
                Me.LocalDBStructureVersion(localSrv) = upSrvDBStructVersion.Version
                Me.ShowVersionInfoToStatusBarVersionPanel()
                Return 1
            Catch ex As Microsoft.SqlServer.Management.Smo.FailedOperationException
                Return -2
            End Try
        Catch ex3 As Microsoft.SqlServer.Management.Smo.FailedOperationException
            Throw New Microsoft.SqlServer.Management.Smo.FailedOperationException(String.Format("데이터베이스구조 업그레이드시 서버에서 오류가 발생하였습니다. 이유:{0}", ex3.Message))
        Catch ex2 As Exception
            Throw New Exception(String.Format("데이터베이스구조 업그레이드시 오류가 발생하였습니다.{0}{1}이유:{2}", ChrW(13), ChrW(13), ex2.Message))
        Finally
            Me.Activate()
        End Try


    End Function

    ''' <summary>
    ''' Follows the same result scheme as the structure check, but takes the server version from
    ''' GetUploadedFileVersion for "sugaVersion.txt". It returns -1 when either version is empty, 1
    ''' when local is older, and 0 otherwise.
    ''' </summary>
    Private Function CheckSugaVersionForUpgrade(ByVal srv As Server, ByRef curVersionString As String, ByRef srvSugaVersionString As String) As Integer
        Dim curVersion As System.Version = Nothing

        curVersionString = Me.LocalSugaVersion(srv)
        If curVersionString Is Nothing OrElse curVersionString = String.Empty Then
            curVersionString = Nothing
            srvSugaVersionString = Nothing
            Return -1
        Else
            curVersion = New System.Version(curVersionString)
        End If

        Dim srvVersion As System.Version = Nothing
        srvSugaVersionString = Me.GetUploadedFileVersion("sugaVersion.txt")

        If srvSugaVersionString Is Nothing OrElse srvSugaVersionString = String.Empty Then
            srvSugaVersionString = Nothing
            Return -1
        Else
            srvVersion = New System.Version(srvSugaVersionString)
            If curVersion.CompareTo(srvVersion) < 0 Then
                Return 1
            Else
                Return 0
            End If
        End If
    End Function

#End Region

#End Region

#End Region

#End Region

#End Region

End Class
