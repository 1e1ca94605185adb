' Defines database view schemas. Each nested class lists its output columns, builds the SQL SELECT
' text for the view, and reports metadata such as action classes, custom relationships and display
' fields. GetFields pulls each column from a per-view QuerySchema whose members stand for the
' joined tables. ViewFields caches that collection in m_DbFields on first read, and the default
' ViewFieldItem property looks a column up by the text of a Fields enum member.
' CreateViewSelectQueryText either passes ViewFields to the shared CreateSelectClause helper or
' writes the column list by hand, then appends join and WHERE text into the same StringBuilder.
Namespace Schema
Partial Public Class View

    Partial Public Class OrderEquipmentServiceView
        Implements IClsDatabaseView
        Implements Unique.Utilities.IClsDataDefinition

        ''' <summary>
        ''' The first read while m_DbFields is Nothing fills it from GetFields, and later reads
        ''' return that cached collection, so an edit to GetFields only shows on a new instance.
        ''' </summary>
        Public ReadOnly Property ViewFields() As Unique.Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()

                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' This is a default property, so an instance can be indexed directly by a Fields member.
        ''' The member's name text is the key into the cached collection, so renaming an enum member
        ''' changes which column is found.
        ''' </summary>
        Default Public ReadOnly Property ViewFieldItem(ByVal whichField As View.OrderEquipmentServiceView.Fields) As Unique.Utilities.DBField
            Get
                ' Reading ViewFields fills the cache if it is still empty, so indexing works even
                ' when ViewFields has never been read.
                If IsNothing(m_DbFields) Then
                    m_DbFields = Me.ViewFields
                End If
                Return m_DbFields(whichField.ToString())
            End Get
        End Property


        ''' <summary>
        ''' Both interfaces get the same name from the shared ViewNameShared value, so every
        ''' instance of this class reports one name.
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
    End Class

#Region "Begin Views"


    Partial Public Class SchemaPortalConfigurationPackageRelatedServices
        Implements IClsDatabaseView
        Implements Unique.Utilities.IClsDataDefinition

