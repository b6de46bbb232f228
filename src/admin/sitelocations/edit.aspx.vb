' Lets a security administrator edit one site location, chosen by the SiteID query-string value.
' On first load, Page_Load checks the role and session, then PopulateFields fills the form from
' the stored record. SaveButton_Click turns the form back into stored values, and
' GenerateNewKeyButton_Click replaces the in-transit key shown on the form. Allowed IP ranges are
' stored comma-separated but edited one per line, so load and save convert between the two forms.
Imports System.Web
Imports System.Web.Security.AntiXss
Imports System.Web.UI.WebControls
Imports System.Web.Configuration
Imports System.Web.UI
Imports System.Reflection
Imports Telerik.Web.UI
Imports System.Web.Mail
Imports System.DirectoryServices
Imports System.DirectoryServices.ActiveDirectory
Imports System.Data.SqlClient
Imports System.Web.Profile
Imports Passwordstate


Partial Class admin_sitelocations_edit
    Inherits System.Web.UI.Page

    Public Sub PopulateFields()

        Dim strIPRanges As String = ""
        Dim IpList As String()
        Dim Ip As String

        Dim objSites As DataTable
        objSites = Passwordstate.SiteLocation.QuerySiteLocations(New String() {Request.QueryString("SiteID")})

        ' With no matching record, the caller is recorded in session for the error page. The
        ' redirect passes False, so the response is not ended and Dispose below still runs.
        If objSites.Rows.Count = 0 Then
            HttpContext.Current.Session("FunctionCall") = "Page = " & Page.Request.Url.AbsolutePath & ", Method = " & MethodBase.GetCurrentMethod.Name
            Response.Redirect("/error/recordnotfound.aspx", False)
        Else
            For Each datarow As DataRow In objSites.Rows
                SiteID.Text = datarow("SiteID").ToString
                SiteLocation.Text = datarow("SiteLocation").ToString
                InTransitKey.Text = datarow("InTransitKey").ToString
                MaintenanceStart.SelectedValue = datarow("MaintenanceStart").ToString
                MaintenanceFinish.SelectedValue = datarow("MaintenanceFinish").ToString
                PollFrequency.SelectedValue = datarow("PollFrequency").ToString
                GatewayURL.Text = datarow("GatewayURL").ToString
                PurgeSessionRecordings.Text = datarow("PurgeSessionRecordings").ToString

                ' AllowedIPRanges Field should be stored as 127.0.0.1,127.0.0.2,127.0.0.3.  But it could contain a trailing comma	
                strIPRanges = datarow("AllowedIPRanges").ToString
                If strIPRanges <> "" Then
                    IpList = strIPRanges.Trim.Split(","c)
                    For Each Ip In IpList
                        AllowedIPRanges.Text += Ip.Trim + ControlChars.Cr
                    Next

                    AllowedIPRanges.Text = AllowedIPRanges.Text.TrimEnd(ControlChars.Cr)
                End If
            Next
        End If

        objSites.Dispose()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        If SecurityAdmin.QueryIfSecurityAdminRole("RS Site Locations") = False Then
            ' Passing True ends the response, so nothing below runs for users without the role.
            Response.Redirect("/error/nonsecurityadmin.aspx", True)
        End If

        If Page.IsPostBack = False Then

            Common.QuerySessionStatus(Page.Request.Url.AbsolutePath)

            litHead.Text = Environment.NewLine & Common.ReturnCSSStyling()

            PopulateFields()
            SiteLocation.Focus()

            ' Here the save button is disabled and its client-side handler cleared, so edits
            ' cannot be submitted.
            If Session("PassiveNode") = True Then
                SaveButton.Enabled = False
                SaveButton.OnClientClick = Nothing
                SaveButton.CssClass = "stLink2_Disabled"
            End If
        End If

    End Sub

    Protected Sub SaveButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveButton.Click

        If Not Page.IsValid Then
            Return
        End If

        Dim strIPRanges As String = ""

        If AllowedIPRanges.Text <> "" Then
            Dim Values As String()

            Values = AllowedIPRanges.Text.Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
            For Each Val As String In Values
                If Val <> "" Then
                    strIPRanges = strIPRanges + Val + ","
                End If
            Next
            strIPRanges = strIPRanges.TrimEnd(","c)
        End If

        ' The record is keyed by the query-string SiteID, not by the SiteID text box.
        Passwordstate.SiteLocation.UpdateSiteLocation(Request.QueryString("SiteID"), SiteLocation.Text, InTransitKey.Text, strIPRanges, MaintenanceStart.SelectedValue, MaintenanceFinish.SelectedValue, PollFrequency.SelectedValue, GatewayURL.Text, PurgeSessionRecordings.Text)

        Response.Redirect("default.aspx")
    End Sub

    Protected Sub CancelButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        Response.Redirect("default.aspx")
    End Sub

    Protected Sub GenerateNewKeyButton_Click(sender As Object, e As EventArgs) Handles GenerateNewKeyButton.Click

        ' Only the form field changes here; the new key is stored only when the form is saved.
        InTransitKey.Text = Crypto.ToHexString(Crypto.GenerateKey(31))

    End Sub

End Class
