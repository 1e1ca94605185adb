' Data access for equipment or service item records, built on DAOBase with settings that name
' EquipmentServiceMainGUID as the column holding the parent main record's GUID. Before the base
' insert, DoInsert replaces each "Automatic By Setting" placeholder ID with a number from the
' auto-number Generator. After a main record is saved, EquipmentServiceMain calls
' AttemptAddDefaultBillableItem. That method builds its own model state, runs this class's
' DoInsertBegin and DoInsert on it, and turns any failure into a warning on the caller's model
' state. One custom action key regenerates item IDs across all records.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.CoreBase
Imports Unique.CoreBase.CoreTypes
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Actions
Imports Unique.Framework
Imports Unique.Framework.AutoNumber.Data
Imports Unique.Framework.AutoNumber.Model
Imports Unique.DTO.Table.EquipmentServiceItem
Imports Unique.Framework.InstantMessenger

''' --------- EquipmentServiceItem  ------- '''
Public Class EquipmentServiceItem
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        Dim ih As New DAOBase.DAOBaseHelper(New Common.Actions.EquipmentServiceItem, "Equipment or Service Item")
        ih.ParentGuidFieldName = Common.Schema.EquipmentServiceItem.Fields.EquipmentServiceMainGUID.ToString()
        ih.SourceSchema = New Common.Schema.EquipmentServiceItem
        ih.Displays.InsertUpdate = "EquipmentServiceItem.InsertUpdate"
        ih.Displays.List = "EquipmentServiceItem.List"
        Return ih
    End Function

#Region "Manage Custom Action Key"

    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Dim actionKey As String = p_modelState.ActionKey
        Select Case actionKey
            ' This key is handled entirely here: the conversion runs and the method returns
            ' without reaching the base handler, while every other key falls through to MyBase.
            Case "EquipmentServiceItem.UPDATE.RegenerateItemID"
                Framework.EquipmentService.RegenerateItemIDforAllRecords.RunConversion(False)
                Return
        End Select
        MyBase.ManageCustomActionKey(p_modelState)
    End Sub

