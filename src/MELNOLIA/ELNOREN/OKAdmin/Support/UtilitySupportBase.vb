' Looks up Windows folders and starts or stops Windows services. The service methods return 1
' after a completed state change, 0 when the service was not in the state that triggers the
' change, and -1 on any exception, including the wait timing out.
Imports System.Management
Imports System.ServiceProcess
Imports System.Environment

Namespace ELNOREN.OKAdmin.Support

	Public Class UtilitySupportBase

		Public Function GetApplicationPath() As String

			' Returns the Program Files folder itself, not a folder for this application.
			Return GetFolderPath(SpecialFolder.ProgramFiles)

		End Function

		Public ReadOnly Property OSRootDriveLetter() As String
			Get
				' Takes the first character of the system folder path, e.g. "C:\Windows\system32"
				' gives "C".
				Return GetFolderPath(SpecialFolder.System).First.ToString
			End Get
		End Property

		Protected Friend Function StartWindowService(ByVal serviceName As String, ByVal timeoutMilliseconds As Integer) As Integer

			Dim service As New ServiceController(serviceName)
			Try
				Dim timeout = TimeSpan.FromMilliseconds(timeoutMilliseconds)

				' A paused or pending service also returns 0 without being started.
				If service.Status = ServiceControllerStatus.Stopped Then
					' start the service and wait until its running   
					service.Start()
					service.WaitForStatus(ServiceControllerStatus.Running, timeout)
					Return 1
				End If
				Return 0
			Catch ex As Exception
				Return -1
			Finally
				' Runs on every return path, including the -1 case, so the controller handle is
				' released.
				service.Dispose()
			End Try
		End Function

		Protected Friend Function StopWindowService(ByVal serviceName As String, ByVal timeoutMilliseconds As Integer) As Integer
			Dim service As New ServiceController(serviceName)
			Try
				Dim timeout = TimeSpan.FromMilliseconds(timeoutMilliseconds)
				If service.Status = ServiceControllerStatus.Running Then
					' stop the service and wait until its stopped   
					service.Stop()
					service.WaitForStatus(ServiceControllerStatus.Stopped, timeout)
					Return 1
				End If
				Return 0
			Catch ex As Exception
				Return -1
			Finally
				service.Dispose()
			End Try
		End Function

	End Class

End Namespace