#Region "Function GetMetaProperties()"
        ''' <summary>
        ''' Only the Subscribers action class is registered for this view; no custom relationships
        ''' or primary display fields are added.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim oMeta As New Meta.DBSchema.MetaSchemaProperties

            oMeta.ActionClass.Add("Subscribers")

            Return oMeta
        End Function
#End Region


        ''' <summary>
        ''' CreateViewSelectQueryText hands this collection to CreateSelectClause through
        ''' ViewFields. Adding or removing a column here therefore changes the generated SELECT
        ''' list, and each column's table must also appear in the joins there.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection


            ' Each member of oQ stands for one table of the join and is indexed by that table's
            ' Fields enum.
            Dim oQ As New View.SchemaPortalConfigurationPackageRelatedServices.QuerySchema
            Dim m_oDBFields As New Utilities.DBFieldCollection()


            m_oDBFields.Add(oQ.ConfigurationPackageItems(ConfigurationPackageItems.Fields.GUID))
            m_oDBFields.Add(oQ.ConfigurationPackageItems(ConfigurationPackageItems.Fields.PackageGUID))
            m_oDBFields.Add(oQ.ConfigurationPackageItems(ConfigurationPackageItems.Fields.Sort_Position))

            m_oDBFields.Add(oQ.ConfigurationPackage(ConfigurationPackage.Fields.Package_Name))

            m_oDBFields.Add(oQ.Vendor(Vendor.Fields.Vendor_Name))

            ' BillableCostType is indexed with EquipmentServiceType fields and BillableCost with
            ' EquipmentServiceMain fields; these are the names the joins below use for those two
            ' tables.
            m_oDBFields.Add(oQ.BillableCostType(EquipmentServiceType.Fields.Equipment_Or_Service_Type))
            m_oDBFields.Add(oQ.BillableCost(EquipmentServiceMain.Fields.Equipment_or_Service_Name))
            m_oDBFields.Add(oQ.BillableCost(EquipmentServiceMain.Fields.Part_Name))
            m_oDBFields.Add(oQ.BillableCost(EquipmentServiceMain.Fields.Recurring_Cost))
            m_oDBFields.Add(oQ.BillableCost(EquipmentServiceMain.Fields.ES_Misc_1))
            m_oDBFields.Add(oQ.BillableCost(EquipmentServiceMain.Fields.ES_Misc_2))
            m_oDBFields.Add(oQ.BillableCost(EquipmentServiceMain.Fields.ES_Misc_3))
            m_oDBFields.Add(oQ.BillableCost(EquipmentServiceMain.Fields.ES_Misc_4))
            m_oDBFields.Add(oQ.BillableCost(EquipmentServiceMain.Fields.ES_Misc_5))
            Return m_oDBFields

        End Function

#Region " View Properties "

#Region " Query Text Properties "

        ''' <summary>
        ''' databaseType is only forwarded to CreateSelectClause; the join and WHERE text are the
        ''' same for every database type.
        ''' </summary>
        ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String _
 Implements IClsDatabaseView.CreateViewSelectQueryText
            Get

                Dim oQ As New View.SchemaPortalConfigurationPackageRelatedServices.QuerySchema
                Dim oStr As New System.Text.StringBuilder(1024)


                ' The select list is built from ViewFields, so it follows GetFields. The remaining
                ' arguments are passed as Nothing or False.
                oStr.Append(Schema.View.CreateSelectClause(ViewFields,
                                                           databaseType, Nothing, Nothing, False, False, Nothing))
                oStr.Append(FROM)

                ' The joiner was given oStr, and only oStr's text is returned, so joins must be
                ' added after FROM is appended and before WHERE. The first join passes True where
                ' the later ones pass False.
                Dim j As New CoreBase.Root.DAOCore.DAOSqlJoin(oStr)
                ' Package items link to their package here and, in the next join, to the billable
                ' cost row named by EquipmentServiceMainGUID. As inner joins, these drop any item
                ' that lacks either row.
                j.AddInnerJoin(oQ.ConfigurationPackageItems.TableName, oQ.ConfigurationPackageItems.Fn(ConfigurationPackageItems.Fields.PackageGUID), oQ.ConfigurationPackage.TableName, oQ.ConfigurationPackage.Fn(ConfigurationPackage.Fields.GUID), True, Nothing, False)

                j.AddInnerJoin(oQ.ConfigurationPackageItems.TableName, oQ.ConfigurationPackageItems.Fn(ConfigurationPackageItems.Fields.EquipmentServiceMainGUID), oQ.BillableCost.TableName, oQ.BillableCost.Fn(EquipmentServiceMain.Fields.GUID), False, Nothing, False)

                ' Every kept cost row must have a type row, because the WHERE filter below reads
                ' Is_Service_Type from that table.
                j.AddInnerJoin(oQ.BillableCost.TableName, oQ.BillableCost.Fn(EquipmentServiceMain.Fields.EquipmentServiceTypeGUID), oQ.BillableCostType.TableName, oQ.BillableCostType.Fn(EquipmentServiceType.Fields.GUID), False, Nothing, False)
                ' Vendor is a left outer join, so a cost with no vendor still appears, with a NULL
                ' Vendor_Name.
                j.AddLeftOuterJoin(oQ.BillableCost.TableName, oQ.BillableCost.Fn(EquipmentServiceMain.Fields.VendorGUID), oQ.Vendor.TableName, oQ.Vendor.Fn(Vendor.Fields.GUID), False, Nothing, False)

                ' Keeps only rows whose cost type has Is_Service_Type equal to 1; for example, an
                ' item whose type has Is_Service_Type = 0 is left out of the view.
                oStr.Append(WHERE)
                oStr.Append(oQ.BillableCostType.Fn(EquipmentServiceType.Fields.Is_Service_Type))
                oStr.Append("=1")
                Return oStr.ToString()
            End Get
        End Property
#End Region

        Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()

                Return m_DbFields
            End Get
        End Property

        Default Public ReadOnly Property ViewFieldItem(ByVal whichField As [View].SchemaPortalConfigurationPackageRelatedServices.Fields) As Utilities.DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = Me.ViewFields
                End If
                Return m_DbFields(whichField.ToString())
            End Get
        End Property

        Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

#End Region

#Region " Field Name Shortcuts "
        ''' <summary>
        ''' Returns the enum member's name as the column name. With includeViewName, the name is
        ''' prefixed by the literal text ConfigurationPackageRelatedServices. rather than by
        ''' ViewName; for example, Package_Name becomes
        ''' ConfigurationPackageRelatedServices.Package_Name.
        ''' </summary>
        Public ReadOnly Property Fn(whichField As [View].SchemaPortalConfigurationPackageRelatedServices.Fields,
                                   Optional includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return "ConfigurationPackageRelatedServices." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property


#End Region

    End Class

    Partial Public Class PortalDynamicCallDetail
        Implements IClsDatabaseView
        Implements Unique.Utilities.IClsDataDefinition

#Region "fields"

#End Region

#Region "Constructors"

#End Region

#Region "Properties"

#End Region

#Region "Methods"
#Region " Function GetMetaProperties() "

        ''' <summary>
        ''' Besides the Subscribers action class, registers two custom relationships:
        ''' BillingPeriodGUID to BillingPeriod.GUID and VendorInvoiceGUID to
        ''' BillingPeriodInvoice.GUID. Item_Number_or_Name is set as the primary display column.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim oMeta As New Meta.DBSchema.MetaSchemaProperties

            oMeta.ActionClass.Add("Subscribers")

            ' Fn is called without the view prefix, since the view name is passed separately as
            ' the first argument.
            oMeta.CustomRelationshipList.Add(Meta.DBSchema.ForeignKeyDefinition.NewSingle(Me.ViewName, Fn(Fields.BillingPeriodGUID), "BillingPeriod", BillingPeriod.Fields.GUID.ToString))
            oMeta.CustomRelationshipList.Add(Meta.DBSchema.ForeignKeyDefinition.NewSingle(Me.ViewName, Fn(Fields.VendorInvoiceGUID), "BillingPeriodInvoice", BillingPeriodInvoice.Fields.GUID.ToString))

            oMeta.PrimaryDisplayFieldList.Add(Fn(Fields.Item_Number_or_Name))


            Return oMeta
        End Function

#End Region

#Region "Private Variables and Properties"

        ''' <summary>
        ''' CreateViewSelectQueryText writes its own column list and does not read this one, so the
        ''' two must be kept in step by hand. Call columns come from the transfer table, billing
        ''' period and release date from the run, and customer, vendor and invoice columns from the
        ''' charges table.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            Dim oQ As New View.PortalDynamicCallDetail.QuerySchema
            Dim m_oDBFields As New Utilities.DBFieldCollection

            m_oDBFields.Add(oQ.Transfer(BillingPeriodImportedTransfer.Fields.Item_Number_or_Name))
            m_oDBFields.Add(oQ.Transfer(BillingPeriodImportedTransfer.Fields.Call_Type))
            m_oDBFields.Add(oQ.Transfer(BillingPeriodImportedTransfer.Fields.Cost))
            m_oDBFields.Add(oQ.Transfer(BillingPeriodImportedTransfer.Fields.Charge_Date_and_Time))
            m_oDBFields.Add(oQ.Transfer(BillingPeriodImportedTransfer.Fields.Called_Number))
            m_oDBFields.Add(oQ.Transfer(BillingPeriodImportedTransfer.Fields.Country))
            m_oDBFields.Add(oQ.Transfer(BillingPeriodImportedTransfer.Fields.State))
            m_oDBFields.Add(oQ.Transfer(BillingPeriodImportedTransfer.Fields.City))
            m_oDBFields.Add(oQ.Transfer(BillingPeriodImportedTransfer.Fields.Duration_In_Seconds))
            m_oDBFields.Add(oQ.Transfer(BillingPeriodImportedTransfer.Fields.Data_Usage_In_KB))
            m_oDBFields.Add(oQ.Transfer(BillingPeriodImportedTransfer.Fields.Vendor_Charge_Miscellaneous_1))
            m_oDBFields.Add(oQ.Transfer(BillingPeriodImportedTransfer.Fields.Vendor_Charge_Miscellaneous_2))
            m_oDBFields.Add(oQ.Transfer(BillingPeriodImportedTransfer.Fields.Vendor_Charge_Miscellaneous_3))
            m_oDBFields.Add(oQ.Transfer(BillingPeriodImportedTransfer.Fields.Vendor_Charge_Miscellaneous_4))
            m_oDBFields.Add(oQ.Transfer(BillingPeriodImportedTransfer.Fields.Vendor_Charge_Miscellaneous_5))
            m_oDBFields.Add(oQ.Transfer(BillingPeriodImportedTransfer.Fields.Vendor_Charge_Miscellaneous_6))
            m_oDBFields.Add(oQ.Transfer(BillingPeriodImportedTransfer.Fields.Vendor_Charge_Miscellaneous_7))
            m_oDBFields.Add(oQ.Transfer(BillingPeriodImportedTransfer.Fields.Vendor_Charge_Miscellaneous_8))
            m_oDBFields.Add(oQ.Transfer(BillingPeriodImportedTransfer.Fields.Vendor_Charge_Miscellaneous_9))
            m_oDBFields.Add(oQ.Transfer(BillingPeriodImportedTransfer.Fields.Vendor_Charge_Miscellaneous_10))
            m_oDBFields.Add(oQ.Run(BillingPeriodRun.Fields.BillingPeriodGUID))
            m_oDBFields.Add(oQ.Charges(BillingPeriodImportedCharges.Fields.Invoice_Number))
            m_oDBFields.Add(oQ.Charges(BillingPeriodImportedCharges.Fields.CustomerCodeGUID))
            m_oDBFields.Add(oQ.Charges(BillingPeriodImportedCharges.Fields.Customer_Code))
            m_oDBFields.Add(oQ.Charges(BillingPeriodImportedCharges.Fields.Vendor_Name))
            m_oDBFields.Add(oQ.Charges(BillingPeriodImportedCharges.Fields.VendorGUID))
            m_oDBFields.Add(oQ.Charges(BillingPeriodImportedCharges.Fields.Invoice_Date))
            m_oDBFields.Add(oQ.Run(BillingPeriodRun.Fields.Release_Date))

            Return m_oDBFields
        End Function