#End Region

    Protected Overrides Sub DoInsertBegin(p_modelState As Utilities.ModelState)
        MyBase.DoInsertBegin(p_modelState)
        ' This runs only when the model state is flagged as coming from an external-data import.
        ' Every column of the first table becomes writable and every column except GUID is made
        ' visible, so imported values can land in any field.
        If p_modelState.HashTable.Contains("ImportExternalData.IsCaller") AndAlso p_modelState.HashTable.Contains("ImportExternalData.IsCaller") Then
            Dim dt As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
            For Each col As DataColumn In dt.Tables(0).Columns
                Properties.ColumnReadOnly(col) = False
                Dim isGuidColumn As Boolean = col.ColumnName = Common.Schema.EquipmentServiceItem.Fields.GUID.ToString
                If isGuidColumn Then
                    Properties.ColumnVisible(col, True) = False
                Else
                    Properties.ColumnVisible(col, True) = True
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' The parent main record is read once, from the first row's EquipmentServiceMainGUID, and its
    ''' name is used for every row, so the table must hold at least one row. One ParseArgs instance
    ''' is reused, and its per-row fields are overwritten on each pass.
    ''' </summary>
    Protected Overrides Sub DoInsert(p_modelState As Utilities.ModelState)
        Dim numberGenerator As New Generator
        Dim cp As New ParseArgs(DTO.Table.AutoNumberSchema.Component.Equipment_Service_ID)
        Dim itemSchema As New SchemaName
        Dim dt As DataTable = ModelStateUtil.GetDataTableFromModelState(p_modelState)
        Dim equipServiceGuid As Guid = GuidHelper.ObjectToGuid(dt.Rows(0).Item(itemSchema.FnEquipmentServiceMainGUID(False)))
        Dim equipmentMain As DTO.Table.EquipmentServiceMain.DTOBasic = CoreBase.Root.DAOCore.DAODataCommand.CommonQuery(Of DTO.Table.EquipmentServiceMain.DTOBasic).Single(equipServiceGuid)
        For Each row As DataRow In dt.Rows
            Dim autoGenerate As Object = row.Item(itemSchema.FnEquipmentorServiceID(False))
            ' A row whose ID is anything other than the exact string "Automatic By Setting",
            ' including DBNull, keeps the ID already entered.
            If Not Object.Equals(autoGenerate, "Automatic By Setting") Then Continue For
            cp.EquipItemGUID = GuidHelper.ObjectToGuid(row.Item(itemSchema.FnGUID(False)))
            cp.EquipmentServiceName = equipmentMain.EquipmentorServiceName
            cp.EquipmentPropertyIdentifier = StringManip.ObjectToString(row.Item(itemSchema.FnPropertyIdentifier(False)))
            cp.EquipmentSerialNumber = StringManip.ObjectToString(row.Item(itemSchema.FnSerialNumber(False)))
            ' The placeholder is replaced in the row itself, so the base insert below stores the
            ' generated number instead of the placeholder text.
            row.Item(itemSchema.FnEquipmentorServiceID(False)) = numberGenerator.GenerateNumber(cp)
        Next
        MyBase.DoInsert(p_modelState)
    End Sub

    'Internal Use
    Friend Sub AttemptAddDefaultBillableItem(p_modelState As Utilities.ModelState, p_userPrivs As Common.Privileges)
        ' Reads the just-saved main row from the caller's DataSet. Only when that row's type has
        ' the Do_Not_Track_Quantity inventory policy does it insert one existing-status item,
        ' linked to the main record and carrying a freshly generated ID. Any exception becomes a
        ' warning on the caller's model state rather than propagating.
        Try
            ' Copies the caller's privileges onto this fresh instance before the inner insert runs
            ' on it.
            Me.m_UserPrivs = p_userPrivs
            Dim daoHelp As New DAOHelper(Nothing, Nothing, Nothing)

            Dim row As DataRow = DirectCast(p_modelState.HashTable("DataSet"), DataSet).Tables(0).Rows(0)
            Dim BillCostTypeGUID As Guid = row(Common.Schema.EquipmentServiceMain.Fields.EquipmentServiceTypeGUID.ToString)
            Dim BillingCost As Common.Schema.EquipmentServiceType.InventoryPolicy = ExecuteScalarByRecord(daoHelp, "EquipmentServiceType", Common.Schema.EquipmentServiceType.Fields.Inventory_Policy.ToString, BillCostTypeGUID, "GUID", False)

            ' Any other inventory policy ends here with no item added.
            If BillingCost <> Common.Schema.EquipmentServiceType.InventoryPolicy.Do_Not_Track_Quantity Then Return
            Dim billingCostMainGUID As Guid = row.Item("GUID")
            Dim cp As New ParseArgs(DTO.Table.AutoNumberSchema.Component.Equipment_Service_ID)
            cp.EquipmentServiceName = StringManip.ObjectToString(row.Item(Common.Schema.EquipmentServiceMain.Fields.Equipment_or_Service_Name.ToString))
            ' Only the main record's name is set on the arguments here, whereas DoInsert also sets
            ' the item GUID, property identifier and serial number.
            Dim itemID As String = StandardActions.GenerateNumber(cp)
            ' A separate model state keeps the new item's DataSet apart from the main record's
            ' DataSet held in p_modelState.
            Dim m As New ModelState(String.Empty)
            ' MyClass calls this class's own DoInsertBegin and DoInsert even if a subclass
            ' overrides them. The next line relies on DoInsertBegin having placed a DataSet under
            ' "DataSet" in m.
            MyClass.DoInsertBegin(m)
            Dim dt As DataTable = DirectCast(m.HashTable("DataSet"), DataSet).Tables(0)

            'Add the default service item
            Dim newRow As DataRow = dt.NewRow
            newRow.Item("GUID") = Guid.NewGuid
            newRow.Item(Common.Schema.EquipmentServiceItem.Fields.EquipmentServiceMainGUID.ToString) = billingCostMainGUID
            newRow.Item(Common.Schema.EquipmentServiceItem.Fields.Item_Status.ToString) = DTO.Table.EquipmentServiceItem.ItemStatus.Existing
            ' This ID is already generated and is not the placeholder text, so DoInsert leaves it
            ' unchanged.
            newRow.Item(Common.Schema.EquipmentServiceItem.Fields.Equipment_or_Service_ID.ToString) = itemID
            dt.Rows.Add(newRow)
            MyClass.DoInsert(m)
        Catch ex As Exception
            AddWarningToModelState(p_modelState, "Error adding default billable item - " & ex.Message)
        End Try

    End Sub

End Class
