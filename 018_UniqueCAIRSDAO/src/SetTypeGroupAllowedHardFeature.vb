' Serves data access for the hard features allowed to a set type group. Select lists rows through
' the caller's SearchGroup and adds a second table of drop-down choices read from
' SwitchFeatureCode. It then marks the CodeGuid column as a drop-down, captioned from the Program
' field name, so a display can pair the column with that choice table. The choice query reads
' every SwitchFeatureCode row, ordered by Program.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display
Imports Unique.Utilities.Search
Imports Unique.Utilities

Public Class SetTypeGroupAllowedHardFeature : Inherits DAOBase

#Region "Setup / Config"


    ''' <summary>Always call the base class Constructor with the proper parameters</summary>
    Public Sub New()
        MyBase.New(Settings)
    End Sub

    ''' <summary>
    ''' Shared because it is evaluated inside MyBase.New, before any instance member can be used.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper

        Settings = New DAOBaseHelper(New Common.Actions.SetTypeGroupAllowedHardFeature, "SetTypeGroupAllowedHardFeature")
        With Settings
            .SourceSchema = New Common.Schema.SetTypeGroupAllowedHardFeature
            .UpdateActionAllowsAllChanges = True
            .Displays.InsertUpdate = "AllowedHardFeatures.InsertUpdate"
            .Displays.List = "AllowedHardFeatures.InsertUpdate"
            .PrimaryKeyName = Common.Schema.SetTypeGroupAllowedHardFeature.Fields.CodeGuid.ToString
        End With
    End Function

#End Region

    Protected Overrides Sub DoSelect(ByVal p_modelState As Unique.Utilities.ModelState)
        Dim l_DataSet As DataSet
        Dim l_DataTable As DataTable
        Dim l_Column As DataColumn

        ' The SearchGroup must already be in the HashTable; it is cast and handed straight to the
        ' base search.
        l_DataSet = DoList_WithSearch(p_modelState, CType(p_modelState.HashTable.Item("SearchGroup"), Unique.Utilities.Search.Group))

        l_DataTable = GetFeatureDropDown()
        ' The choice table is named from the CodeGuid field name, the same column flagged as a
        ' drop-down below.
        l_DataSet.Tables.Add(l_DataTable)

        ' Depends on DoList_WithSearch naming its table "SetTypeGroupAllowedHardFeature". A name
        ' lookup on DataSet tables or columns returns Nothing when absent, so a mismatch surfaces
        ' on the next lines.
        l_Column = l_DataSet.Tables("SetTypeGroupAllowedHardFeature").Columns(Schema.SetTypeGroupAllowedHardFeature.Fields.CodeGuid.ToString)
        Common.Display.Properties.ColumnIsDropdown(l_Column) = True
        ' The caption comes from the enum member's name, with each underscore replaced by a space.
        l_Column.Caption = Schema.SwitchFeatureCode.Fields.Program.ToString.Replace("_"c, " "c)
        p_modelState.HashTable.Add("DataSet", l_DataSet)

    End Sub


    Private Function GetFeatureDropDown() As DataTable
        Dim l_Table As New DataTable(DropDowns.DropDownTableName(Schema.SetTypeGroupAllowedHardFeature.Fields.CodeGuid.ToString))
        Dim dao As New DAOHelper()
        Using cmd As Data.Common.DbCommand = GetFeatureDropDownCmd(dao)
            l_Table.Load((dao.DB.ExecuteReader(cmd)))
        End Using

        Return l_Table
    End Function


    Private Function GetFeatureDropDownCmd(ByVal dao As DAOHelper) As Data.Common.DbCommand

        Dim l_SetTypeGroupAllowedHardFeature As New Schema.SwitchFeatureCode
        Dim b As New DAOHelper.DAOCommandBuilder(dao)

        ' ValueKEY and DataVALUE alias the key (switch_feature_id) and the label (Program) for the
        ' drop-down. NonHardwareFeature and feature_code come along unaliased, and the table name
        ' is the literal "SwitchFeatureCode".
        b.AddRawSQLText(String.Format("SELECT {0} AS {1}, {2} AS {3}, {4}, {5} FROM {6} ORDER BY {7}", _
                                      l_SetTypeGroupAllowedHardFeature.Fn(Schema.SwitchFeatureCode.Fields.switch_feature_id), _
                                      "ValueKEY", _
                                      l_SetTypeGroupAllowedHardFeature.Fn(Schema.SwitchFeatureCode.Fields.Program), _
                                      "DataVALUE", _
                                      l_SetTypeGroupAllowedHardFeature.Fn(Schema.SwitchFeatureCode.Fields.NonHardwareFeature), _
                                      l_SetTypeGroupAllowedHardFeature.Fn(Schema.SwitchFeatureCode.Fields.feature_code), _
                                      "SwitchFeatureCode", _
                                      l_SetTypeGroupAllowedHardFeature.Fn(Schema.SwitchFeatureCode.Fields.Program) _
                                      ))

        Return b.BuildDbCommand()

    End Function

End Class