#End Region

#Region " View Properties "

#Region " Create View Create Query Text Property "

        ''' <summary>
        ''' Writes the SELECT list by hand instead of using CreateSelectClause, so databaseType is
        ''' not used and the SQL text is the same for every database.
        ''' </summary>
        ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String _
 Implements IClsDatabaseView.CreateViewSelectQueryText
            Get

                Dim oQ As New View.PortalDynamicCallDetail.QuerySchema
                Dim oStr As New Text.StringBuilder(1024)

                ' The joiner writes into oStr, the same builder the SELECT text goes into, so its
                ' calls below must come after FROM is appended.
                Dim oSqlJoin As New CoreBase.Root.DAOCore.DAOSqlJoin(oStr)

                oStr.Append([SELECT])

                ' Each COALESCE prefers the transfer table's value and falls back to the charges
                ' table's value. For example, with Transfer.Cost NULL and Charges.Cost 4.50, Cost
                ' reads 4.50. Every entry but the last ends with a comma.
                oStr.Append($"COALESCE({oQ.Transfer.Fn(BillingPeriodImportedTransfer.Fields.Item_Number_or_Name, True)}, {oQ.Charges.Fn(BillingPeriodImportedCharges.Fields.Item_Number_or_Name, True)}) AS {PortalDynamicCallDetail.Fields.Item_Number_or_Name.ToString},")
                oStr.Append($"COALESCE({oQ.Transfer.Fn(BillingPeriodImportedTransfer.Fields.Call_Type, True)}, {oQ.Charges.Fn(BillingPeriodImportedCharges.Fields.Call_Type, True)}) AS {PortalDynamicCallDetail.Fields.Call_Type.ToString},")
                oStr.Append($"COALESCE({oQ.Transfer.Fn(BillingPeriodImportedTransfer.Fields.Cost, True)},{oQ.Charges.Fn(BillingPeriodImportedCharges.Fields.Cost, True)}) AS {PortalDynamicCallDetail.Fields.Cost.ToString},")
                oStr.Append($"COALESCE({oQ.Transfer.Fn(BillingPeriodImportedTransfer.Fields.Charge_Date_and_Time, True)}, {oQ.Charges.Fn(BillingPeriodImportedCharges.Fields.Charge_Date_and_Time, True)}) AS {PortalDynamicCallDetail.Fields.Charge_Date_and_Time.ToString},")
                ' Called_Number and the location columns have no charges counterpart here, so a
                ' NULL transfer value becomes an empty string.
                oStr.Append($"COALESCE({oQ.Transfer.Fn(BillingPeriodImportedTransfer.Fields.Called_Number, True)}, '') AS {PortalDynamicCallDetail.Fields.Called_Number.ToString},")
                oStr.Append($"COALESCE({oQ.Transfer.Fn(BillingPeriodImportedTransfer.Fields.Country, True)}, '')  AS {PortalDynamicCallDetail.Fields.Country.ToString},")
                oStr.Append($"COALESCE({oQ.Transfer.Fn(BillingPeriodImportedTransfer.Fields.State, True)}, '') AS {PortalDynamicCallDetail.Fields.State.ToString},")
                oStr.Append($"COALESCE({oQ.Transfer.Fn(BillingPeriodImportedTransfer.Fields.City, True)}, '') AS {PortalDynamicCallDetail.Fields.City.ToString},")

                ' Duration and data usage also fall back to the empty-string literal rather than
                ' to a charges column.
                oStr.Append($"COALESCE({oQ.Transfer.Fn(BillingPeriodImportedTransfer.Fields.Duration_In_Seconds, True)}, '') AS {PortalDynamicCallDetail.Fields.Duration_in_Seconds.ToString},")
                oStr.Append($"COALESCE({oQ.Transfer.Fn(BillingPeriodImportedTransfer.Fields.Data_Usage_In_KB, True)},  '') AS {PortalDynamicCallDetail.Fields.Data_Usage_In_KB.ToString},")

                ' The ten miscellaneous vendor charge columns follow the same transfer-first rule,
                ' each aliased to the matching view field name.
                oStr.Append($"COALESCE({oQ.Transfer.Fn(BillingPeriodImportedTransfer.Fields.Vendor_Charge_Miscellaneous_1, True)}, {oQ.Charges.Fn(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_1, True)}) AS {PortalDynamicCallDetail.Fields.Vendor_Charge_Miscellaneous_1.ToString},")
                oStr.Append($"COALESCE({oQ.Transfer.Fn(BillingPeriodImportedTransfer.Fields.Vendor_Charge_Miscellaneous_2, True)}, {oQ.Charges.Fn(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_2, True)}) AS {PortalDynamicCallDetail.Fields.Vendor_Charge_Miscellaneous_2.ToString},")
                oStr.Append($"COALESCE({oQ.Transfer.Fn(BillingPeriodImportedTransfer.Fields.Vendor_Charge_Miscellaneous_3, True)}, {oQ.Charges.Fn(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_3, True)}) AS {PortalDynamicCallDetail.Fields.Vendor_Charge_Miscellaneous_3.ToString},")
                oStr.Append($"COALESCE({oQ.Transfer.Fn(BillingPeriodImportedTransfer.Fields.Vendor_Charge_Miscellaneous_4, True)}, {oQ.Charges.Fn(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_4, True)}) AS {PortalDynamicCallDetail.Fields.Vendor_Charge_Miscellaneous_4.ToString},")
                oStr.Append($"COALESCE({oQ.Transfer.Fn(BillingPeriodImportedTransfer.Fields.Vendor_Charge_Miscellaneous_5, True)}, {oQ.Charges.Fn(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_5, True)}) AS {PortalDynamicCallDetail.Fields.Vendor_Charge_Miscellaneous_5.ToString},")
                oStr.Append($"COALESCE({oQ.Transfer.Fn(BillingPeriodImportedTransfer.Fields.Vendor_Charge_Miscellaneous_6, True)}, {oQ.Charges.Fn(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_6, True)}) AS {PortalDynamicCallDetail.Fields.Vendor_Charge_Miscellaneous_6.ToString},")
                oStr.Append($"COALESCE({oQ.Transfer.Fn(BillingPeriodImportedTransfer.Fields.Vendor_Charge_Miscellaneous_7, True)}, {oQ.Charges.Fn(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_7, True)}) AS {PortalDynamicCallDetail.Fields.Vendor_Charge_Miscellaneous_7.ToString},")
                oStr.Append($"COALESCE({oQ.Transfer.Fn(BillingPeriodImportedTransfer.Fields.Vendor_Charge_Miscellaneous_8, True)}, {oQ.Charges.Fn(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_8, True)}) AS {PortalDynamicCallDetail.Fields.Vendor_Charge_Miscellaneous_8.ToString},")
                oStr.Append($"COALESCE({oQ.Transfer.Fn(BillingPeriodImportedTransfer.Fields.Vendor_Charge_Miscellaneous_9, True)}, {oQ.Charges.Fn(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_9, True)}) AS {PortalDynamicCallDetail.Fields.Vendor_Charge_Miscellaneous_9.ToString},")
                oStr.Append($"COALESCE({oQ.Transfer.Fn(BillingPeriodImportedTransfer.Fields.Vendor_Charge_Miscellaneous_10, True)}, {oQ.Charges.Fn(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_10, True)}) AS {PortalDynamicCallDetail.Fields.Vendor_Charge_Miscellaneous_10.ToString},")


                ' This column is written without an alias, so it keeps its source name
                ' BillingPeriodGUID, which GetMetaProperties relates to BillingPeriod.
                oStr.Append($"{oQ.Run.Fn(BillingPeriodRun.Fields.BillingPeriodGUID, True)},")
                ' A COALESCE whose fallback is NULL returns the column value unchanged, NULL
                ' included; the text columns that follow fall back to '' instead.
                oStr.Append($"COALESCE({oQ.Charges.Fn(BillingPeriodImportedCharges.Fields.CustomerCodeGUID, True)}, NULL) AS {PortalDynamicCallDetail.Fields.CustomerCodeGUID.ToString},")
                oStr.Append($"COALESCE({oQ.Charges.Fn(BillingPeriodImportedCharges.Fields.Customer_Code, True)}, '') AS {PortalDynamicCallDetail.Fields.Customer_Code.ToString},")
                oStr.Append($"COALESCE({oQ.Charges.Fn(BillingPeriodImportedCharges.Fields.Vendor_Name, True)}, '') AS {PortalDynamicCallDetail.Fields.Vendor_Name.ToString},")
                ' These three aliases use the charges table's bare column names rather than the
                ' view's Fields enum. VendorInvoiceGUID is the column GetMetaProperties links to
                ' BillingPeriodInvoice.
                oStr.Append($"COALESCE({oQ.Charges.Fn(BillingPeriodImportedCharges.Fields.VendorInvoiceGUID, True)}, NULL) AS {oQ.Charges.Fn(BillingPeriodImportedCharges.Fields.VendorInvoiceGUID)},")
                oStr.Append($"COALESCE({oQ.Charges.Fn(BillingPeriodImportedCharges.Fields.Invoice_Date, True)}, NULL) AS {oQ.Charges.Fn(BillingPeriodImportedCharges.Fields.Invoice_Date)},")
                oStr.Append($"COALESCE({oQ.Charges.Fn(BillingPeriodImportedCharges.Fields.Invoice_Number, True)}, '') AS {oQ.Charges.Fn(BillingPeriodImportedCharges.Fields.Invoice_Number)},")
                ' This is the last select column, so it has no trailing comma; a column added
                ' after it needs a comma appended first.
                oStr.Append(oQ.Run.Fn(BillingPeriodRun.Fields.Release_Date, True))
                oStr.Append(FROM)

                ' Transfers are paired with charges where OriginalChargeGUID equals
                ' OriginalCallChargeGUID. As an inner join, it drops a transfer without a matching
                ' charge, and a charge without a transfer, before the run join.
                oSqlJoin.AddInnerJoin(oQ.Transfer.TableName,
                                      oQ.Transfer.Fn(BillingPeriodImportedTransfer.Fields.OriginalChargeGUID, True),
                                      oQ.Charges.TableName,
                                      oQ.Charges.Fn(BillingPeriodImportedCharges.Fields.OriginalCallChargeGUID),
                                      True, Nothing, False)

                ' The right outer join keeps every run, even one with no matched transfer and
                ' charge pair. Such a row has NULL in all transfer and charge columns, so the text
                ' columns read '' and the others stay NULL.
                oSqlJoin.AddRightOuterJoin(oQ.Charges.TableName,
                                           oQ.Charges.Fn(BillingPeriodImportedCharges.Fields.BillingRunGUID, True),
                                           oQ.Run.TableName,
                                           oQ.Run.Fn(BillingPeriodRun.Fields.GUID),
                                           False, Nothing)
                ' Keeps only runs that have a Release_Date. The AND condition drops charges that
                ' carry a RebilledBillingRunGUID; a run row with no charge has that column NULL,
                ' so it stays.
                oStr.Append(WHERE & oQ.Run.Fn(BillingPeriodRun.Fields.Release_Date, True) & " IS NOT NULL ")

                oStr.Append([AND] & oQ.Charges.Fn(BillingPeriodImportedCharges.Fields.RebilledBillingRunGUID, True) & " IS NULL")

                Return oStr.ToString()

            End Get
        End Property

