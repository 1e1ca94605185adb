' Lists the equipment/service summary view sorted by equipment name, picking the dynamic or
' standard list display from the ShowDynamicMenus setting at construction. If the model state
' carries an Is_Service_Type value, DoList restricts rows to that flag through an AND search
' group. It then renames the type and name column captions with "Service" or "Equipment" wording.
' Otherwise, the base list runs with no filter.
Imports Unique.CAIRS.Common
Public Class EquipmentServiceSummaryList
    Inherits DAOBase

#Region " --- class implementation --- "

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        Dim helper As New DAOBase.DAOBaseHelper(New Actions.EquipmentServiceSummaryList, "Equipment Service Summary List")

        'FieldList,SummaryList
        Dim osb As New Common.SysSettings.ValueHelper.OfficialBillingSystem
        If osb.ShowDynamicMenus Then
            helper.Displays.List = "EquipmentServiceSummaryList.ListDynamic"
        Else
            helper.Displays.List = "EquipmentServiceSummaryList.List"
        End If
        Dim fldSchema As New Schema.View.EquipmentServiceSummaryList
        helper.PrimarySortField = fldSchema.Fn(Schema.View.EquipmentServiceSummaryList.Fields.Equipment_Name)

        helper.SourceSchema = fldSchema

        Return helper
    End Function

    Protected Overrides Sub DoList(ByVal p_modelState As Utilities.ModelState)

        ' The enum member name serves as both the model-state key and the filtered column name.
        Dim isServiceTypeKey As String = Schema.EquipmentServiceType.Fields.Is_Service_Type.ToString
        If p_modelState.HashTable.Contains(isServiceTypeKey) = False Then
            MyBase.DoList(p_modelState)
        Else
            Dim isServiceType As Boolean = CBool(p_modelState.HashTable(isServiceTypeKey))
            Dim grp As New Utilities.Search.Group(Utilities.Search.SearchOperator.[AND])
            grp.AddItemToSearch(New Utilities.Search.Item(isServiceTypeKey, "=", isServiceType, DbType.Boolean))
            MyBase.DoList(p_modelState, grp, Nothing)
            SetBillableCostTypeNameCaption(p_modelState, isServiceType)
        End If

    End Sub

    ''' <summary>
    ''' Does nothing unless the model state holds the flag; when it does, the call matches the
    ''' two-argument overload.
    ''' </summary>
    Private Sub SetBillableCostTypeNameCaption(ByVal p_modelState As Utilities.ModelState)
        Dim isServiceTypeKey As String = Schema.EquipmentServiceType.Fields.Is_Service_Type.ToString
        If p_modelState.HashTable.Contains(isServiceTypeKey) Then
            Dim isServiceType As Boolean = CBool(p_modelState.HashTable(isServiceTypeKey))
            SetBillableCostTypeNameCaption(p_modelState, isServiceType)
        End If
    End Sub

    ''' <summary>
    ''' Expects the list's DataSet, with at least one table, under HashTable("DataSet"). With
    ''' isServiceType = True, the captions become "Service Type" and "Service Name".
    ''' </summary>
    Private Sub SetBillableCostTypeNameCaption(ByVal p_modelState As Utilities.ModelState, ByVal isServiceType As Boolean)
        Dim billableCostTypeName As String
        If isServiceType Then
            billableCostTypeName = "Service"
        Else
            billableCostTypeName = "Equipment"
        End If
        Dim ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
        Dim dt As DataTable = ds.Tables(0)
        Dim summarySchema As New Schema.View.EquipmentServiceSummaryList
        SetColumnCaptionIfColumnExists(dt, summarySchema.Fn(Schema.View.EquipmentServiceSummaryList.Fields.Is_Service_Type), billableCostTypeName + " Type")
        SetColumnCaptionIfColumnExists(dt, summarySchema.Fn(Schema.View.EquipmentServiceSummaryList.Fields.Equipment_Name), billableCostTypeName + " Name")
    End Sub

#End Region

End Class
