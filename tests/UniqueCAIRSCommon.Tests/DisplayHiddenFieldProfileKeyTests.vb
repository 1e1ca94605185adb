Imports Unique.CAIRS.Common.Schema

''' <summary>
''' Each profile keeps its own hidden fields: the table's key, as the database creator builds it,
''' takes the profile.
''' </summary>
Public Class DisplayHiddenFieldProfileKeyTests

    <Fact>
    Public Sub TwoProfilesCanHideTheSameFieldOfADisplay()
        Dim ds As New DataSet
        Utility.TableCreationManagement.CreateAllCAIRSTablesInDataset(ds, Nothing, Nothing)
        Dim tbl As DataTable = ds.Tables(FrameworkDisplayHiddenFieldProfile.TblName)

        For Each profile As Guid In {Guid.NewGuid(), Guid.NewGuid()}
            tbl.Rows.Add("Site.List", "Site_Code", profile)
        Next

        Assert.Equal(2, tbl.Rows.Count)
    End Sub

End Class
