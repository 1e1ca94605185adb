' Defines a view of equipment or service assigned items with their item, main and type records,
' their billed assignment, any one-time billed charge, that charge's billing history dates, and
' the media import project, file and group GUIDs. GetFields builds the column list from aliases on
' ViewSchema, including a computed One_Time_Cost column whose SQL comes from
' OneTimeCostExpression. CreateViewSelectQueryText writes the SELECT from ViewFields, then a chain
' of inner joins that every row must satisfy. Two left outer joins follow, and these may leave the
' charge and history columns null.
Namespace Schema
Partial Public Class View
    Partial Public Class VendorMediaImportEquipmentServiceDetailSingle
        Implements IClsDatabaseView
        Implements Utilities.IClsDataDefinition

        ''' <summary>
        ''' Returns a fresh MetaSchemaProperties with three action class names on every call.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim MSP As New Meta.DBSchema.MetaSchemaProperties
            MSP.ActionClass.Add("Vendor")
            MSP.ActionClass.Add("VendorInvoice")
            MSP.ActionClass.Add("BillingAccount")

            Return MSP
        End Function

        ''' <summary>
        ''' Columns are added in select order, and view names come from Fields.ToString, so each
        ''' enum member used here fixes the view's column name.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            Dim sch As New VendorMediaImportEquipmentServiceDetailSingle.ViewSchema

            Dim fieldList As New Utilities.DBFieldCollection

            fieldList.Add(sch.BilledAssignment(BilledAssignment.Fields.Item_Number_or_Name), Fields.Item_Number_or_Name.ToString)

            fieldList.Add(sch.EquipmentServiceType(EquipmentServiceType.Fields.Equipment_Or_Service_Type), Fields.Equipment_or_Service_Type.ToString)

            fieldList.Add(sch.EquipmentServiceMain(EquipmentServiceMain.Fields.Equipment_or_Service_Name), Fields.Equipment_or_Service_Name.ToString)

            fieldList.Add(sch.EquipmentServiceMain(EquipmentServiceMain.Fields.Part_Name), Fields.Part_Name.ToString)

            fieldList.Add(sch.EquipmentServiceAssignedItem(EquipmentServiceAssignedItem.Fields.Install_Date), Fields.Install_Date.ToString)

            fieldList.Add(sch.EquipmentServiceAssignedItem(EquipmentServiceAssignedItem.Fields.Delete_Date), Fields.Delete_Date.ToString)

            fieldList.Add(sch.EquipmentServiceAssignedItem(EquipmentServiceAssignedItem.Fields.Quantity), Fields.Quantity.ToString)

            ' Amount_Billed is taken from the one-time billed alias's DbFieldCharge rather than
            ' its field indexer; it is null when an assigned item has no one-time billing row.
            fieldList.Add(sch.EquipmentServiceBilledOneTime.DbFieldCharge, Fields.Amount_Billed.ToString)

            ' A computed column built with an empty table name, the CASE text from
            ' OneTimeCostExpression as its expression, and Decimal as its type.
            fieldList.Add(New Utilities.DBField(String.Empty, OneTimeCostExpression(sch), Fields.One_Time_Cost.ToString, GetType(Decimal)))

            fieldList.Add(sch.EquipmentServiceItem(EquipmentServiceItem.Fields.Serial_Number), Fields.Serial_Number.ToString)

            fieldList.Add(sch.EquipmentServiceAssignedItem(EquipmentServiceAssignedItem.Fields.Location), Fields.Location.ToString)

            'Billed History fields  
            fieldList.Add(sch.BilledHistory(BilledHistory.Fields.Bill_From_Date), Fields.Bill_From_Date.ToString)

            fieldList.Add(sch.BilledHistory(BilledHistory.Fields.Bill_To_Date), Fields.Bill_To_Date.ToString)

            fieldList.Add(sch.EquipmentServiceMain(EquipmentServiceMain.Fields.Vendor_Equipment_Name), Fields.Vendor_Equipment_Name.ToString)

            'Media Import group fields(needed for reconcile/apply) 
            fieldList.Add(sch.EquipmentServiceAssignedItem(EquipmentServiceAssignedItem.Fields.VendorMediaImportProjectGUID), Fields.VendorMediaImportProjectGUID.ToString)
            fieldList.Add(sch.EquipmentServiceAssignedItem(EquipmentServiceAssignedItem.Fields.VendorMediaImportPrjFileGUID), Fields.VendorMediaImportPrjFileGUID.ToString)
            fieldList.Add(sch.EquipmentServiceAssignedItem(EquipmentServiceAssignedItem.Fields.VendorMediaImportPrjGroupGUID), Fields.VendorMediaImportPrjGroupGUID.ToString)
            Return fieldList
        End Function

        ''' <summary>
        ''' Chooses the adjusted cost only when the type allows adjustment and an adjusted value
        ''' exists. Example: a flag of 1 with adjusted 80 and base 100 gives 80, a flag of 0 gives
        ''' 100, and a flag of 1 with adjusted NULL gives 100. A NULL flag does not equal 0, so it
        ''' falls through to the null test, and the adjusted value is used when present. The
        ''' expression names main, assigned item and type columns, so those three aliases must stay
        ''' in the joins.
        ''' </summary>
        Private Function OneTimeCostExpression(sch As ViewSchema) As String
            With sch
                Dim e_s_myField As String = .EquipmentServiceMain.Fn(EquipmentServiceMain.Fields.One_Time_Cost)
                Dim eas_myField As String = .EquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.Adjusted_One_Time_Cost)

                Dim allowAdjustmentTypeField As String = .EquipmentServiceType.Fn(EquipmentServiceType.Fields.Allow_Cost_Adjustment)
                Return "(CASE WHEN " & allowAdjustmentTypeField & " = 0 OR " & eas_myField & " IS NULL THEN " & e_s_myField & " ELSE " & eas_myField & " END)"
            End With
        End Function

        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim SelectQuery As New System.Text.StringBuilder(1024)
                SelectQuery.Append(CreateSelectClause(ViewFields, databaseType))
                SelectQuery.Append(FROM)
                Dim sch As New ViewSchema
                Dim SqlJoin As New CoreBase.Root.DAOCore.DAOSqlJoin(SelectQuery)

                ' The four inner joins drop any assigned item that lacks an item, main, type or
                ' billed assignment row.
                SqlJoin.AddInnerJoin(sch.EquipmentServiceAssignedItem.TableName, sch.EquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID), sch.EquipmentServiceItem.TableName, sch.EquipmentServiceItem.Fn(EquipmentServiceItem.Fields.GUID), True)

                SqlJoin.AddInnerJoin(sch.EquipmentServiceItem.TableName, sch.EquipmentServiceItem.Fn(EquipmentServiceItem.Fields.EquipmentServiceMainGUID), sch.EquipmentServiceMain.TableName, sch.EquipmentServiceMain.Fn(EquipmentServiceMain.Fields.GUID))

                ' This ON clause refers to the main alias, so this join must follow the
                ' item-to-main join above.
                SqlJoin.AddInnerJoin(sch.EquipmentServiceMain.TableName, sch.EquipmentServiceMain.Fn(EquipmentServiceMain.Fields.EquipmentServiceTypeGUID), sch.EquipmentServiceType.TableName, sch.EquipmentServiceType.Fn(EquipmentServiceType.Fields.GUID))

                SqlJoin.AddInnerJoin(sch.EquipmentServiceAssignedItem.TableName, sch.EquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.BilledAssignmentGUID), sch.BilledAssignment.TableName, sch.BilledAssignment.Fn(BilledAssignment.Fields.GUID))

                ' An assigned item with several one-time billing rows yields one view row per
                ' billing row; with none, the charge and history columns are null.
                SqlJoin.AddLeftOuterJoin(sch.EquipmentServiceAssignedItem.TableName, sch.EquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.GUID), sch.EquipmentServiceBilledOneTime.TableName, sch.EquipmentServiceBilledOneTime.Fn(EquipmentServiceBilledOneTime.Fields.EquipmentServiceAssignedItemGUID))

                ' Chained off the one-time billed alias, so history dates appear only for items
                ' that have a one-time billing row with a matching history record.
                SqlJoin.AddLeftOuterJoin(sch.EquipmentServiceBilledOneTime.TableName, sch.EquipmentServiceBilledOneTime.Fn(EquipmentServiceBilledOneTime.Fields.BilledHistoryGUID), sch.BilledHistory.TableName, sch.BilledHistory.Fn(BilledHistory.Fields.GUID))

                Return SelectQuery.ToString()
            End Get
        End Property

        ''' <summary>
        ''' Member names become the view's column names via ToString.
        ''' </summary>
        Public Enum Fields
            Item_Number_or_Name
            Equipment_or_Service_Type
            Equipment_or_Service_Name
            Part_Name
            Install_Date
            Delete_Date
            Quantity
            Amount_Billed
            One_Time_Cost
            Serial_Number
            Location
            Bill_From_Date
            Bill_To_Date
            Vendor_Equipment_Name
            VendorMediaImportProjectGUID
            VendorMediaImportPrjFileGUID
            VendorMediaImportPrjGroupGUID
            VendorMediaImportProjectGroupGuid
            VendorMediaImportProjectFileGuid
        End Enum
    End Class

End Class
End Namespace
