' Declares the main window's designer-managed controls for backup scheduling, server connection
' and service start/stop. It also declares the helper objects and the HTML-formatted Korean
' message templates that the form's logic shows to users. Disposal frees the designer's component
' container before handing off to the base Form, so the components it tracks are released with the
' form.
Imports MELNOLIA.OKCHART.HtmlUpdate
Imports MELNOLIA.OKCHART.OKAdmin.Support
Imports MELNOLIA.OKCHART.OKAdmin.OKSecure

Imports MELNOLIA.OKCHART.OKAdmin.Utilities

Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common
Imports System.ServiceProcess
Imports OBROTRA.OKChart.Tool
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinStatusBar

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class MainForm
    Inherits Form

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind event handlers to these fields. Assigning a new control
    ''' to a field detaches the handlers from the old instance and attaches them to the new one.
    ''' </summary>
    Friend WithEvents uxOpenFolderButt As UltraButton
    Friend WithEvents uxServerConnectTestButt As UltraButton
    Friend WithEvents uxHourlyNUD As NumericUpDown
    Friend WithEvents Label1 As Label
    Friend WithEvents uxScheduleBackupUGB As UltraGroupBox
    Friend WithEvents Label3 As Label
    Friend WithEvents uxScheduleHourlyRB As RadioButton
    Friend WithEvents uxScheduleWeeklyRB As RadioButton
    Friend WithEvents uxScheduleDailyRB As RadioButton
    Friend WithEvents uxServerVersionUL As UltraLabel
    Friend WithEvents uxOpenPrimaryFilePathFolderButt As UltraButton
    Friend WithEvents uxPrimaryFilePathDBFolderTB As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents uxServiceStartUB As UltraButton
    Friend WithEvents uxServiceStopUB As UltraButton
    Friend WithEvents UltraToolTipManager1 As Infragistics.Win.UltraWinToolTip.UltraToolTipManager
    Friend WithEvents uxScheduleBackupWeeklyTimeDTP As DateTimePicker
    Friend WithEvents uxScheduleBackupDaysNameOfTheWeekSelectionCLB As CheckedListBox
    Friend WithEvents uxSelectedDayUltraLabel As UltraLabel
    Friend WithEvents uxApplyTimeToSelectedDaysCB As CheckBox
    Friend WithEvents uxApplyScheduleBackupNowUB As UltraButton
    Friend WithEvents uxUseRecentScriptToUpdateChkB As CheckBox
    Friend WithEvents uxScheduleBackupTimeSecondDTP As DateTimePicker
    Friend WithEvents uxUse2ndBackupTimeCB As CheckBox
    Friend WithEvents uxShrinkLogFileSizeUB As UltraButton

    ''' <summary>
    ''' These helpers are plain instance fields, so each stays Nothing until it is assigned, and
    ''' calling a member on one before that raises NullReferenceException.
    ''' </summary>
    Private _dbNameSupport As DBNameSupportBase
    Private _utilitySupport As UtilitySupportBase
    Private _xmlSupport As XMLSupportBase
    Private _htmlUpdate As Download
    Private _okSecure As OKSecureBase

    ''' <summary>
    ''' The message constants use &lt;br/&gt; and span markup, so they suit a control that renders
    ''' HTML rather than plain text. A {0} marks where a value is inserted when the template is
    ''' passed to String.Format.
    ''' </summary>
    Private Const OKMsg관리툴버전체크실패Const As String = "OK관리툴 버전을 가져올 수 없습니다.<br/>다시 시도 하시고 오류가 지속되면 개발사로 문의 하십시오."
    ''' <summary>
    ''' Ends with a reason label and no placeholder, so the failure reason must be appended to the
    ''' text rather than formatted into it.
    ''' </summary>
    Private Const OKMsg관리툴버전체크실패1Const As String = "업데이트 서버로부터 버전업 정보를 가져오지 못했습니다.<br/>OK관리툴을 다시 시작하여 최신 버전 정보를 갱신하십시오.<br/>(OK관리툴 정보가 올바를 경우에는 위 경고를 무시하십시오).<br/> 이유 : "
    ''' <summary>
    ''' {0} sits where the new tool version appears in the upgrade prompt.
    ''' </summary>
    Private Const OKMsg관리툴업Const As String = "새로운 OK관리툴({0})이 있습니다.<br/> 업그레이드 하시겠습니까?"
    Private Const OKMsg수가업완료Const As String = "데이터베이스 수가 업데이트를 완료하였습니다.<br/>모든 컴퓨터의 OK차트 종료 후 재실행하십시오."

    ''' <summary>
    ''' The line breaks and indentation inside this multi-line literal become part of the string.
    ''' Once rendered as markup, that whitespace collapses, so only the &lt;br/&gt; tags decide
    ''' where lines break.
    ''' </summary>
    Private Const OKMsg수가업같은버전있을때const As String = "현재 수가는 '{0}' 최신 버전입니다. <br/>
                    그래도 수가 업데이트를 진행하시겠습니까?<br/><br/>
                    <span style=""color:Red; font-weight:bold;"">
                    (반드시 수가 업데이트 전 모든 컴퓨터에서 
                    <span style=""background-color:Yellow;"">
                    <span style=""text-decoration: none;"">OK차트</span> 종료</span>
                     후 진행하십시오.)</span>"

    ''' <summary>
    ''' {0} is the new fee version. The prompt warns, in bold red with a yellow highlight, to close
    ''' the chart program on every computer before updating.
    ''' </summary>
    Private Const OKMsg수가업Const As String = "새로운 수가({0})가 있습니다.&edsp;<br/> 
                    <span style=""font-weight:bold;""> 
                    <span style=""color:Red;"">반드시 모든 컴퓨터에서 
                    <span style=""background-color:Yellow;"">
                    <span style=""text-decoration: none;"">OK차트</span> 종료</span> 후 수가 업데이트를 진행하십시오.
                    </span></span><br/><br/> 수가 업데이트를 진행하시겠습니까?"

    Private Const OKMsg수가및구조업완료Const As String = "데이터베이스 수가 및 DB구조업데이트를 완료하였습니다.<br/>모든 컴퓨터에서 OK차트 종료 후 재실행하십시오."
    Private Const OKMsg구조업완료Const As String = "데이터베이스 구조업그레이를 완료하였습니다.<br/>모든 컴퓨터의 OK차트를 종료 후 재실행하십시오."
    Private Const OKMsg구조업Const As String = "새로운 DB구조({0})가 있습니다.&edsp;<br/> 
                    <span style=""font-weight:bold;""> 
                    <span style=""color:Red;"">반드시 모든 컴퓨터에서 
                    <span style=""background-color:Yellow;"">
                    <span style=""text-decoration: none;"">OK차트</span> 종료</span> 후 DB구조 업데이트를 진행하십시오.
                    </span></span><br/><br/> DB구조 업데이트를 진행하시겠습니까?"
    Private Const OKMsg구조업같은버전있을때const As String = "현재 DB구조({0}) 최신 구조입니다. <br/>
                그래도 DB구조 업데이트를 진행하시겠습니까?<br/><br/>
                <span style=""color:Red; font-weight:bold;"">
                (반드시 DB구조 업데이트 전 모든 컴퓨터에서 
                <span style=""background-color:Yellow;"">
                <span style=""text-decoration: none;"">OK차트</span> 종료</span> 
                 후 진행하십시오.)</span>"

    ''' <summary>
    ''' Has no placeholder, so it is shown as is. It warns that repairing the filestream photo
    ''' database deletes the damaged files.
    ''' </summary>
    Private Const OKMsg파일스트림파일수리const As String = "파일스트림 사진 데이터베이스 파일에 문제가 발견되었습니다.<br/><br/>
         파일 수리를 진행하시겠습니까?<br/><br/> 
         <span style=""color:Red; font-style:normal; font-weight:bold;"">&edsp;
        (파일 수리시 문제가된 파일은 삭제가 됩니다.)</span><br/>
        <span style=""color:Red; font-weight:bold;"">
        (반드시 파일스트림 수리전 모든 컴퓨터에서 
        <span style=""background-color:Yellow;"">
        <span style=""text-decoration: none;"">OK차트</span> 종료</span>
            후 진행하십시오.)</span>&edsp;<br/><br/> "

    ''' <summary>
    ''' {0} takes the reason the DBLogs database could not be created.
    ''' </summary>
    Private Const OKMsgDBLogs데이터베이스만들기오류const As String = "<span style=""font-weight:bold;"">DBLogs</span> 데이터베이스를 생성 할 수 없습니다. <br/><br/>
         이유 : {0} &edsp;&edsp;"


    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base Form's Dispose still runs even if disposing the
        ' component container throws.
        Try
            ' components is Nothing when no designer container was created. Only disposing=True,
            ' which means an explicit Dispose call rather than finalization, should touch other
            ' managed objects.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
