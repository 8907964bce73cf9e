' Prepares a SQL Server database and the local machine for electronic signing of treatment
' records. The connect button opens a connection to MasterDB on the server typed into txtDB and
' keeps it in m_Conn. The setup button requires that connection before it does anything. It runs
' guarded DDL that creates the esigndaily and esigntreat tables, switches a hospital setting on
' and adds a timestamp column to each table. It then launches four programs from the application
' folder, one at a time. Every SQL step goes through ExecNonQuery, which returns failures as a
' message instead of throwing, so one failed step does not stop the later ones.
Imports Infragistics.Win
Imports Infragistics.Win.Misc
Imports System.Data.SqlClient
Imports System.Text

Public Class ESignAutoSetupForm
    ''' <summary>
    ''' Shared connection that btn연결_Click sets and ExecNonQuery reads; it stays Nothing until a
    ''' connect attempt succeeds.
    ''' </summary>
    Private m_Conn As SqlConnection

    ''' <summary>
    ''' Builds the connection string from the server name in txtDB and opens it at once. The caller
    ''' gets either an open connection or Nothing, in which case the user has already seen a failure
    ''' message; no exception escapes.
    ''' </summary>
    Protected Function Connection() As SqlConnection
        Dim conString As String = "Data Source=" & txtDB.Text & ";Initial Catalog=MasterDB;user id=<db-user>;pwd=<db-password>"
        Try
            Dim con As New SqlConnection(conString)
            con.Open()

            Return con
        Catch ex As Exception
            MsgBox("연결실패 다시연결하세요.", MsgBoxStyle.Exclamation, "OKChart")
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Creates esigndaily only when sysobjects lists no user table of that name, so running setup
    ''' again leaves an existing table and its rows untouched. Any error text from ExecNonQuery is
    ''' shown in a message box, and the caller carries on.
    ''' </summary>
    Friend Sub CreateESIGNDAILY()
        Dim sqlcom As New SqlCommand
        Dim sb As New System.Text.StringBuilder
        Dim n As String = ""
        Dim k As Object = 0

        sb.Append(" IF NOT EXISTS (select * from dbo.sysobjects where id = object_id(N'[dbo].[esigndaily]') and OBJECTPROPERTY(id, N'IsUserTable') = 1) ")
        sb.Append("    BEGIN ")
        sb.Append("    CREATE TABLE [dbo].[esigndaily] ( ")
        sb.Append("    [pk] [int] IDENTITY(1,1) NOT NULL, ")
        sb.Append("    [treatdate] [datetime] NULL, ")
        sb.Append("    [originaltext] [ntext] NULL, ")
        sb.Append("    [publickey] [ntext] NULL,")
        sb.Append("    [signedtext] [ntext] NULL, ")
        sb.Append("    [signedstaff] [nvarchar](30) NULL,")
        sb.Append("    [singeddate] [datetime] NULL , ")
        sb.Append("     CONSTRAINT [PK_esigndaily] PRIMARY KEY CLUSTERED  ")
        sb.Append("    ( ")
        sb.Append("    [pk] ASC ")
        sb.Append("    )WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]")
        sb.Append("    ) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]")
        sb.Append("   END ")

        sqlcom.CommandText = sb.ToString
        n = ExecNonQuery(sqlcom)

        If (n <> "") Then
            MsgBox(n)
        End If

    End Sub

    ''' <summary>
    ''' Same guarded create-if-missing pattern as CreateESIGNDAILY, for esigntreat, which also holds
    ''' customer key, name and number columns.
    ''' </summary>
    Friend Sub CreateESIGNTREAT()
        Dim sqlcom As New SqlCommand
        Dim sb As New System.Text.StringBuilder
        Dim n As String = ""
        Dim k As Object = 0

        sb.Append(" IF NOT EXISTS (select * from dbo.sysobjects where id = object_id(N'[dbo].[esigntreat]') and OBJECTPROPERTY(id, N'IsUserTable') = 1) ")
        sb.Append("    BEGIN ")
        sb.Append("    CREATE TABLE [dbo].[esigntreat]( ")
        sb.Append("    [pk] [int] IDENTITY(1,1) NOT NULL, ")
        sb.Append("    [customerpk] [int] NULL, ")
        sb.Append("    [customername] [nvarchar](30) NULL, ")
        sb.Append("    [customersn] [nvarchar](50) NULL, ")
        sb.Append("    [treatdate] [datetime] NULL, ")
        sb.Append("    [originaltext] [ntext] NULL,")
        sb.Append("   	[publickey] [ntext] NULL,")
        sb.Append("   	[signedtext] [ntext] NULL,")
        sb.Append("   	[signedstaff] [ntext] NULL,")
        sb.Append("   	[signeddate] [ntext] NULL,")
        sb.Append("     CONSTRAINT [PK_esigntreat] PRIMARY KEY CLUSTERED ")
        sb.Append("    ( ")
        sb.Append("    [pk] ASC ")
        sb.Append("    )WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]")
        sb.Append("    ) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]")
        sb.Append("   END ")

        sqlcom.CommandText = sb.ToString
        n = ExecNonQuery(sqlcom)

        If (n <> "") Then
            MsgBox(n)
        End If

    End Sub

    ''' <summary>
    ''' Adds an ntext column named timestamp to esigntreat only when syscolumns shows no such
    ''' column, so repeat runs change nothing. It must run after CreateESIGNTREAT, because the ALTER
    ''' needs the table to exist.
    ''' </summary>
    Friend Sub ADDCOLUMNESIGNTREAT()
        Dim sqlcom As New SqlCommand
        Dim sb As New System.Text.StringBuilder
        Dim n As String = ""
        Dim k As Object = 0

        sb.Append(" IF (SELECT COUNT(col.name) FROM syscolumns col, sysobjects obj WHERE col.id = obj.id AND obj.name = 'esigntreat' AND col.name = 'timestamp') = 0 ")
        sb.Append("    BEGIN ")
        sb.Append("    ALTER TABLE esigntreat  ADD timestamp ntext ")
        sb.Append("   END ")

        sqlcom.CommandText = sb.ToString
        n = ExecNonQuery(sqlcom)

        If (n <> "") Then
            MsgBox(n)
        End If

    End Sub
    ''' <summary>
    ''' Mirror of ADDCOLUMNESIGNTREAT for the esigndaily table.
    ''' </summary>
    Friend Sub ADDCOLUMNESIGNDAILY()
        Dim sqlcom As New SqlCommand
        Dim sb As New System.Text.StringBuilder
        Dim n As String = ""
        Dim k As Object = 0

        sb.Append(" IF (SELECT COUNT(col.name) FROM syscolumns col, sysobjects obj WHERE col.id = obj.id AND obj.name = 'esigndaily' AND col.name = 'timestamp') = 0 ")
        sb.Append("    BEGIN ")
        sb.Append("    ALTER TABLE esigndaily  ADD timestamp ntext ")
        sb.Append("   END ")

        sqlcom.CommandText = sb.ToString
        n = ExecNonQuery(sqlcom)

        If (n <> "") Then
            MsgBox(n)
        End If

    End Sub

    Friend Sub UPDATEHosp()
        Dim sqlcom As New SqlCommand
        Dim sb As New System.Text.StringBuilder
        Dim n As String = ""
        Dim k As Object = 0

        ' Only a row whose value is currently '0' is switched to '1', so any other value is left
        ' as it is. The comparison is made on HS_Value cast to nvarchar(10).
        sb.Append(" UPDATE t_HospSetup SET HS_Value = '1' WHERE HS_Key = 'KSI-전자서명모듈사용' and  convert( nvarchar(10) ,HS_Value ) = '0' ")

        sqlcom.CommandText = sb.ToString
        n = ExecNonQuery(sqlcom)

        If (n <> "") Then
            MsgBox(n)
        End If

    End Sub

    ''' <summary>
    ''' Binds the given command to m_Conn, reopens that connection if it has been closed, and
    ''' executes the command. It returns an empty string on success and also when m_Conn is Nothing.
    ''' On failure it returns the exception message, which every caller shows with MsgBox. The
    ''' connection is left open afterwards for the next step.
    ''' </summary>
    Public Function ExecNonQuery(ByVal Prm_Commend As SqlClient.SqlCommand) As String

        Dim vCon As SqlConnection
        Dim vCom As SqlCommand
        Dim Str_Error As String
        Dim b_open As Boolean


        vCon = m_Conn

        If (vCon Is Nothing) Then
            Str_Error = "DataBase Connection:" & "데이터 베이스가 정의되어 있지 않습니다."
            Return ""
        Else
            vCom = Prm_Commend
            vCom.Connection = vCon
            Try
                b_open = False
                If vCon.State = ConnectionState.Closed Then
                    b_open = True
                    vCon.Open()
                End If
                vCom.ExecuteNonQuery()
            Catch ex As Exception
                Str_Error = ex.Message
                Return Str_Error
            End Try
        End If

        Return ""

    End Function
    Private Sub ESignAutoSetupForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    ''' <summary>
    ''' Disposes any earlier connection before replacing it, so pressing the button again switches
    ''' to whatever server is now in txtDB. If Connection fails, m_Conn becomes Nothing and the
    ''' setup button refuses to run.
    ''' </summary>
    Private Sub btn연결_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn연결.Click
        If m_Conn IsNot Nothing Then
            m_Conn.Dispose()
        End If
        m_Conn = Connection()

        If m_Conn IsNot Nothing Then
            MsgBox("DataBase Connection:데이터 베이스 연결 성공", MsgBoxStyle.Information, "OKChart")
        End If
    End Sub

    Private Sub btn서명할진료내역생성_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn서명할진료내역생성.Click
        ' Without this guard every SQL step would do nothing and report nothing, because
        ' ExecNonQuery returns an empty string when m_Conn is Nothing.
        If m_Conn Is Nothing Then
            MsgBox("DataBase Connection:데이터 베이스 열결 실패", MsgBoxStyle.Exclamation, "OKChart")
            Exit Sub
        End If

        ' The bar moves in fixed steps: 20 and 40 after the two table creations, then 60, 75 and
        ' 100 after each of the first three programs. The batch file runs after the bar already
        ' shows 100.
        ProgressBar.Maximum = 100

        Call CreateESIGNDAILY()

        ProgressBar.Value = 20

        Call CreateESIGNTREAT()

        ProgressBar.Value = 40

        ' The two column additions come after both CREATE TABLE steps, because each ALTER targets
        ' a table that must already exist.
        Call UPDATEHosp()
        Call ADDCOLUMNESIGNTREAT()
        Call ADDCOLUMNESIGNDAILY()

        Dim exep1 As New Process
        Dim exep2 As New Process
        Dim exep3 As New Process
        Dim exep4 As New Process

        ' Paths resolve against the folder of the running executable. Each WaitForExit blocks
        ' the UI thread until that program closes, so the installers run strictly one after
        ' another.
        Dim exe1 As New ProcessStartInfo(System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ewsinstaller_full.exe"))
        exep1.StartInfo = exe1
        exep1.Start()
        exep1.WaitForExit()

        ProgressBar.Value = 60

        Dim exe2 As New ProcessStartInfo(System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SecuKitNETServer.msi"))

        exep2.StartInfo = exe2
        exep2.Start()
        exep2.WaitForExit()

        ProgressBar.Value = 75

        Dim exe3 As New ProcessStartInfo(System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SecuTimeStampInstaller.msi"))
        exep3.StartInfo = exe3
        exep3.Start()
        exep3.WaitForExit()

        ProgressBar.Value = 100

        Dim exe4 As New ProcessStartInfo(System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "시점확인등록.bat"))
        exep4.StartInfo = exe4
        exep4.Start()
        exep4.WaitForExit()

        ' This message appears once all four programs have exited. Their exit codes are not read,
        ' and earlier SQL error messages do not prevent it.
        MsgBox("설치가 완료되었습니다.", MsgBoxStyle.Information, "OKChart")
    End Sub


End Class
