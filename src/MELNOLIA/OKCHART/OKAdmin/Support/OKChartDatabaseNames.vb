' Names the thirteen databases; a member's ToString, such as MasterDB, is the database name looked
' up on the server.
Namespace OKCHART.OKAdmin.Support

	Public Enum OKChartDatabaseNames
		BasicPx = 0
		BundlePx = 1
		DBLogs = 2
		EDIHistory = 3
		Holiday = 4
		InsuPx = 5
		Insurance = 6
		InsuUsPx = 7
		MastAdd = 8
		MasterDB = 9
		RecData = 10
		TreatCurrent = 11
		UserInfo = 12
	End Enum
End Namespace
