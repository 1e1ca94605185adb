' Serves data access for the features attached to virtual buttons. Unlike the sibling DAOs,
' Settings pass Options.None and spell out each action key by hand. The export action ORs
' VirtualButtonGUID against the guid column of the supplied virtual-button rows. Select lists
' through the caller's SearchGroup, appends a drop-down table built from SwitchFeatureCode, and
' marks CodeGUID as a drop-down column. Updates always pass True for allowAnyChange, whatever the
' caller requests.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Display
Imports Unique.Utilities.Search
Imports Unique.Utilities

Public Class SetTypeVirtualButtonFeature : Inherits DAOBase


    ''' <summary>Always call the base class Constructor with the proper parameters</summary>
    Public Sub New()

        MyBase.New(Settings)

    End Sub

    ''' <summary>
    ''' Shared because it runs as the MyBase.New argument. The keys set here must match the action
    ''' keys callers send, while the ExportData key is handled only in ManageCustomActionKey.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        Settings = New DAOBaseHelper("SetTypeVirtualButtonFeature", DAOBaseHelper.Options.None)

        With Settings

            .SourceSchema = New Common.Schema.SetTypeVirtualButtonFeature

            .Actions.SelectKey = "SetTypeVirtualButtonFeature.SELECT"
            .Actions.InsertKey = "SetTypeVirtualButtonFeature.INSERT"
            .Actions.DeleteKey = "SetTypeVirtualButtonFeature.DELETE"
            .Actions.UpdateKey = "SetTypeVirtualButtonFeature.UPDATE"
            .Actions.ListKey = "SetTypeVirtualButtonFeature.LIST"
            .Actions.InsertBeginKey = "SetTypeVirtualButtonFeature.INSERT.BEGIN"
            .Displays.InsertUpdate = "SetTypeVirtualButtonFeatures.InsertUpdate"
            .Displays.List = "SetTypeVirtualButtonFeatures.InsertUpdate"
            .PrimaryKeyName = Common.Schema.SetTypeVirtualButtonFeature.Fields.guid.ToString

        End With
    End Function

    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)
        Select Case p_modelState.ActionKey

            Case "SetTypeVirtualButtonFeature.LIST.ExportData"
                Do_ExportData(p_modelState)

            Case Else
                MyBase.ManageCustomActionKey(p_modelState)

        End Select
    End Sub

    Private Sub Do_ExportData(ByVal p_modelState As Unique.Utilities.ModelState)

        ' The caller supplies a "DataTable" of virtual-button rows; each row's guid is read.
        Dim l_datatable As DataTable = CType(p_modelState.HashTable("DataTable"), DataTable)

        ' OR group: buttons v1 and v2 give VirtualButtonGUID = v1 OR = v2.
        Dim search_group As New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.Or)
        Dim l_dataset As DataSet

        For Each l_row As DataRow In l_datatable.Rows

            search_group.AddItemToSearch(New Unique.Utilities.Search.Item(Schema.SetTypeVirtualButtonFeature.Fields.VirtualButtonGUID.ToString, _
                                                                          "=", _
                                                                          l_row.Item(Schema.SetTypeVirtualButton.Fields.guid.ToString), _
                                                                          DbType.Guid))

        Next

        l_dataset = MyBase.DoList_WithSearch(p_modelState, search_group)

        p_modelState.HashTable.Add("DataSet", l_dataset)
    End Sub


    Protected Overrides Sub DoSelect(ByVal p_modelState As Unique.Utilities.ModelState)
        Dim l_DataSet As DataSet
        Dim l_DataTable As DataTable
        Dim l_Column As DataColumn

        ' Unlike SetTypeVirtualButton.DoSelect, there is no fallback when "SearchGroup" is absent;
        ' the cast yields Nothing, and that is passed on.
        l_DataSet = DoList_WithSearch(p_modelState, CType(p_modelState.HashTable.Item("SearchGroup"), Unique.Utilities.Search.Group))

        ' Passes False, so the choice table comes from the SwitchFeatureCode query.
        l_DataTable = GetFeatureDropDown(False)
        l_DataSet.Tables.Add(l_DataTable)

        ' Depends on the listed table being named "SetTypeVirtualButtonFeature"; a missing table
        ' or column yields Nothing here.
        l_Column = l_DataSet.Tables("SetTypeVirtualButtonFeature").Columns(Schema.SetTypeVirtualButtonFeature.Fields.CodeGUID.ToString)
        Common.Display.Properties.ColumnIsDropdown(l_Column) = True
        l_Column.Caption = Schema.SwitchFeatureCode.Fields.Program.ToString.Replace("_", " ")

        p_modelState.HashTable.Add("DataSet", l_DataSet)

    End Sub


    ''' <summary>
    ''' Ignores the incoming flag and always passes True; this class's Settings do not set
    ''' UpdateActionAllowsAllChanges as the sibling DAOs do.
    ''' </summary>
    Protected Overrides Sub DoUpdate_UpdateData(ByVal p_modelState As Unique.Utilities.ModelState, ByVal allowAnyChange As Boolean)
        MyBase.DoUpdate_UpdateData(p_modelState, True)
    End Sub


    Private Function GetFeatureDropDown(Optional ByVal UseSwitchFeatureTable As Boolean = False) As DataTable
        ' The table is named from SetTypeGroupAllowedHardFeature's CodeGuid field name, giving it
        ' the same drop-down table name the hard-feature DAO produces.
        Dim l_Table As New DataTable(DropDowns.DropDownTableName(Schema.SetTypeGroupAllowedHardFeature.Fields.CodeGuid.ToString))
        Dim dao As New DAOHelper()
        Using cmd As Data.Common.DbCommand = GetFeatureDropDownCmd(dao, UseSwitchFeatureTable)
            ' Load reads the whole result into the table; the command is disposed when the Using
            ' block ends.
            l_Table.Load((dao.DB.ExecuteReader(cmd)))
        End Using

        Return l_Table
    End Function


    Private Function GetFeatureDropDownCmd(ByVal dao As DAOHelper) As Data.Common.DbCommand
        Return GetFeatureDropDownCmd(dao, False)
    End Function

    Private Function GetFeatureDropDownCmd(ByVal dao As DAOHelper, ByVal UseSwitchFeatureTable As Boolean) As Data.Common.DbCommand

        Dim l_SetTypeGroupAllowedHardFeature As New Schema.SwitchFeatureCode
        Dim b As New DAOHelper.DAOCommandBuilder(dao)

        If (UseSwitchFeatureTable) Then
            'This is an option in case we ever need to do this
            b.AddRawSQLText("SELECT DISTINCT ")
            b.AddRawSQLText("SwitchFeature.")
            b.AddRawSQLText(Schema.SwitchFeature.Fields.GUID.ToString & " AS ValueKEY,")
            b.AddRawSQLText(Schema.SwitchFeatureCode.Fields.Program.ToString & " AS DataVALUE,")
            b.AddRawSQLText(Schema.SwitchFeature.Fields.feature_notes.ToString)
            b.AddRawSQLText(" FROM ")
            b.AddRawSQLText(ADOMod.SQLInnerJoin("SwitchFeature", Schema.SwitchFeature.Fields.GUID.ToString, _
                                                "SwitchFeatureCode", Schema.SwitchFeatureCode.Fields.feature_code.ToString, _
                                                True, "SFC", False))
            b.AddRawSQLText(" ORDER BY " & Schema.SwitchFeatureCode.Fields.Program.ToString)
        Else
            ' Same query as the hard-feature DAO: switch_feature_id as ValueKEY and Program as
            ' DataVALUE, plus NonHardwareFeature and feature_code, ordered by Program.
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
        End If

        Return b.BuildDbCommand()

    End Function


End Class
