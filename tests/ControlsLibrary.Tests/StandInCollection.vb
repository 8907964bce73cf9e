' The library keeps its connection factory in one shared field (LibraryModule.G_OKChartCF), so the
' test classes share one SQL Server stand-in and run one after another.
<CollectionDefinition("SQL Server stand-in")>
Public Class StandInCollection
    Implements ICollectionFixture(Of SqlServerStandIn)
End Class
