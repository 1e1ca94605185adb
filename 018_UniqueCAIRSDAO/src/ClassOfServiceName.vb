' Configures data access for class-of-service names, with rows in the ClassOfServiceName schema
' and sorted by the name field. The list and the insert/update displays are both set to one
' display key.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.CAIRS.Localization.Localizer

Public Class ClassOfServiceName : Inherits Unique.CAIRS.DAO.DAOBase
    Public Sub New()
        MyBase.New(Settings())
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        Dim result As New DAOBaseHelper(New Common.Actions.ClassOfServiceName, "Class of Service Name")
        result.PrimarySortField = Common.Schema.ClassOfServiceName.Fields.Class_Of_Service_Name.ToString
        result.SourceSchema = New Common.Schema.ClassOfServiceName
        result.Displays.InsertUpdate = "ClassOfServiceName.InsertUpdate"
        result.Displays.List = "ClassOfServiceName.InsertUpdate"
        Return result
    End Function
End Class