#End Region

        ''' <summary>
        ''' The cached list comes from GetFields, not from the SELECT text above, so column metadata
        ''' and the created view differ if only one of them is edited.
        ''' </summary>
        Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()

                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' The key is the enum member's name text, so a member is only found if GetFields added a
        ''' column under that name.
        ''' </summary>
        Default Public ReadOnly Property ViewFieldItem(ByVal whichField As [View].PortalDynamicCallDetail.Fields) As Utilities.DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = Me.ViewFields
                End If
                Return m_DbFields(whichField.ToString())
            End Get
        End Property

        Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

#End Region

#Region " Field Name Shortcuts "
        ''' <summary>
        ''' With includeViewName, the column is prefixed by the literal PortalDynamicCallDetail.;
        ''' for example, Cost becomes PortalDynamicCallDetail.Cost. GetMetaProperties uses the bare
        ''' form.
        ''' </summary>
        Public ReadOnly Property Fn(whichField As [View].PortalDynamicCallDetail.Fields,
                           Optional includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return "PortalDynamicCallDetail." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property
#End Region

#End Region

    End Class

    Partial Public Class PortalDynamicChargeDetail
        Implements IClsDatabaseView
        Implements Unique.Utilities.IClsDataDefinition

#Region "fields"

#End Region

#Region "Constructors"

#End Region

#Region "Properties"

#End Region

#Region "Methods"
#Region " Function GetMetaProperties() "

        ''' <summary>
        ''' Registers the same action class, relationships and display column as the call detail
        ''' view: BillingPeriodGUID to BillingPeriod and VendorInvoiceGUID to BillingPeriodInvoice.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim oMeta As New Meta.DBSchema.MetaSchemaProperties

            oMeta.ActionClass.Add("Subscribers")

            oMeta.CustomRelationshipList.Add(Meta.DBSchema.ForeignKeyDefinition.NewSingle(Me.ViewName, Fn(Fields.BillingPeriodGUID), "BillingPeriod", BillingPeriod.Fields.GUID.ToString))
            oMeta.CustomRelationshipList.Add(Meta.DBSchema.ForeignKeyDefinition.NewSingle(Me.ViewName, Fn(Fields.VendorInvoiceGUID), "BillingPeriodInvoice", BillingPeriodInvoice.Fields.GUID.ToString))

            oMeta.PrimaryDisplayFieldList.Add(Fn(Fields.Item_Number_or_Name))


            Return oMeta
        End Function

