' Provides data access for the detailed features of a feature key map, sorted by physical button
' position. The standard list is filtered by map GUID and switch type. An empty GUID falls back to
' the insert-begin flow. A custom list action reads the set type and add-on count from the model
' state and looks up the maximum virtual button count. It then runs its own query that caps the
' feature code and the add-on number. Every path passes its data through ModelState.HashTable,
' using keys such as "GUID", "SwitchType" and "DataSet".
Imports Unique.CoreBase
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Utilities
Imports Unique.Utilities.Search

Public Class FeatureKeyMapFeaturesDetailed
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings)
    End Sub
    ''' <summary>
    ''' Rows are sorted by PHYS_BUTTON_SORT and then by CODE. FkmGUID links each row to its parent
    ''' feature key map.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        Dim ret As New DAOBaseHelper(New Common.Actions.FeatureKeyMapFeaturesDetailed, "FeatureKeyMapFeaturesDetailed")
        ret.Displays.List = "FeatureKeyMapFeaturesDetailed.List"
        ret.Displays.InsertUpdate = "FeatureKeyMapFeaturesDetailed.InsertUpdate"
        ret.PrimarySortField = View.FeatureKeyMapFeaturesDetailed.Fields.PHYS_BUTTON_SORT.ToString
        ret.SecondarySortField = View.FeatureKeyMapFeaturesDetailed.Fields.CODE.ToString
        ret.ParentGuidFieldName = View.FeatureKeyMapFeaturesDetailed.Fields.FkmGUID.ToString
        Return ret
    End Function

    ''' <summary>
    ''' Only the LISTFKMFEATS key is handled here. Every other key goes to the base class.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
        Select Case p_modelState.ActionKey
            Case "FeatureKeyMapFeaturesDetailed.LIST.LISTFKMFEATS"
                Do_ListFkmFeats(p_modelState, m_UserPrivs)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub
    ''' <summary>
    ''' "GUID" and "SwitchType" must be in the hash table, because CType on a missing entry fails
    ''' for Guid.
    ''' </summary>
    Protected Overrides Sub DoList(ByVal p_modelState As ModelState)
        Dim fkmGUID = CType(p_modelState.HashTable.Item("GUID"), Guid)
        Dim switchType As Integer = CType(p_modelState.HashTable.Item("SwitchType"), Integer)
        Dim ds As System.Data.DataSet
        ' With no map GUID there is nothing to filter by, so the insert-begin step runs. The code
        ' then reads whatever DataSet the hash table holds afterwards.
        If fkmGUID = Guid.Empty Then
            MyBase.DoInsertBegin(p_modelState)

            ds = DirectCast(p_modelState.HashTable.Item("DataSet"), System.Data.DataSet)
        Else
            Dim s As New Group(SearchOperator.AND)
            s.AddItemToSearch(New Item(View.FeatureKeyMapFeaturesDetailed.Fields.FkmGUID.ToString, "=", fkmGUID, DbType.Guid, "FeatureKeyMapFeaturesDetailed"))
            s.AddItemToSearch(New Item(View.FeatureKeyMapFeaturesDetailed.Fields.SWITCH_TYPE.ToString, "=", switchType, DbType.Int32, "FeatureKeyMapFeaturesDetailed"))

            ' This is the default ordering: physical button, then add-on number, then code. A
            ' caller-supplied "OrderByClause" is kept as it is.
            Dim p_OrderByClause As String = " ORDER BY " & View.FeatureKeyMapFeaturesDetailed.Fields.PHYS_BUTTON_SORT.ToString _
                & "," & View.FeatureKeyMapFeaturesDetailed.Fields.ADDON_NUMBER.ToString _
                & "," & View.FeatureKeyMapFeaturesDetailed.Fields.CODE.ToString

            If Not p_modelState.HashTable.Contains("OrderByClause") Then
                p_modelState.HashTable.Item("OrderByClause") = p_OrderByClause
            End If

            ds = DoList_WithSearch(p_modelState, s)
            p_modelState.HashTable.Item("DataSet") = ds
        End If
        ' Both branches need the first table to have a Button_Number column. The caption comes
        ' from the MAP_NAME field name with underscores turned into spaces, so "MAP_NAME" becomes
        ' "MAP NAME".
        Common.Display.Properties.IgnoreMultiColumn(ds.Tables(0).Columns(View.FeatureKeyMapFeaturesDetailed.Fields.Button_Number.ToString)) = True
        ds.Tables(0).Columns(View.FeatureKeyMapFeaturesDetailed.Fields.Button_Number.ToString).Caption = Replace(Common.Schema.SwitchFeatureCode.Fields.MAP_NAME.ToString, "_", " ")

    End Sub
    ''' <summary>
    ''' Whatever allowAnyChange the caller passes, the base update always receives True.
    ''' </summary>
    Protected Overrides Sub DoUpdate_UpdateData(ByVal p_modelState As ModelState, ByVal allowAnyChange As Boolean)
        MyBase.DoUpdate_UpdateData(p_modelState, True)
    End Sub

    Private Sub Do_ListFkmFeats(ByVal modelState As ModelState, privs As Common.Privileges)

        Dim fkmGUID As Guid = CType(modelState.HashTable("GUID"), Guid)
        ' CByte throws if SwitchType is outside 0–255.
        Dim switchType As Byte = CByte(modelState.HashTable("SwitchType"))
        Dim setTypeGUID As Guid = DirectCast(modelState.HashTable("SetTypeGuid"), Guid)
        Dim buttonCount As Int16 = CShort(modelState.HashTable("AddOnCount"))
        Dim maxCount As Int16
        Dim dbSwitchSet As Guid
        ' The switch type and set type resolve to a set GUID, and that set's virtual button
        ' maximum becomes the cap on feature codes.
        dbSwitchSet = DAO.SetTypeBySwitchType.DoGetSetTypeBySwitchTypeGUID(switchType, setTypeGUID)
        maxCount = DAO.SetTypeVirtualButton.DoGetVirtualButtonMax(dbSwitchSet)

        Dim modelStateDs As DataSet

        ' maxCount goes into the buttonCount parameter, which caps CODE. The hash table's
        ' "AddOnCount" goes into addonCount, which caps ADDON_NUMBER.
        modelStateDs = GetFeatureKeyMapFeaturesDetailed_Features(fkmGUID _
                                                             , maxCount, buttonCount, switchType)

        modelState.HashTable("DataSet") = modelStateDs


    End Sub
    ''' <summary>
    ''' The first result table is renamed to the view name so that consumers can find it under the
    ''' same name as the standard list.
    ''' </summary>
    Private Function GetFeatureKeyMapFeaturesDetailed_Features(ByVal fkmGUID As Guid, ByVal buttonCount As Short, ByVal addonCount As Short, ByVal switchType As Byte) As DataSet
        Dim help As New DAOHelper(Nothing, Nothing, Nothing)
        Dim ds As New DataSet
        Dim cmd As System.Data.Common.DbCommand = GetFeatureKeyMapFeaturesDetailed_FeaturesCommand(help, fkmGUID, buttonCount, addonCount, switchType)
        ds = help.DB.ExecuteDataSet(cmd)
        If ds.Tables.Count > 0 Then ds.Tables(0).TableName = "FeatureKeyMapFeaturesDetailed"
        Return ds
    End Function
    Private Function GetFeatureKeyMapFeaturesDetailed_FeaturesCommand(ByVal doHelper As DAOHelper, ByVal fkmGUID As Guid, ByVal buttonCount As Short, ByVal addon As Short, ByVal switchType As Byte) As System.Data.Common.DbCommand
        Dim v As New View.FeatureKeyMapFeaturesDetailed
        Dim b As New DAOHelper.DAOCommandBuilder(doHelper)
        b.AddRawSQLText("SELECT * From " & v.ViewName)
        b.AddRawSQLText(" WHERE ")
        b.AddSQLExpression(v.Fn(View.FeatureKeyMapFeaturesDetailed.Fields.FkmGUID), "=", fkmGUID, DbType.Guid)
        b.AddRawSQLText(" AND (")
        b.AddSQLExpression(v.Fn(View.FeatureKeyMapFeaturesDetailed.Fields.ADDON_NUMBER), "<=", addon, DbType.Int16)
        ' The IS NULL test keeps base-unit features that have no add-on number, which a plain
        ' comparison would drop.
        b.AddRawSQLText(" OR " & v.Fn(View.FeatureKeyMapFeaturesDetailed.Fields.ADDON_NUMBER, True) & " IS NULL")
        b.AddRawSQLText(") AND (")
        b.AddSQLExpression(v.Fn(View.FeatureKeyMapFeaturesDetailed.Fields.CODE), "<=", buttonCount, DbType.Int16)
        b.AddRawSQLText(" ) AND (")
        b.AddSQLExpression(v.Fn(View.FeatureKeyMapFeaturesDetailed.Fields.SWITCH_TYPE), "=", switchType, DbType.Byte)
        b.AddRawSQLText(")")

        Dim cmd = b.BuildDbCommand(True)
        Return cmd
    End Function


End Class
