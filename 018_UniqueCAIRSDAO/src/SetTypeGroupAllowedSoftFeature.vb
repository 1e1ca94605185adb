' Serves data access for the soft features allowed to a set type group. It mirrors the
' hard-feature DAO's setup and its Select marks CodeGuid as a drop-down captioned from Program.
' Unlike that DAO, it adds no choice table to the DataSet here.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display
Imports Unique.Utilities.Search
Imports Unique.Utilities

Public Class SetTypeGroupAllowedSoftFeature : Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper

        Settings = New DAOBaseHelper(New Common.Actions.SetTypeGroupAllowedSoftFeature, "SetTypeGroupAllowedSoftFeature")
        With Settings
            .SourceSchema = New Common.Schema.SetTypeGroupAllowedSoftFeature
            .UpdateActionAllowsAllChanges = True
            .Displays.InsertUpdate = "AllowedSoftFeatures.InsertUpdate"
            .Displays.List = "AllowedSoftFeatures.InsertUpdate"
            .PrimaryKeyName = Common.Schema.SetTypeGroupAllowedSoftFeature.Fields.CodeGuid.ToString
        End With
    End Function

    Protected Overrides Sub DoSelect(ByVal p_modelState As Unique.Utilities.ModelState)
        Dim l_DataSet As DataSet
        Dim l_Column As DataColumn

        ' Requires a SearchGroup in the HashTable; the result must contain a table named
        ' "SetTypeGroupAllowedSoftFeature" for the column lookup below.
        l_DataSet = DoList_WithSearch(p_modelState, CType(p_modelState.HashTable.Item("SearchGroup"), Unique.Utilities.Search.Group))

        ' Name lookups return Nothing if the table or column is absent, which would fail on the
        ' next lines.
        l_Column = l_DataSet.Tables("SetTypeGroupAllowedSoftFeature").Columns(Schema.SetTypeGroupAllowedSoftFeature.Fields.CodeGuid.ToString)
        Common.Display.Properties.ColumnIsDropdown(l_Column) = True
        l_Column.Caption = Schema.SwitchFeatureCode.Fields.Program.ToString.Replace("_"c, " "c)
        p_modelState.HashTable.Add("DataSet", l_DataSet)

    End Sub

End Class
