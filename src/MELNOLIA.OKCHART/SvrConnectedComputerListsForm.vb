' Shows a configured connection limit and a numbered list of host names holding sessions on the
' server. Loading the form clicks the refresh button, which runs ShowInformation. ShowInformation
' reads the t_HospSetup value through SMO and then filters sp_who2 sessions by database name and
' login. SQLServer must be set before the form loads, because both queries run against it.
' OKSecure is created lazily on first use.
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common

Public Class SvrConnectedComputerListsForm
    Protected Friend Property SQLServer As Server

    Private _okSecure As OKAdmin.OKSecure.OKSecureBase
    ''' <summary>
    ''' Created on first access and kept in _okSecure, so every later read returns the same
    ''' instance.
    ''' </summary>
    Private ReadOnly Property OKSecure As OKAdmin.OKSecure.OKSecureBase
        Get
            If _okSecure Is Nothing Then
                _okSecure = New OKAdmin.OKSecure.OKSecureBase
            End If
            Return _okSecure

        End Get
    End Property

    ''' <summary>
    ''' Returns 0 when the database is missing, the key has no row, or the query or CInt throws;
    ''' otherwise it returns the stored text converted, so "30" gives 30.
    ''' </summary>
    Private Function Get동시접속최대값() As Integer
        Dim eDatabase As Database = SQLServer.Databases(OKAdmin.Support.OKChartDatabaseNames.MasterDB.ToString)

        If eDatabase Is Nothing Then
            Return 0
        End If

        Try


            Dim dtso As DataSet = eDatabase.ExecuteWithResults("SELECT HS_Value FROM t_HospSetup WHERE HS_Key = '동시접속최대값'")
            If dtso.Tables(0).Rows.Count > 0 Then
                Return CInt(dtso.Tables(0).Rows(0)("HS_Value").ToString())
            Else
                Return 0
            End If

        Catch ex As Exception
            Return 0
        End Try
    End Function

    Private Sub ShowInformation()
        Dim eDatabase As Database = SQLServer.Databases(OKAdmin.Support.OKChartDatabaseNames.MasterDB.ToString)

        Try
            Dim dts As DataSet = eDatabase.ExecuteWithResults("SELECT HS_Value FROM t_HospSetup WHERE HS_Key = '동시접속최대값'")
            If dts.Tables(0).Rows.Count > 0 Then
                ' A missing key leaves the text box blank rather than showing 0.
                uxAllowingConnComputerCountUTE.Text = dts.Tables(0).Rows(0)("HS_Value").ToString()
            Else
                uxAllowingConnComputerCountUTE.Text = ""
            End If



            ' sp_who2 returns one row per server session; the matching is done in memory below.
            Dim dtso As DataSet = eDatabase.ExecuteWithResults("sp_who2")

            If dtso.Tables(0).Rows.Count > 0 Then

                Dim dbNames() As String = [Enum].GetNames(GetType(OKAdmin.Support.OKChartDatabaseNames))

                ' Rows with a null dbname are dropped before the Contains test, and only names in
                ' the OKChartDatabaseNames enum count. Grouping by hostname lists a host with
                ' several sessions once, sorted ascending.
                Dim eQuery = From d As DataRow In dtso.Tables(0)
                             Where Not IsDBNull(d("dbname")) AndAlso dbNames.Contains(d.Field(Of String)("dbname")) AndAlso d("login") = Me.OKSecure.L3
                             Group By HostNameGrp = d("hostname") Into grp = Group
                             Order By HostNameGrp
                             Select New With {HostNameGrp}


                Dim lists = eQuery.ToList

                ' Cleared first, so with no matching host the list is left empty.
                uxComListLB.Items.Clear()
                If lists.Count > 0 Then
                    ' Four header rows come before the first host entry.
                    uxComListLB.Items.Add("")
                    uxComListLB.Items.Add("No          컴퓨터이름")
                    uxComListLB.Items.Add("----------------------------------")
                    uxComListLB.Items.Add("")

                    For i As Integer = 0 To lists.Count - 1
                        ' Numbering starts at 1, so the third host shows as "3.           name";
                        ' the "DALVEVEX00" host gets an extra label.
                        uxComListLB.Items.Add(String.Format("{0}.           {1}", i + 1, If(lists(i).HostNameGrp = "DALVEVEX00", lists(i).HostNameGrp + " (OKSmartAnywhere)", lists(i).HostNameGrp)))
                        uxComListLB.Items.Add("")
                    Next

                End If

            End If

        Catch ex As Exception
            ' Any failure shows the full exception text, and the list keeps whatever rows were
            ' added before it.
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub uxRefreshUB_Click(sender As Object, e As EventArgs) Handles uxRefreshUB.Click
        Me.ShowInformation()
    End Sub

    Private Sub uxOKButt_Click(sender As Object, e As EventArgs) Handles uxOKButt.Click
        Me.Close()
    End Sub

    Private Sub SvrConnectedComputerListsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The first display takes the same path as a manual refresh.
        uxRefreshUB.PerformClick()
    End Sub
End Class