#End Region

#Region "Private Variables and Properties"

        ''' <summary>
        ''' This list differs from the call detail list. Charge_Date_and_Time and the ten
        ''' miscellaneous vendor charges come from the charges table, VendorInvoiceGUID is included,
        ''' and Invoice_Number and VendorGUID are not.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            Dim oQ As New View.PortalDynamicChargeDetail.QuerySchema
            Dim m_oDBFields As New Utilities.DBFieldCollection

            m_oDBFields.Add(oQ.Transfer(BillingPeriodImportedTransfer.Fields.Item_Number_or_Name))
            m_oDBFields.Add(oQ.Transfer(BillingPeriodImportedTransfer.Fields.Call_Type))
            m_oDBFields.Add(oQ.Transfer(BillingPeriodImportedTransfer.Fields.Cost))
            m_oDBFields.Add(oQ.Charges(BillingPeriodImportedCharges.Fields.Charge_Date_and_Time))
            m_oDBFields.Add(oQ.Transfer(BillingPeriodImportedTransfer.Fields.Called_Number))
            m_oDBFields.Add(oQ.Transfer(BillingPeriodImportedTransfer.Fields.Country))
            m_oDBFields.Add(oQ.Transfer(BillingPeriodImportedTransfer.Fields.State))
            m_oDBFields.Add(oQ.Transfer(BillingPeriodImportedTransfer.Fields.City))
            m_oDBFields.Add(oQ.Transfer(BillingPeriodImportedTransfer.Fields.Duration_In_Seconds))
            m_oDBFields.Add(oQ.Transfer(BillingPeriodImportedTransfer.Fields.Data_Usage_In_KB))
            m_oDBFields.Add(oQ.Charges(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_1))
            m_oDBFields.Add(oQ.Charges(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_2))
            m_oDBFields.Add(oQ.Charges(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_3))
            m_oDBFields.Add(oQ.Charges(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_4))
            m_oDBFields.Add(oQ.Charges(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_5))
            m_oDBFields.Add(oQ.Charges(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_6))
            m_oDBFields.Add(oQ.Charges(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_7))
            m_oDBFields.Add(oQ.Charges(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_8))
            m_oDBFields.Add(oQ.Charges(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_9))
            m_oDBFields.Add(oQ.Charges(BillingPeriodImportedCharges.Fields.Vendor_Charge_Miscellaneous_10))
            m_oDBFields.Add(oQ.Run(BillingPeriodRun.Fields.BillingPeriodGUID))
            m_oDBFields.Add(oQ.Charges(BillingPeriodImportedCharges.Fields.CustomerCodeGUID))
            m_oDBFields.Add(oQ.Charges(BillingPeriodImportedCharges.Fields.Customer_Code))
            m_oDBFields.Add(oQ.Charges(BillingPeriodImportedCharges.Fields.Vendor_Name))
            m_oDBFields.Add(oQ.Charges(BillingPeriodImportedCharges.Fields.VendorInvoiceGUID))
            m_oDBFields.Add(oQ.Charges(BillingPeriodImportedCharges.Fields.Invoice_Date))
            m_oDBFields.Add(oQ.Run(BillingPeriodRun.Fields.Release_Date))

            Return m_oDBFields
        End Function

#End Region


#End Region

        ''' <summary>
        ''' GetMetaProperties passes BillingPeriodGUID, VendorInvoiceGUID and Item_Number_or_Name to
        ''' Fn to name relationship and display columns, so renaming one of these members changes
        ''' the column it refers to.
        ''' </summary>
        Public Enum Fields
            BillingPeriodGUID
            VendorInvoiceGUID
            Item_Number_or_Name
            Call_Type
            Cost
            Charge_Date_and_Time
            Called_Number
            Country
            State
            City
            Duration_in_Seconds
            Data_Usage_In_KB
            Vendor_Charge_Miscellaneous_1
            Vendor_Charge_Miscellaneous_2
            Vendor_Charge_Miscellaneous_3
            Vendor_Charge_Miscellaneous_4
            Vendor_Charge_Miscellaneous_5
            Vendor_Charge_Miscellaneous_6
            Vendor_Charge_Miscellaneous_7
            Vendor_Charge_Miscellaneous_8
            Vendor_Charge_Miscellaneous_9
            Vendor_Charge_Miscellaneous_10
            CustomerCodeGUID
            Customer_Code
            Vendor_Name
            Invoice_Date
            Release_Date
        End Enum
    End Class

#End Region


End Class
End Namespace
