Imports OBROTRA.Tool
Imports BELNOZO.OKChart.SMSManager
Imports BELNOZO.OKChart.SMSManagerUtill
Imports System.IO
Imports OBROTRA.OKChart.Tool.OKChartCustomMsgBox

''' <summary>
''' 설명:High Controls아래 프로젝트 
''' </summary>
''' <remarks></remarks>
Public Class EnviromentIOUserControl
    ''' <summary>
    ''' Dataset returned by the DAO; its first table is bound to the grid, and the same dataset is
    ''' passed back to the DAO on every save and delete.
    ''' </summary>
    Private m_dsResult As DataSet
    ''' <summary>
    ''' Created only in LoadInformation, so LoadInformation must run before any button is used;
    ''' otherwise the handlers hit Nothing and the catch block shows the exception text.
    ''' </summary>
    Private DAO As EnviromentIODAO

    ''' <summary>
    ''' 의료 바이너리 경로설정
    ''' </summary>
    ''' <remarks></remarks>
    Private m_XMLDirectory As String = My.Application.Info.DirectoryPath & "\"
    ''' <summary>
    ''' 의료 환경설정 파일
    ''' </summary>
    ''' <remarks></remarks>
    Private m_MedicinesEnvironmentFile As String = "MedicinesEnvironment.xml"
    ''' <summary>
    ''' SMS발송 환경설정 파일
    ''' </summary>
    ''' <remarks></remarks>
    Private m_SMSEnvironmentFile As String = "SMSEnvironment.xml"
    ' c:\ on Windows; where there are no drive letters, the folder named by %SystemDrive%.
    Private m_RegFile As String = If(IO.Path.DirectorySeparatorChar = "\"c, "c:", Environment.GetEnvironmentVariable("SystemDrive")) & "\OKChart.reg"

#Region "LoadInformation"
    ''' <summary>
    ''' 환경설정 정보 Reading
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub LoadInformation()
        DAO = New EnviromentIODAO
        m_dsResult = DAO.EnvironmentIODS()
        ' The third argument tells the grid to hide columns it has no layout for, such as the
        ' FileIO bytes.
        ugrdFileList.SetDataBinding(m_dsResult.Tables(0), "", True)
    End Sub
#End Region

#Region "Reg설정저장_Click"
    ''' <summary>
    ''' Exports the program's registry key to m_RegFile with regedit and stores the file's bytes as
    ''' a "환경설정" entry in the dataset.
    ''' </summary>
    Private Sub btnReg설정저장_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReg설정저장.Click
        Try
            Dim htInfo As Hashtable = New Hashtable
            ' The True argument makes Shell wait for regedit to exit, so the export file exists
            ' before it is read on the next line.
            Shell("regedit /e " & m_RegFile & " ""HKEY_CURRENT_USER\Software\VB and VBA Program Settings\Ok Chart""", AppWinStyle.Hide, True)
            Dim fileIO As Byte() = File.ReadAllBytes(m_RegFile)

            '파일 내용

            htInfo.Add("FileName", "환경설정")
            ' The description and password are taken from the text boxes as typed; an empty
            ' password is stored as it is and must then be matched as empty when loading.
            htInfo.Add("FileDescription", txt설명.Text)
            htInfo.Add("FileIO", fileIO)
            htInfo.Add("FilePass", Me.txt암호저장.Text)
            ' The "FileName" value added above is the key that btn불러오기_Click switches on, so it
            ' must stay the same in both places.
            If Me.DAO.SaveEnvironmentIO(m_dsResult, htInfo) Then
                OKChartMsgBox("저장을 완료했습니다.", MsgBoxStyle.Information, "OKChart", NoticeLevel.Level0)
                ' The temporary export is deleted only when the save returns True; if the save
                ' fails, the file stays at m_RegFile.
                File.Delete(m_RegFile)
            End If

            ' Sorting by FileRegDte descending puts the newest entry in row 0, which is then
            ' selected and made active.
            ugrdFileList.DisplayLayout.Bands(0).Columns("FileRegDte").SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Descending
            ugrdFileList.Rows(0).Selected = True
            ugrdFileList.Rows(0).Activated = True
        Catch ex As Exception
            OKChartMsgBox(ex.ToString, MsgBoxStyle.Information, "OKChart", NoticeLevel.Level0)
        End Try
    End Sub

#End Region

#Region "복용관리환경설정저장_Click"
    ''' <summary>
    ''' Same flow as the registry save, but reads MedicinesEnvironment.xml from the application
    ''' folder instead of running an export.
    ''' </summary>
    Private Sub btn복용관리설정저장_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn복용관리설정저장.Click
        Try
            '파일이 존재하지 않는다면.
            If Not IO.File.Exists(m_XMLDirectory & m_MedicinesEnvironmentFile) Then
                OKChartMsgBox(m_MedicinesEnvironmentFile & " 파일이 없습니다.", MsgBoxStyle.Information, "OKChart", NoticeLevel.Level0)
                ' A missing file stops the handler before any entry is added or the grid is
                ' touched.
                Exit Sub
            End If
            Dim htInfo As Hashtable = New Hashtable
            Dim fileIO As Byte() = File.ReadAllBytes(m_XMLDirectory & m_MedicinesEnvironmentFile)


            '파일 내용

            htInfo.Add("FileName", "복용관리")
            htInfo.Add("FileDescription", txt설명.Text)
            htInfo.Add("FileIO", fileIO)
            htInfo.Add("FilePass", Me.txt암호저장.Text)
            If Me.DAO.SaveEnvironmentIO(m_dsResult, htInfo) Then
                OKChartMsgBox("저장을 완료했습니다.", MsgBoxStyle.Information, "OKChart", NoticeLevel.Level0)
            End If

            ugrdFileList.DisplayLayout.Bands(0).Columns("FileRegDte").SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Descending
            ugrdFileList.Rows(0).Selected = True
            ugrdFileList.Rows(0).Activated = True
        Catch ex As Exception
            OKChartMsgBox(ex.ToString, MsgBoxStyle.Information, "OKChart", NoticeLevel.Level0)
        End Try
    End Sub

#End Region

#Region "SMS환경설정저장_Click"
    ''' <summary>
    ''' Same flow as the medicines save, but for SMSEnvironment.xml, stored under the name "SMS".
    ''' </summary>
    Private Sub btnSMS설정저장_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSMS설정저장.Click
        Try
            '파일이 존재하지 않는다면.
            If Not IO.File.Exists(m_XMLDirectory & m_SMSEnvironmentFile) Then
                OKChartMsgBox(m_SMSEnvironmentFile & " 파일이 없습니다.", MsgBoxStyle.Information, "OKChart", NoticeLevel.Level0)
                Exit Sub
            End If
            Dim htInfo As Hashtable = New Hashtable
            Dim fileIO As Byte() = File.ReadAllBytes(m_XMLDirectory & m_SMSEnvironmentFile)


            '파일 내용

            htInfo.Add("FileName", "SMS")
            htInfo.Add("FileDescription", txt설명.Text)
            htInfo.Add("FileIO", fileIO)
            htInfo.Add("FilePass", Me.txt암호저장.Text)
            If Me.DAO.SaveEnvironmentIO(m_dsResult, htInfo) Then
                OKChartMsgBox("저장을 완료했습니다.", MsgBoxStyle.Information, "OKChart", NoticeLevel.Level0)
            End If

            ugrdFileList.DisplayLayout.Bands(0).Columns("FileRegDte").SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Descending
            ugrdFileList.Rows(0).Selected = True
            ugrdFileList.Rows(0).Activated = True
        Catch ex As Exception
            OKChartMsgBox(ex.ToString, MsgBoxStyle.Information, "OKChart", NoticeLevel.Level0)
        End Try
    End Sub

#End Region

#Region "삭제_Click"
    Private Sub btn삭제_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn삭제.Click
        Dim Result As MsgBoxResult

        Try

            Result = OKChartMsgBox("선택된 파일을 삭제하시겠습니까?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "OKChart", NoticeLevel.Level0)
            If Result = MsgBoxResult.Yes Then
                ' Passing False skips the grid's own delete prompt, because the Yes/No box above
                ' already asked the user.
                ugrdFileList.ActiveRow.Delete(False)
                ' Commits the grid's pending change to the bound table, so the deleted row is
                ' marked in m_dsResult before the DAO saves it.
                ugrdFileList.UpdateData()
                ' This overload gets no hashtable, so it only saves the dataset's pending changes.
                Call DAO.SaveEnvironmentIO(m_dsResult)
            End If
        Catch ex As Exception
            OKChartMsgBox(ex.ToString, MsgBoxStyle.Information, "OKChart", NoticeLevel.Level0)
        End Try
    End Sub

#End Region

#Region "불러오기_Click"
    ''' <summary>
    ''' Restores the active row's stored bytes to the place they came from, chosen by the FileName
    ''' cell, after the typed password matches the stored one.
    ''' </summary>
    Private Sub btn불러오기_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn불러오기.Click
        Try
            ' An empty grid exits here, before any ActiveRow cell is read.
            If ugrdFileList.Rows.Count = 0 Then Exit Sub

            ' On a mismatch only the message is shown, and nothing is written.
            If ugrdFileList.ActiveRow.Cells("FilePass").Value <> txt암호불러오기.Text Then
                OKChartMsgBox("파일암호가 틀립니다. 다시 입력해 주십시오.", MsgBoxStyle.Information, "OKChart", NoticeLevel.Level0)

            Else
                ' Names other than the three cases below match no branch, so nothing is written
                ' and no message appears.
                Select Case ugrdFileList.ActiveRow.Cells("FileName").Value

                    Case "환경설정"
                        File.WriteAllBytes(m_RegFile, ugrdFileList.ActiveRow.Cells("FileIO").Value)
                        ' Writes the stored export back to m_RegFile and then runs regedit
                        ' silently on that file, again waiting for it to finish; unlike the save,
                        ' the file is not deleted afterwards.
                        Shell("regedit /i/s " & m_RegFile, AppWinStyle.Hide, True)
                        OKChartMsgBox("읽기를 완료했습니다.", MsgBoxStyle.Information, "OKChart", NoticeLevel.Level0)


                    Case "복용관리"
                        ' Overwrites the current MedicinesEnvironment.xml in the application
                        ' folder with the stored bytes.
                        File.WriteAllBytes(m_XMLDirectory & m_MedicinesEnvironmentFile, ugrdFileList.ActiveRow.Cells("FileIO").Value)
                        OKChartMsgBox("읽기를 완료했습니다.", MsgBoxStyle.Information, "OKChart", NoticeLevel.Level0)


                    Case "SMS"
                        ' The SMS file is written first; a new SMSManagerInterface then gets the
                        ' shared connection factory before CheckSMSServerInfo runs.
                        File.WriteAllBytes(m_XMLDirectory & m_SMSEnvironmentFile, ugrdFileList.ActiveRow.Cells("FileIO").Value)

                        Dim oSMSManagerInterface As New SMSManagerInterface
                        oSMSManagerInterface.FullConnectionFactory = LibraryModule.G_OKChartCF
                        oSMSManagerInterface.CheckSMSServerInfo()

                        OKChartMsgBox("읽기를 완료했습니다.", MsgBoxStyle.Information, "OKChart", NoticeLevel.Level0)

                End Select

            End If
        Catch ex As Exception
            OKChartMsgBox(ex.ToString, MsgBoxStyle.Information, "OKChart", NoticeLevel.Level0)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Write-only; the value goes into the shared LibraryModule.G_OKChartCF, which the SMS branch
    ''' of btn불러오기_Click reads, so it must be set before an SMS entry is loaded.
    ''' </summary>
    Public WriteOnly Property FullConnectionFactory() As OBROTRA.DBConnection.DBConnectionFactory
        Set(ByVal value As OBROTRA.DBConnection.DBConnectionFactory)
            LibraryModule.G_OKChartCF = value
        End Set
    End Property

End Class
