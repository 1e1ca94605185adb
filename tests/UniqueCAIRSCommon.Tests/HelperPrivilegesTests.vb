' Tests Privileges' site and organization limits. The site search text builds an IN clause from
' the user's site list that also lets NULL sites through. An empty list gives the empty GUID, so
' the IN clause is never empty. Users are limited by organization only when that is forced, and
' system administrators are limited by site only when that is forced.
Imports Unique.CAIRS.Common

Public Class HelperPrivilegesTests

    ''' <summary>
    ''' Each test gets a fresh Privileges whose CoreUser has only the administrator flag set.
    ''' </summary>
    Private Shared Function NewPrivileges(isAdmin As Boolean) As Privileges
        Dim priv As New Privileges()
        priv.CoreUser = New Unique.Framework.Security.Model.UserPrivileges() With {.IsSystemAdministrator = isAdmin}
        Return priv
    End Function

    <Fact>
    Public Sub SiteSearchTextLimitsToTheUsersSitesAndLetsNullSitesThrough()
        Dim siteA As New Guid("72cc01eb-1aaf-11e8-ae44-4f495c66ffaf")
        Dim siteB As New Guid("4a0b3b02-089b-11e8-a5aa-a6a0b5cfc102")
        Dim priv As Privileges = NewPrivileges(False)
        priv.SiteIDList = New Dictionary(Of Guid, Guid) From {{siteA, siteA}, {siteB, siteB}}

        ' The site GUIDs come out quoted and comma-separated, in the order they were added.
        Assert.Equal(" WHERE (CASEOwner.SiteGUID IN ('" & siteA.ToString & "','" & siteB.ToString & "') OR CASEOwner.SiteGUID IS NULL )",
                     priv.SiteIDSearchText("CASEOwner", "SiteGUID", True))
    End Sub

    <Fact>
    Public Sub AnEmptySiteListStillGivesAnInClauseWithTheEmptyGuid()
        Dim priv As Privileges = NewPrivileges(False)
        priv.SiteIDList = New Dictionary(Of Guid, Guid)

        Assert.Equal("'" & Guid.Empty.ToString & "'", priv.SiteIDListForInSqlClause())
    End Sub

    <Fact>
    Public Sub SystemAdministratorsAreNotLimitedBySiteUnlessForced()
        Dim priv As Privileges = NewPrivileges(True)
        Assert.False(priv.IsLimitedBySite)

        priv.ForceLimitBySite = True
        Assert.True(priv.IsLimitedBySite)
    End Sub

    <Fact>
    Public Sub OrganizationLimitAppliesOnlyWhenForced()
        Dim priv As Privileges = NewPrivileges(False)
        Assert.False(priv.IsLimitedByOrg)

        priv.ForceLimitByOrganization = True
        Assert.True(priv.IsLimitedByOrg)
    End Sub

End Class
