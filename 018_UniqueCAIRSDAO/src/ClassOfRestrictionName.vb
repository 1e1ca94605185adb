' Configures data access for class-of-restriction names, with rows in the ClassOfRestrictionName
' schema and sorted by the name field. The list and the insert/update displays are both set to the
' same insert/update display key.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.CAIRS.Localization.Localizer

Public Class ClassOfRestrictionName : Inherits Unique.CAIRS.DAO.DAOBase
    Public Sub New()
        MyBase.New(Settings())
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        Dim result As New DAOBaseHelper(New Common.Actions.ClassOfRestrictionName, "Class of Restriction Name")
        result.PrimarySortField = Common.Schema.ClassOfRestrictionName.Fields.Class_Of_Restriction_Name.ToString
        result.SourceSchema = New Common.Schema.ClassOfRestrictionName
        result.Displays.InsertUpdate = "ClassOfRestrictionName.InsertUpdate"
        result.Displays.List = "ClassOfRestrictionName.InsertUpdate"
        Return result
    End Function
End Class
