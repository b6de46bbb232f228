Namespace Passwordstate
    Public Class SiteLocation

        Public Shared Function QuerySiteLocations(SiteIDs As String()) As DataTable
            ' One placeholder per ID, numbered by index: {"7", "9"} gives "@p0, @p1", which
            ' QueryDatabase binds in the same order.
            Dim Names = SiteIDs.Select(Function(ID, i) "@p" & i)
            Return Common.QueryDatabase("SELECT * FROM SiteLocations WHERE SiteID IN (" & String.Join(", ", Names) & ")", SiteIDs)
        End Function

        Public Shared Sub UpdateSiteLocation(SiteID As String, SiteLocation As String, InTransitKey As String, AllowedIPRanges As String, MaintenanceStart As String, MaintenanceFinish As String, PollFrequency As String, GatewayURL As String, PurgeSessionRecordings As String)
            ' Placeholder numbers follow argument order, not SET order: SiteID is passed first, so
            ' it becomes @p0 and lands in the WHERE clause, while the other eight fill @p1 to @p8.
            Common.QueryDatabase("UPDATE SiteLocations SET SiteLocation = @p1, InTransitKey = @p2, AllowedIPRanges = @p3, MaintenanceStart = @p4, MaintenanceFinish = @p5, PollFrequency = @p6, GatewayURL = @p7, PurgeSessionRecordings = @p8 WHERE SiteID = @p0",
                SiteID, SiteLocation, InTransitKey, AllowedIPRanges, MaintenanceStart, MaintenanceFinish, PollFrequency, GatewayURL, PurgeSessionRecordings)
        End Sub

    End Class
End Namespace
