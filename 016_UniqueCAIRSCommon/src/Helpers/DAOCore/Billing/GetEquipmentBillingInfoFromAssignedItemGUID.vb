' Builds and runs a one-row query that gathers billing details for one equipment or service
' assigned item, found by its GUID. The nested SchemaInfo holds the table schemas and column
' names. The shared ConfigureBuilderWithoutSearch uses it to write the select list and joins, and
' ConfigureBuilder adds a WHERE on the assigned item's GUID with a placeholder parameter.
' GetEquipmentBillingInfo fills that parameter, runs the command and copies the first row into an
' EquipmentBillingInfo, picking the one-time or recurring cost as unit cost. Every constructor
' goes through InitProperties, so the schema exists before the base command is initialized.
Imports Unique.CAIRS.Common.Helpers.DTOBasic.Billing
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand

Namespace Helpers.DAOCore.Billing

    ''' <summary>
    ''' This command retrieves the billing information of an equipment service assigned item
    ''' by GUID
    ''' </summary>
    Public Class GetEquipmentBillingInfoFromAssignedItemGUID : Inherits Unique.CoreBase.Root.DAOCore.DAODataCommand.BaseCommand


        ''' <summary>
        ''' One schema instance serves both the query text and the column reads in
        ''' GetEquipmentBillingInfo, so the aliases written into the SQL are the same strings later
        ''' used to index the result row.
        ''' </summary>
        Private m_schAll As SchemaInfo


#Region "Constructors"

        ''' <summary>
        ''' Each constructor hands its argument, if any, to the matching base constructor and then
        ''' calls InitProperties, so every way of creating the command ends with a schema and an
        ''' initialized command.
        ''' </summary>
        Public Sub New()
            Me.InitProperties()
        End Sub

        Public Sub New(ByVal e As DAODataCommand.ArgsBaseDataCommand)
            MyBase.New(e)
            Me.InitProperties()
        End Sub

        Public Sub New(ByVal cnx As Unique.CoreBase.Root.DAOCore.IConnectionManager)
            MyBase.New(cnx)
            Me.InitProperties()
        End Sub

        Public Sub New(ByVal manager As Unique.CoreBase.Root.DAOCore.IDAOManager)
            MyBase.New(manager)
            Me.InitProperties()
        End Sub

        ''' <summary>
        ''' m_schAll is assigned before MyBase.InitCommand runs, so anything the base initialization
        ''' does that reaches ConfigureBuilder already finds the schema set; swapping the two lines
        ''' would leave it Nothing at that point.
        ''' </summary>
        Private Sub InitProperties()
            Me.m_schAll = New SchemaInfo
            MyBase.InitCommand()
        End Sub


#End Region

        ''' <summary>
        ''' Reuses the shared select list and joins, then restricts the result to a single assigned
        ''' item.
        ''' </summary>
        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As Unique.CoreBase.Root.DAOCore.ICommandBuilder)
            ConfigureBuilderWithoutSearch(sqlBuilder, Me.m_schAll)

            sqlBuilder.AddWhereClause()
            ' Guid.Empty is only a placeholder. GetEquipmentBillingInfo overwrites Parameters(0),
            ' which relies on this being the first parameter the builder creates; the select list
            ' inlines its constant 9 as text rather than adding a parameter.
            sqlBuilder.AddSQLExpression( _
                 m_schAll.SchAssigned.Fn(m_schAll.SchAssigned.Fields.GUID, True), "=", Guid.Empty, DbType.Guid)


        End Sub


        ''' <summary>
        ''' Shared and public so another command can reuse the same select list and joins with its
        ''' own filter. Callers must later read the row with the same SchemaInfo they pass here, or
        ''' the column names will not match.
        ''' </summary>
        Public Shared Sub ConfigureBuilderWithoutSearch(ByVal sqlBuilder As Unique.CoreBase.Root.DAOCore.ICommandBuilder, ByVal schAll As SchemaInfo)

            Dim lst As New List(Of ISelectField)
            ' CreateMatching selects a column under the name already held in SchemaInfo. Create
            ' pairs a field reference built with Fn(..., True) with the Fn(..., False) name that
            ' the reader uses, as for the description, read back through FnEquipDescription.
            lst.Add(SelectField.CreateMatching(schAll.FnEquipName, Utilities.SQLAggregateFunction.None))
            lst.Add(SelectField.Create(schAll.SchBillableCost.Fn(schAll.SchBillableCost.Fields.Description, True), schAll.FnEquipDescription, Utilities.SQLAggregateFunction.None))
            lst.Add(SelectField.Create(schAll.SchBillableCost.Fn(schAll.SchBillableCost.Fields.Part_Name, True), schAll.FnPartName, Utilities.SQLAggregateFunction.None))

            lst.Add(SelectField.CreateMatching(schAll.FnEqType, Utilities.SQLAggregateFunction.None))
            lst.Add(SelectField.CreateMatching(schAll.FnIsService, Utilities.SQLAggregateFunction.None))
            lst.Add(SelectField.Create(schAll.SchAssigned.Fn(schAll.SchAssigned.Fields.Install_Date, True), schAll.FnInstallDate, Utilities.SQLAggregateFunction.None))

            lst.Add(SelectField.CreateMatching(schAll.FnSerialNumber, Utilities.SQLAggregateFunction.None))
            lst.Add(SelectField.CreateMatching(schAll.FnQuantity, Utilities.SQLAggregateFunction.None))

            ' Order number depends on the billed assignment's item type. If Item_Type is 9, the
            ' billed assignment's Item_Number_or_Name is returned. For any other value, such as 3,
            ' the work order's Order_Number is returned instead, which is null when the left join
            ' found no work order. The result is exposed under FnOrderNumber.
            lst.Add(SelectField.Create("CASE WHEN " & schAll.FnAssnType & "=" & CStr(9) & _
                        " THEN " & schAll.SchBillAssn.Fn(schAll.SchBillAssn.Fields.Item_Number_or_Name, False) & _
                        " ELSE " & schAll.SchOrder.Fn(schAll.SchOrder.Fields.Order_Number, False) & " END ", _
                        schAll.FnOrderNumber, Utilities.SQLAggregateFunction.None))

            lst.Add(SelectField.CreateMatching(schAll.FnBuilding, Utilities.SQLAggregateFunction.None))
            lst.Add(SelectField.CreateMatching(schAll.FnNameOrNumber, Utilities.SQLAggregateFunction.None))
            lst.Add(SelectField.CreateMatching(schAll.FnAssnType, Utilities.SQLAggregateFunction.None))
            ' Site GUID gets the literal alias "SiteGUID" so it can be read by a distinct name
            ' rather than as one of several GUID columns.
            lst.Add(SelectField.Create(schAll.SchSite.Fn(schAll.SchSite.Fields.GUID, True), schAll.FnSiteGUID, Utilities.SQLAggregateFunction.None))

            lst.Add(SelectField.CreateMatching(schAll.FnSiteName, Utilities.SQLAggregateFunction.None))
            lst.Add(SelectField.CreateMatching(schAll.FnSiteCode, Utilities.SQLAggregateFunction.None))
            ' Both costs are always selected; GetEquipmentBillingInfo decides which one becomes
            ' the unit cost.
            lst.Add(SelectField.CreateMatching(schAll.SchBillableCost.Fn(schAll.SchBillableCost.Fields.One_Time_Cost, False), Utilities.SQLAggregateFunction.None))
            lst.Add(SelectField.CreateMatching(schAll.SchBillableCost.Fn(schAll.SchBillableCost.Fields.Recurring_Cost, False), Utilities.SQLAggregateFunction.None))

            lst.Add(SelectField.Create(schAll.SchAssigned.Fn(schAll.SchAssigned.Fields.Location, True), schAll.FnLocation, Utilities.SQLAggregateFunction.None))

            ' Three columns share one fallback. When the billable cost has its own
            ' TypeOfServiceGUID, the GUID, Type_of_Service_ID and Mission_Funded come from the
            ' TypeOfService row joined through it. Otherwise they come from the row aliased
            ' TypeOfServiceDefault, joined through the equipment type's DefaultTypeOfServiceGUID.
            lst.Add(SelectField.Create("CASE WHEN " + schAll.SchBillableCost.Fn(schAll.SchBillableCost.Fields.TypeOfServiceGUID, True) + " is not null " &
                                    " THEN " + schAll.SchBillableCost.Fn(schAll.SchBillableCost.Fields.TypeOfServiceGUID, True) &
                                    " ELSE " + schAll.SchEqType.Fn(schAll.SchEqType.Fields.DefaultTypeOfServiceGUID, True) + " END ", schAll.FnTypeOfServiceGuid, Utilities.SQLAggregateFunction.None))
            'DefaultTypeOfService
            lst.Add(SelectField.Create("CASE WHEN " + schAll.SchBillableCost.Fn(schAll.SchBillableCost.Fields.TypeOfServiceGUID, True) + " is not null " &
                                  " THEN " + schAll.SchTypeOfService.Fn(schAll.SchTypeOfService.Fields.Type_of_Service_ID, True) &
                                  " ELSE " + "TypeOfServiceDefault" + "." + schAll.SchTypeOfService.Fn(schAll.SchTypeOfService.Fields.Type_of_Service_ID, False) + " END ", schAll.FnTypeOfServiceID, Utilities.SQLAggregateFunction.None))

            'DefaultTypeOfService
            lst.Add(SelectField.Create("CASE WHEN " + schAll.SchBillableCost.Fn(schAll.SchBillableCost.Fields.TypeOfServiceGUID, True) + " is not null " &
                                  " THEN " + schAll.SchTypeOfService.Fn(schAll.SchTypeOfService.Fields.Mission_Funded, True) &
                                  " ELSE " + "TypeOfServiceDefault" + "." + schAll.SchTypeOfService.Fn(schAll.SchTypeOfService.Fields.Mission_Funded, False) + " END ", schAll.FnIsChargeReimbursable, Utilities.SQLAggregateFunction.None))

            ' Vendor name prefers the item's own vendor. If the item has a VendorGUID, the name is
            ' taken from the Vendor row joined through it. If the item's VendorGUID is null, the
            ' name comes from the VendorDefault row joined through the billable cost's VendorGUID,
            ' or is null if that is missing too.
            lst.Add(SelectField.Create("CASE WHEN " + schAll.SchItem.Fn(schAll.SchItem.Fields.VendorGUID, True) + " is not null " &
                                  " THEN " + schAll.SchVendor.Fn(schAll.SchVendor.Fields.Vendor_Name, True) &
                                  " ELSE " + "VendorDefault" + "." + schAll.SchVendor.Fn(schAll.SchVendor.Fields.Vendor_Name, False) + " END ", schAll.FnVendorName, Utilities.SQLAggregateFunction.None))


            ' Builder calls follow SQL clause order: select list, FROM, then joins;
            ' ConfigureBuilder appends the WHERE afterwards.
            sqlBuilder.AddSelectClauseWithFieldList(lst, False)

            sqlBuilder.AddFromClause()

            ' These four inner joins chain equipment type, billable cost, item, assigned item and
            ' billed assignment. An assigned item lacking any link in that chain, such as one with
            ' no billed assignment, yields no row, and the caller gets an empty
            ' EquipmentBillingInfo.
            sqlBuilder.AddInnerJoin( _
                schAll.SchEqType.TableName, schAll.SchEqType.Fn(schAll.SchEqType.Fields.GUID, False), _
                schAll.SchBillableCost.TableName, schAll.SchBillableCost.Fn(schAll.SchBillableCost.Fields.EquipmentServiceTypeGUID, False),
                True, Nothing, False)

            sqlBuilder.AddInnerJoin( _
                schAll.SchBillableCost.TableName, schAll.SchBillableCost.Fn(schAll.SchBillableCost.Fields.GUID, False), _
                schAll.SchItem.TableName, schAll.SchItem.Fn(schAll.SchItem.Fields.EquipmentServiceMainGUID, False), _
                False, Nothing, False)

            sqlBuilder.AddInnerJoin( _
                schAll.SchItem.TableName, schAll.SchItem.Fn(schAll.SchItem.Fields.GUID, False), _
                schAll.SchAssigned.TableName, schAll.SchAssigned.Fn(schAll.SchAssigned.Fields.EquipmentServiceItemGUID, False), _
                False, Nothing, False)

            sqlBuilder.AddInnerJoin( _
                schAll.SchAssigned.TableName, schAll.SchAssigned.Fn(schAll.SchAssigned.Fields.BilledAssignmentGUID, False), _
                schAll.SchBillAssn.TableName, schAll.SchBillAssn.Fn(schAll.SchBillAssn.Fields.GUID, False), _
                False, Nothing, False)

            ' Left joins from here on keep the row when the work order, building or site is
            ' absent; their columns then come back null.
            sqlBuilder.AddLeftOuterJoin( _
                schAll.SchAssigned.TableName, schAll.SchAssigned.Fn(schAll.SchAssigned.Fields.WorkOrderGUID, False), _
                schAll.SchOrder.TableName, schAll.SchOrder.Fn(schAll.SchOrder.Fields.GUID, False), _
                False, Nothing, False)

            sqlBuilder.AddLeftOuterJoin( _
                schAll.SchBillAssn.TableName, schAll.SchBillAssn.Fn(schAll.SchBillAssn.Fields.BuildingGUID, False), _
                schAll.SchBuilding.TableName, schAll.SchBuilding.Fn(schAll.SchBuilding.Fields.GUID, False), _
                False, Nothing, False)

            ' Site is reached through the billed assignment's SiteGUID, not through the assigned
            ' item.
            sqlBuilder.AddLeftOuterJoin(
                schAll.SchBillAssn.TableName, schAll.SchBillAssn.Fn(schAll.SchBillAssn.Fields.SiteGUID, False),
                schAll.SchSite.TableName, schAll.SchSite.Fn(schAll.SchSite.Fields.GUID, False),
                False, Nothing, False)


            ''''DEFAULT HIT
            sqlBuilder.AddLeftOuterJoin(
                schAll.SchEqType.TableName, schAll.SchEqType.Fn(schAll.SchEqType.Fields.DefaultTypeOfServiceGUID, False),
                schAll.SchTypeOfService.TableName, schAll.SchTypeOfService.Fn(schAll.SchTypeOfService.Fields.GUID, False), False, "TypeOfServiceDefault", False)

            ' TypeOfService is joined twice. The line above joins it under the alias
            ' TypeOfServiceDefault through the equipment type, and this join, unaliased, goes
            ' through the billable cost. The CASE expressions in the select list choose between
            ' the two.
            sqlBuilder.AddLeftOuterJoin(
                 schAll.SchBillableCost.TableName, schAll.SchBillableCost.Fn(schAll.SchBillableCost.Fields.TypeOfServiceGUID, False),
                 schAll.SchTypeOfService.TableName, schAll.SchTypeOfService.Fn(schAll.SchTypeOfService.Fields.GUID, False),
                 False, Nothing, False)

            ' Vendor is likewise joined twice: under VendorDefault through the billable cost, and
            ' unaliased through the item's VendorGUID, matching the vendor CASE in the select
            ' list.
            sqlBuilder.AddLeftOuterJoin(
                schAll.SchBillableCost.TableName, schAll.SchBillableCost.Fn(schAll.SchBillableCost.Fields.VendorGUID, False),
                schAll.SchVendor.TableName, schAll.SchVendor.Fn(schAll.SchVendor.Fields.GUID, False), False, "VendorDefault", False)
            'Vendor information for picking up asset vendor
            sqlBuilder.AddLeftOuterJoin(
               schAll.SchItem.TableName, schAll.SchItem.Fn(schAll.SchItem.Fields.VendorGUID, False),
               schAll.SchVendor.TableName, schAll.SchVendor.Fn(schAll.SchVendor.Fields.GUID, False),
               False, Nothing, False)

        End Sub

        ''' <summary>
        ''' Retrieves Billing Information pertaining to an Equipment Service Assigned Item based on its GUID
        ''' </summary>
        ''' <param name="assignedItemGuid">GUID of the assigned Item</param>
        ''' <param name="isRecurring">True to take the recurring cost as unit cost, False for the one-time cost</param>
        ''' <returns>Information for an Equipment Item, including Install Date, Serial Number, Quantity, 
        ''' Order Number and Site Info</returns>
        Public Function GetEquipmentBillingInfo(ByVal assignedItemGuid As Guid, ByVal isRecurring As Boolean) As EquipmentBillingInfo

            ' Sets the single WHERE parameter; the command text itself is fixed once built.
            Me.m_dbCommand.Parameters(0).Value = assignedItemGuid

            ' The table is disposed when the Using block ends, so every value is copied into info
            ' before returning.
            Using dtE As DataTable = Me.DAOManager.FillManager.FillDataTable(Me.m_dbCommand, m_schAll.SchBillableCost.TableName, False, False)
                Dim info As New EquipmentBillingInfo

                ' No match returns a new, default-valued EquipmentBillingInfo rather than Nothing,
                ' so callers cannot tell "not found" by a Nothing check.
                If Not Utilities.ADOMod.IsDataTableWithRows(dtE) Then
                    Return info
                End If

                ' Only the first row is read; the filter is on one assigned item's GUID.
                With dtE.Rows(0)
                    info.Name = Utilities.StringManip.ObjectToString(.Item(Me.m_schAll.FnEquipName))
                    info.Notes = Utilities.StringManip.ObjectToString(.Item(Me.m_schAll.FnEquipDescription))
                    info.EquipmentServiceType = Utilities.StringManip.ObjectToString(.Item(Me.m_schAll.FnEqType))
                    info.IsServiceType = Utilities.ConvHelper.TryBoolean(.Item(Me.m_schAll.FnIsService))

                    info.InstallDate = Utilities.ConvHelper.TryDate(.Item(Me.m_schAll.FnInstallDate))
                    info.SiteName = Utilities.StringManip.ObjectToString(.Item(Me.m_schAll.FnSiteName))
                    info.SiteCode = Utilities.StringManip.ObjectToString(.Item(Me.m_schAll.FnSiteCode))

                    info.SiteGUID = Utilities.GuidHelper.ObjectToGuid(.Item(Me.m_schAll.FnSiteGUID))

                    info.SerialNumber = Utilities.StringManip.ObjectToString(.Item(Me.m_schAll.FnSerialNumber))
                    info.Quantity = Utilities.ConvHelper.TryDecimal(.Item(Me.m_schAll.FnQuantity))

                    info.OrderOrTicketNumber = Utilities.StringManip.ObjectToString(.Item(Me.m_schAll.FnOrderNumber))

                    info.BuildingName = Utilities.StringManip.ObjectToString(.Item(Me.m_schAll.FnBuilding))

                    info.NameOrNumber = Utilities.StringManip.ObjectToString(.Item(Me.m_schAll.FnNameOrNumber))

                    ' Assignment type is cast straight to the enum, unlike the other fields, which
                    ' go through conversion helpers.
                    info.AssignmentType = CType(.Item(Me.m_schAll.FnAssnType), Unique.DTO.Table.BilledAssignment.ItemType)

                    ' This GUID already reflects the SQL fallback: the billable cost's own type of
                    ' service, else the equipment type's default.
                    info.TypeOfServiceGuid = Utilities.GuidHelper.ObjectToGuid(.Item(Me.m_schAll.FnTypeOfServiceGuid))

                    ' Falls back to False when the value cannot be converted, for example when
                    ' neither type-of-service join found a row.
                    info.IsChargeReimbursable = Utilities.ConvHelper.TryBoolean(.Item(Me.m_schAll.FnIsChargeReimbursable), False)
                    info.TypeOfServiceID = Utilities.StringManip.ObjectToString(.Item(Me.m_schAll.FnTypeOfServiceID))

                    info.VendorName = Utilities.StringManip.ObjectToString(.Item(Me.m_schAll.FnVendorName))

                    info.PartName = Utilities.StringManip.ObjectToString(.Item(Me.m_schAll.FnPartName))

                    info.Location = Utilities.StringManip.ObjectToString(.Item(Me.m_schAll.FnLocation))


                    ' The cost column is read by the same Fn(..., False) name used when it was
                    ' selected. For example, isRecurring = True puts Recurring_Cost into UnitCost,
                    ' and False puts One_Time_Cost there.
                    If isRecurring Then
                        info.UnitCost = Unique.Utilities.ConvHelper.TryDecimal(.Item(Me.m_schAll.SchBillableCost.Fn(Schema.EquipmentServiceMain.Fields.Recurring_Cost, False)), Nothing)
                    Else
                        info.UnitCost = Unique.Utilities.ConvHelper.TryDecimal(.Item(Me.m_schAll.SchBillableCost.Fn(Schema.EquipmentServiceMain.Fields.One_Time_Cost, False)), Nothing)
                    End If

                End With

                Return info
            End Using

        End Function

        ''' <summary>
        ''' Property initializers run in declaration order, and each Fn name reads the schema
        ''' property declared just above it. A name moved above its schema would call Fn on Nothing,
        ''' so keep each schema before its field names.
        ''' </summary>
        Public Class SchemaInfo
            Property SchBillableCost As New Schema.EquipmentServiceMain

            Property FnEquipName As String = SchBillableCost.Fn(SchBillableCost.Fields.Equipment_or_Service_Name, False)
            Property FnEquipDescription As String = SchBillableCost.Fn(SchBillableCost.Fields.Description, False)
            Property FnPartName As String = SchBillableCost.Fn(SchBillableCost.Fields.Part_Name, False)

            Property FnTypeOfServiceGuid As String = SchBillableCost.Fn(SchBillableCost.Fields.TypeOfServiceGUID, False)

            Property SchEqType As New Schema.EquipmentServiceType
            Property FnEqType As String = SchEqType.Fn(SchEqType.Fields.Equipment_Or_Service_Type, False)
            Property FnIsService As String = SchEqType.Fn(SchEqType.Fields.Is_Service_Type, False)

            Property SchItem As New Schema.EquipmentServiceItem
            Property FnSerialNumber As String = SchItem.Fn(SchItem.Fields.Serial_Number, False)

            Property SchAssigned As New Schema.EquipmentServiceAssignedItem
            Property FnInstallDate As String = SchAssigned.Fn(SchAssigned.Fields.Install_Date, False)
            Property FnQuantity As String = SchAssigned.Fn(SchAssigned.Fields.Quantity, False)
            Property FnLocation As String = SchAssigned.Fn(SchAssigned.Fields.Location, False)

            Property SchBillAssn As New Schema.BilledAssignment
            Property FnNameOrNumber As String = SchBillAssn.Fn(SchBillAssn.Fields.Item_Number_or_Name, False)
            Property FnAssnType As String = SchBillAssn.Fn(SchBillAssn.Fields.Item_Type, False)

            Property SchOrder As New Schema.WorkOrderMain
            Property FnOrderNumber As String = SchOrder.Fn(SchOrder.Fields.Order_Number, False)


            Property SchBuilding As New Schema.Building
            Property FnBuilding As String = SchBuilding.Fn(SchBuilding.Fields.Building_Name, False)

            Property SchOrgInfo As New Schema.OrgData
            Property FnOrgName As String = SchOrgInfo.Fn(SchOrgInfo.Fields.Organization_Name, False)
            Property FnOrgPath As String = SchOrgInfo.Fn(SchOrgInfo.Fields.Organization_Path, False)
            Property FnOrgAbbv As String = SchOrgInfo.Fn(SchOrgInfo.Fields.Abbreviation, False)

            Property SchSite As New Schema.Site
            Property FnSiteName As String = SchSite.Fn(SchSite.Fields.Site, False)
            Property FnSiteCode As String = SchSite.Fn(SchSite.Fields.Site_Code, False)
            ''' <summary>
            ''' A literal rather than an Fn name, because the select list aliases the site's GUID
            ''' column to this exact string.
            ''' </summary>
            Property FnSiteGUID As String = "SiteGUID"

            Property SchTypeOfService As New Schema.TypeOfService
            Property FnTypeOfServiceID As String = SchTypeOfService.Fn(SchTypeOfService.Fields.Type_of_Service_ID, False)
            ''' <summary>
            ''' The Mission_Funded column name is also the alias of the CASE result, which
            ''' GetEquipmentBillingInfo reads into IsChargeReimbursable.
            ''' </summary>
            Property FnIsChargeReimbursable As String = SchTypeOfService.Fn(SchTypeOfService.Fields.Mission_Funded, False)

            Property SchVendor As New Schema.Vendor
            Property FnVendorName As String = SchVendor.Fn(SchVendor.Fields.Vendor_Name, False)


        End Class

    End Class

End Namespace
