Imports System.Reflection
Imports Unique.CAIRS.Common.Schema

''' <summary>
''' The Connectivity Report tabs of a connection group and of a building: each filters the report view
''' by a column the view has, the record's own (the database answered "Invalid column name" before).
''' </summary>
Public Class ConnectivityReportTabTests

    ''' <summary>The one filter item the tab's list is loaded with, as the form builds it for the record.</summary>
    Private Shared Function FilterField(ByVal tab As Object, ByVal record As Guid) As Unique.Utilities.Search.Item
        Dim build As MethodInfo = tab.GetType().GetMethod("GetSearchGroup", BindingFlags.Instance Or BindingFlags.NonPublic)
        Dim group = DirectCast(build.Invoke(tab, New Object() {record}), Unique.Utilities.Search.Group)
        Return group.Items.Single()
    End Function

    <Fact>
    Public Sub EachTabFiltersTheReportViewByItsRecordsColumn()
        Dim record As New Guid("5eed0000-0000-4000-8000-000000000051")
        Dim columns = New View.ConnectivityReportView().ViewFields.Cast(Of Unique.Utilities.DBField)().Select(Function(f) f.NameInView).ToList()
        Using group As New CAIRS.FrmConnectionConnectivityReport, building As New CAIRS.FrmBuildingConnectivityReport
            Dim byGroup = FilterField(group, record)
            Dim byBuilding = FilterField(building, record)

            Assert.Equal(View.ConnectivityReportView.Fields.ConnectionGUID.ToString(), byGroup.FieldName)
            Assert.Equal(View.ConnectivityReportView.Fields.BuildingGUID.ToString(), byBuilding.FieldName)
            Assert.Contains(byGroup.FieldName, columns)
            Assert.Contains(byBuilding.FieldName, columns)
            Assert.Equal(record, byGroup.ParameterValue)
        End Using
    End Sub

End Class
