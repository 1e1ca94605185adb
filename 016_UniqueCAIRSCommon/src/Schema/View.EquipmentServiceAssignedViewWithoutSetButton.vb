' Defines database views over the equipment and service tables. Each view is a class that lists
' its output columns and builds the SELECT text used to create it. A Fields enum names the view's
' columns, and GetFields, where present, maps each name to a source table column. ViewFields
' builds that map once and caches it. CreateViewSelectQueryText turns the map into a select list,
' then a chain of joins and, in the aggregating views, GROUP BY and HAVING clauses.
' EquipmentServiceItemLastBilledList joins to BilledAssignmentItemLastRunDate by its view name, so
' that view must exist in the database before the list view is created.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.Utilities.DBField
Imports Unique.Utilities.ADOMod

Namespace Schema
Partial Public Class View
    ''' <summary>
    ''' Lists each assigned equipment or service item with its type, catalogue entry, serial number,
    ''' billed assignment, costs, any one-time billing amount and its import identifiers.
    ''' </summary>
    Public Class EquipmentServiceAssignedViewWithoutSetButton
        Implements IClsDatabaseView, Utilities.IClsDataDefinition
        ''' <summary>
        ''' These names are the view's column names. GetFields registers each column under
        ''' Fields.X.ToString, and ViewFieldItem and Fn look columns up by that same string. A new
        ''' column therefore needs both an enum member and a GetFields entry under the same name.
        ''' </summary>
        Public Enum Fields
            GUID
            Directory_Number
            Equipment_Or_Service_Type
            Equipment_Or_Service_Name
            Vendor_Equipment_Name
            Install_Date
            Delete_Date
            Quantity
            One_Time_Cost
            Serial_Number
            Amount_Billed
            VendorMediaImportProjectGUID
            VendorMediaImportProjectFileGUID
            VendorMediaImportProjectGroupGUID
        End Enum
#Region " Generated "
        ''' <summary>
        ''' Takes each source column's DBField from its table class and registers it under a view
        ''' column name, renaming several on the way. For example, BilledAssignment's
        ''' Item_Number_or_Name becomes Directory_Number and EquipmentServiceBilledOneTime's
        ''' One_Time_Charge becomes Amount_Billed.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection


            Dim tblEquipmentServiceType As EquipmentServiceType = New EquipmentServiceType()
            Dim tblEquipmentServiceMain As EquipmentServiceMain = New EquipmentServiceMain()
            Dim tblEquipmentServiceItem As EquipmentServiceItem = New EquipmentServiceItem()
            Dim tblEquipmentServiceAssignedItem As EquipmentServiceAssignedItem = New EquipmentServiceAssignedItem()
            Dim tblEquipmentServiceBilledOneTime As EquipmentServiceBilledOneTime = New EquipmentServiceBilledOneTime()
            ' These table objects are used only to fetch DBField definitions and are not kept
            ' after the map is built.
            Dim tblBilledAssignment As BilledAssignment = New BilledAssignment()

            Dim retval As DBFieldCollection = New DBFieldCollection()
            retval.Add(tblEquipmentServiceAssignedItem.DBFieldItem(EquipmentServiceAssignedItem.Fields.GUID), Fields.GUID.ToString)
            retval.Add(tblBilledAssignment.DBFieldItem(BilledAssignment.Fields.Item_Number_or_Name), Fields.Directory_Number.ToString)
            retval.Add(tblEquipmentServiceType.DBFieldItem(EquipmentServiceType.Fields.Equipment_Or_Service_Type), Fields.Equipment_Or_Service_Type.ToString)
            retval.Add(tblEquipmentServiceMain.DBFieldItem(EquipmentServiceMain.Fields.Equipment_or_Service_Name), Fields.Equipment_Or_Service_Name.ToString)
            retval.Add(tblEquipmentServiceMain.DBFieldItem(EquipmentServiceMain.Fields.Vendor_Equipment_Name), Fields.Vendor_Equipment_Name.ToString)
            retval.Add(tblEquipmentServiceAssignedItem.DBFieldItem(EquipmentServiceAssignedItem.Fields.Install_Date), Fields.Install_Date.ToString)
            retval.Add(tblEquipmentServiceAssignedItem.DBFieldItem(EquipmentServiceAssignedItem.Fields.Delete_Date), Fields.Delete_Date.ToString)
            retval.Add(tblEquipmentServiceAssignedItem.DBFieldItem(EquipmentServiceAssignedItem.Fields.Quantity), Fields.Quantity.ToString)
            ' The select text also passes this column to CreateSelectClause on its own and appends
            ' a cost expression under the One_Time_Cost name, so changes here should be checked
            ' against that expression.
            retval.Add(tblEquipmentServiceMain.DBFieldItem(EquipmentServiceMain.Fields.One_Time_Cost), Fields.One_Time_Cost.ToString)
            retval.Add(tblEquipmentServiceItem.DBFieldItem(EquipmentServiceItem.Fields.Serial_Number), Fields.Serial_Number.ToString)
            ' This amount comes from the left outer joined one-time billing table, so it is NULL
            ' for an item that has no one-time billing row.
            retval.Add(tblEquipmentServiceBilledOneTime.DBFieldItem(EquipmentServiceBilledOneTime.Fields.One_Time_Charge), Fields.Amount_Billed.ToString)
            retval.Add(tblEquipmentServiceAssignedItem.DBFieldItem(EquipmentServiceAssignedItem.Fields.VendorMediaImportProjectGUID), Fields.VendorMediaImportProjectGUID.ToString)
            retval.Add(tblEquipmentServiceAssignedItem.DBFieldItem(EquipmentServiceAssignedItem.Fields.VendorMediaImportPrjFileGUID), Fields.VendorMediaImportProjectFileGUID.ToString)
            retval.Add(tblEquipmentServiceAssignedItem.DBFieldItem(EquipmentServiceAssignedItem.Fields.VendorMediaImportPrjGroupGUID), Fields.VendorMediaImportProjectGroupGUID.ToString)
            Return retval

        End Function
        ''' <summary>
        ''' Builds the view SQL in three parts: a select list, a cost expression, and a join chain.
        ''' The chain starts at EquipmentServiceMain and walks main to item, item to assigned item,
        ''' and assigned item to billed assignment. Each table after the first is reached through
        ''' one already in the chain.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                ' The 1024 passed here is only the builder's initial capacity; longer SQL still
                ' grows the buffer.
                Dim creator As System.Text.StringBuilder = New System.Text.StringBuilder(1024)
                Dim tblEquipmentServiceType As EquipmentServiceType = New EquipmentServiceType()
                Dim tblEquipmentServiceMain As EquipmentServiceMain = New EquipmentServiceMain()
                Dim tblEquipmentServiceItem As EquipmentServiceItem = New EquipmentServiceItem()
                Dim tblEquipmentServiceAssignedItem As EquipmentServiceAssignedItem = New EquipmentServiceAssignedItem()
                Dim tblEquipmentServiceBilledOneTime As EquipmentServiceBilledOneTime = New EquipmentServiceBilledOneTime()
                Dim tblMap As BilledAssignmentSetMainAssoc = New BilledAssignmentSetMainAssoc()
                Dim tblBilledAssignment As BilledAssignment = New BilledAssignment()

                ' One_Time_Cost is handed to CreateSelectClause separately in tmpfields, alongside
                ' the full ViewFields list. The cost expression appended below is the part of the
                ' select list built from Me.Fn(One_Time_Cost), the assigned item's
                ' Adjusted_One_Time_Cost and the main table's One_Time_Cost.
                Dim tmpfields As New DBFieldCollection()
                tmpfields.Add(Me.ViewFieldItem(Fields.One_Time_Cost))
                creator.Append(View.CreateSelectClause(Me.ViewFields, databaseType, tmpfields))
                ' This comma separates the select clause from the cost expression; without it the
                ' two would run together in the SQL.
                creator.Append(",")
                creator.Append(EquipmentServiceItemAssignedList.CostFieldQueryText(Me.Fn(Fields.One_Time_Cost), tblEquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.Adjusted_One_Time_Cost), tblEquipmentServiceMain.Fn(EquipmentServiceMain.Fields.One_Time_Cost)))
                creator.Append(FROM)
                ' Only the first join of each chain in these views passes True as its last
                ' argument. Later joins name a table already joined on the left and add a new
                ' table on the right, so these calls must stay in join-path order.
                creator.Append(SQLInnerJoin(tblEquipmentServiceMain.TableName, tblEquipmentServiceMain.Fn(EquipmentServiceMain.Fields.EquipmentServiceTypeGUID), tblEquipmentServiceType.TableName, tblEquipmentServiceType.Fn(EquipmentServiceType.Fields.GUID), True))
                creator.Append(SQLInnerJoin(tblEquipmentServiceMain.TableName, tblEquipmentServiceMain.Fn(EquipmentServiceMain.Fields.GUID), tblEquipmentServiceItem.TableName, tblEquipmentServiceItem.Fn(EquipmentServiceItem.Fields.EquipmentServiceMainGUID)))
                creator.Append(SQLInnerJoin(tblEquipmentServiceItem.TableName, tblEquipmentServiceItem.Fn(EquipmentServiceItem.Fields.GUID), tblEquipmentServiceAssignedItem.TableName, tblEquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID)))
                creator.Append(SQLInnerJoin(tblEquipmentServiceAssignedItem.TableName, tblEquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.BilledAssignmentGUID), tblBilledAssignment.TableName, tblBilledAssignment.Fn(BilledAssignment.Fields.GUID)))
                ' No column is read from BilledAssignmentSetMainAssoc. This inner join only keeps
                ' billed assignments that have at least one map row. An assignment with several
                ' map rows yields the item's row once per map row.
                creator.Append(SQLInnerJoin(tblBilledAssignment.TableName, tblBilledAssignment.Fn(BilledAssignment.Fields.GUID), tblMap.TableName, tblMap.Fn(BilledAssignmentSetMainAssoc.Fields.BilledAssignmentGUID)))
                ' A left outer join keeps assigned items that have no one-time billing row. An
                ' item with several such rows appears once per row.
                creator.Append(SQLLeftOuterJoin(tblEquipmentServiceAssignedItem.TableName, tblEquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.GUID), tblEquipmentServiceBilledOneTime.TableName, tblEquipmentServiceBilledOneTime.Fn(EquipmentServiceBilledOneTime.Fields.EquipmentServiceAssignedItemGUID)))
                Return creator.ToString()
            End Get
        End Property
        ''' <summary>
        ''' Returns the enum name, which is the view's column alias. With includeViewName the
        ''' literal view name is put in front, so Fields.Quantity gives
        ''' "EquipmentServiceAssignedViewWithoutSetButton.Quantity".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return "EquipmentServiceAssignedViewWithoutSetButton." + whichField.ToString()
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property
#Region " ViewFields "
        ''' <summary>
        ''' Holds the column map for this instance. It stays Nothing until ViewFields or
        ''' ViewFieldItem first runs, and each new instance builds its own.
        ''' </summary>
        Private m_DbFields As DBFieldCollection = Nothing
        ''' <summary>
        ''' Builds the column map on first access and returns that same collection afterwards. The
        ''' select list, group-by text and column lookups therefore share one set of DBField objects
        ''' per instance.
        ''' </summary>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Fetches one column by its enum name; for example, Fields.Serial_Number looks up the key
        ''' "Serial_Number". The map is built through ViewFields first if it is not cached yet.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = Me.ViewFields
                End If
                Return m_DbFields(whichField.ToString)
            End Get
        End Property
#End Region
#End Region

        ''' <summary>
        ''' Serves as both the data definition's table-or-view name and the database view name,
        ''' taken from ViewNameShared.
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
    End Class


    ''' <summary>
    ''' Lists each equipment or service item with its catalogue name, part number, serial number and
    ''' site name.
    ''' </summary>
    Public Class EquipmentServiceItemImportLookup
        Implements IClsDatabaseView, Utilities.IClsDataDefinition
        Public Sub New()
        End Sub
        Public Enum Fields
            GUID
            Equipment_Name
            Part_Number
            Serial_Number
            BillableItemSite
        End Enum


        ''' <summary>
        ''' Reports EquipmentServiceMain and EquipmentServiceItem by type name as this view's action
        ''' classes.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim myProperties = New MetaSchemaProperties
            myProperties.ActionClass.Add(GetType(EquipmentServiceMain).Name)
            myProperties.ActionClass.Add(GetType(EquipmentServiceItem).Name)

            Return myProperties
        End Function


        ''' <summary>
        ''' The inner join drops items that have no matching EquipmentServiceMain row. The left
        ''' outer join to Site keeps items without a site, leaving BillableItemSite NULL. Here the
        ''' joins are written out from keyword constants rather than through SQLInnerJoin.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim EquipServItemTbl = New EquipmentServiceItem()
                Dim EquipServMainTbl = New EquipmentServiceMain()
                Dim siteTbl = New Site

                Dim creator As New System.Text.StringBuilder(1024)

                With creator
                    .Append(View.CreateSelectClause(Me.ViewFields, databaseType))
                    .Append(FROM)
                    .Append(EquipServItemTbl.TableName)
                    .Append(INNERJOIN)
                    .Append(EquipServMainTbl.TableName)
                    .Append([ON])
                    ' Passing True qualifies each column with its table name. Both tables have a
                    ' GUID column, so unqualified names in the ON clause could be ambiguous.
                    .Append(EquipServItemTbl.Fn(EquipmentServiceItem.Fields.EquipmentServiceMainGUID, True))
                    .Append(EQUAL)
                    .Append(EquipServMainTbl.Fn(EquipmentServiceMain.Fields.GUID, True))
                    .Append(" LEFT OUTER JOIN ")
                    .Append(siteTbl.TableName)
                    .Append([ON])
                    .Append(EquipServItemTbl.Fn(EquipmentServiceItem.Fields.SiteGUID, True))
                    .Append(EQUAL)
                    .Append(siteTbl.Fn(Site.Fields.GUID, True))
                End With


                Return creator.ToString
            End Get
        End Property

        ''' <summary>
        ''' Returns the column alias only; this view has no view-qualified form.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields) As String
            Get
                Return whichField.ToString
            End Get
        End Property

#Region " Generated "
        ''' <summary>
        ''' Builds each DBField from a table name, source column, view alias and .NET type. It
        ''' assigns m_DbFields itself as well as returning it, and ViewFields then stores the same
        ''' object again.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim tblEquipmentServiceItem As New EquipmentServiceItem()
            Dim tblEquipmentServiceMain As New EquipmentServiceMain()
            Dim tblSite As New Site()

            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(tblEquipmentServiceItem.TableName, tblEquipmentServiceItem.Fn(EquipmentServiceItem.Fields.GUID), Fields.GUID.ToString, GetType(Guid)))
            m_DbFields.Add(New DBField(tblEquipmentServiceMain.TableName, tblEquipmentServiceMain.Fn(EquipmentServiceMain.Fields.Equipment_or_Service_Name), Fields.Equipment_Name.ToString, GetType(String)))
            m_DbFields.Add(New DBField(tblEquipmentServiceMain.TableName, tblEquipmentServiceMain.Fn(EquipmentServiceMain.Fields.Part_Number), Fields.Part_Number.ToString, GetType(String)))
            m_DbFields.Add(New DBField(tblEquipmentServiceItem.TableName, tblEquipmentServiceItem.Fn(EquipmentServiceItem.Fields.Serial_Number), Fields.Serial_Number.ToString, GetType(String)))
            ' The site's Site column is exposed as BillableItemSite; because Site is outer joined,
            ' the value can be NULL.
            m_DbFields.Add(New DBField(tblSite.TableName, tblSite.Fn(Site.Fields.Site), Fields.BillableItemSite.ToString, GetType(String)))

            Return m_DbFields

        End Function
#Region " ViewFields "

        Private m_DbFields As DBFieldCollection
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = Me.ViewFields
                End If
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

#End Region
#End Region


    End Class

    ''' <summary>
    ''' Gives one row per assigned item that has recurring billing, carrying the latest billed date
    ''' among that item's billed histories. Items with no recurring billing rows are absent.
    ''' </summary>
    Public Class BilledAssignmentItemLastRunDate
        Implements IClsDatabaseView, Utilities.IClsDataDefinition
        Public Sub New()
        End Sub
        Public Enum Fields
            GUID
            Last_Run_Date
        End Enum

        ''' <summary>
        ''' Reports the same two action classes as the other views here, by type name.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim myProperties = New MetaSchemaProperties
            myProperties.ActionClass.Add(GetType(EquipmentServiceMain).Name)
            myProperties.ActionClass.Add(GetType(EquipmentServiceItem).Name)

            Return myProperties
        End Function

        ''' <summary>
        ''' Joins billed history to recurring billing, and recurring billing to assigned items, then
        ''' groups by the item GUID and takes Max over Billed_Date. For example, an item billed in
        ''' two histories dated D1 and a later D2 yields the single row (GUID, D2).
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim eqipservAssignTbl = New EquipmentServiceAssignedItem
                Dim eqipservBillTbl = New EquipmentServiceBilledRecurring
                Dim BilledHistoryTbl = New BilledHistory


                Dim creator As New System.Text.StringBuilder(1024)

                creator.Append(View.CreateSelectClause(Me.ViewFields, databaseType, Nothing, Nothing, True))
                creator.Append(FROM)
                'Inner join to equiptment service billed recurring to get service assign items that are billed
                creator.Append(SQLInnerJoin(BilledHistoryTbl.TableName, BilledHistoryTbl.Fn(BilledHistory.Fields.GUID), eqipservBillTbl.TableName, eqipservBillTbl.Fn(EquipmentServiceBilledRecurring.Fields.BilledHistoryGUID), True))
                'Inner join to equiptment service assign item 
                creator.Append(SQLInnerJoin(eqipservBillTbl.TableName, eqipservBillTbl.Fn(EquipmentServiceBilledRecurring.Fields.EquipmentServiceAssignedItemGUID), eqipservAssignTbl.TableName, eqipservAssignTbl.Fn(EquipmentServiceAssignedItem.Fields.GUID)))
                ' The grouping is built from ViewFields, where GUID is the field marked GroupBy
                ' and the billed date is marked Max.
                creator.Append(CreateGroupByClause(Me.ViewFields, databaseType))


                Return creator.ToString

            End Get
        End Property

        ''' <summary>
        ''' With includeViewName the prefix is the literal "BilledAssnItemLastRunDate", so
        ''' Fields.GUID gives "BilledAssnItemLastRunDate.GUID".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return "BilledAssnItemLastRunDate" + "." + whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property

#Region " Generated "

        ''' <summary>
        ''' Builds a two-column map from the assigned item and billed history tables, exposing
        ''' BilledHistory's Billed_Date under the name Last_Run_Date.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection


            Dim tblEquipmentServiceAssignedItem As New EquipmentServiceAssignedItem
            Dim tblBilledHistoryTable As New BilledHistory()

            m_DbFields = New DBFieldCollection

            ' Rows are grouped per item GUID and Billed_Date is taken with Max. EquipmentServiceItemLastBilledList
            ' joins on this GUID and compares its billed dates against this date.
            m_DbFields.Add(New DBField(tblEquipmentServiceAssignedItem.TableName, tblEquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.GUID), Fields.GUID.ToString, GetType(System.Guid), Nothing, DBField.SqlAggregateType.GroupBy))
            m_DbFields.Add(New DBField(tblBilledHistoryTable.TableName, tblBilledHistoryTable.Fn(BilledHistory.Fields.Billed_Date), Fields.Last_Run_Date.ToString, GetType(System.DateTime), Nothing, DBField.SqlAggregateType.Max))

            Return m_DbFields


        End Function
#Region " ViewFields "

        ''' <summary>
        ''' Caches this instance's column map, built on first access through ViewFields.
        ''' </summary>
        Private m_DbFields As DBFieldCollection
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = Me.ViewFields
                End If
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

#End Region


#End Region


    End Class

    ''' <summary>
    ''' For each assigned item with recurring billing, reports its delete date, its earliest
    ''' Bill_To_Date and its last run date. Only billed rows whose billed date passes the HAVING
    ''' comparison against BilledAssignmentItemLastRunDate are counted.
    ''' </summary>
    Public Class EquipmentServiceItemLastBilledList
        Implements IClsDatabaseView, Utilities.IClsDataDefinition
        Public Sub New()
        End Sub
        Public Enum Fields
            GUID
            Delete_Date
            Last_Bill_Date
            Last_Run_Date
        End Enum


        Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim myProperties = New MetaSchemaProperties
            myProperties.ActionClass.Add(GetType(EquipmentServiceMain).Name)
            myProperties.ActionClass.Add(GetType(EquipmentServiceItem).Name)
            Return myProperties
        End Function

        ''' <summary>
        ''' Consider an item A billed in histories dated D1 and a later D2; the last-run view gives
        ''' (A, D2). Here rows group by GUID, Last_Run_Date and Billed_Date, giving groups (A, D2,
        ''' D1) and (A, D2, D2). The HAVING comparison decides which groups survive, and
        ''' Last_Bill_Date is the Min Bill_To_Date inside each surviving group.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim eqipservAssignTbl = New EquipmentServiceAssignedItem
                Dim eqipservBillTbl = New EquipmentServiceBilledRecurring
                Dim BilledHistoryTbl = New BilledHistory
                Dim lastRunDateTbl = New BilledAssignmentItemLastRunDate


                Dim creator As New System.Text.StringBuilder(1024)

                creator.Append(View.CreateSelectClause(Me.ViewFields, databaseType, Nothing, Nothing, True))
                creator.Append(FROM)
                'Inner join to equiptment service billed recurring to get service assign items that are billed
                creator.Append(SQLInnerJoin(BilledHistoryTbl.TableName, BilledHistoryTbl.Fn(BilledHistory.Fields.GUID), eqipservBillTbl.TableName, eqipservBillTbl.Fn(EquipmentServiceBilledRecurring.Fields.BilledHistoryGUID), True))
                'Inner join to equiptment service assign item 
                creator.Append(SQLInnerJoin(eqipservBillTbl.TableName, eqipservBillTbl.Fn(EquipmentServiceBilledRecurring.Fields.EquipmentServiceAssignedItemGUID), eqipservAssignTbl.TableName, eqipservAssignTbl.Fn(EquipmentServiceAssignedItem.Fields.GUID)))
                ' The join targets the view by its ViewName, so BilledAssignmentItemLastRunDate
                ' must already exist when this view is created. Its GUID is named through Fn
                ' without the view prefix.
                creator.Append(SQLInnerJoin(eqipservAssignTbl.TableName, eqipservAssignTbl.Fn(EquipmentServiceAssignedItem.Fields.GUID), lastRunDateTbl.ViewName, lastRunDateTbl.Fn(BilledAssignmentItemLastRunDate.Fields.GUID)))
                ' The grouping text is kept in a variable so the next step can tell whether GROUP
                ' BY was already written. If it is empty, the step starts the clause; otherwise it
                ' appends Billed_Date after a comma.
                Dim groupList As String = CreateGroupByClause(Me.ViewFields, databaseType)
                creator.Append(groupList)
                ' Billed_Date is added to the grouping so the HAVING below may refer to it, since
                ' SQL rejects a HAVING on a column that is neither grouped nor aggregated. Each
                ' distinct billed date per item becomes its own group.
                creator.Append(If(groupList = String.Empty, GROUPBY, ",") + BilledHistoryTbl.Fn(BilledHistory.Fields.Billed_Date, True))
                creator.Append(" HAVING " + SQLCompareFieldExpr(BilledHistoryTbl.Fn(BilledHistory.Fields.Billed_Date, True), lastRunDateTbl.Fn(BilledAssignmentItemLastRunDate.Fields.Last_Run_Date)))
                Return creator.ToString
            End Get
        End Property

        ''' <summary>
        ''' Returns the column alias only, with no view-qualified form.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields) As String
            Get
                Return whichField.ToString
            End Get
        End Property

#Region " Generated "

        ''' <summary>
        ''' Takes GUID and Delete_Date from the assigned item table, and Bill_To_Date from recurring
        ''' billing renamed Last_Bill_Date. Within each group, Delete_Date is taken as Max and
        ''' Bill_To_Date as Min.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection


            Dim tblEquipmentServiceAssignedItem As New EquipmentServiceAssignedItem()
            Dim tblEquipmentServiceBilledRecurring As New EquipmentServiceBilledRecurring
            Dim tblLastRunDate As New BilledAssignmentItemLastRunDate()

            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(tblEquipmentServiceAssignedItem.TableName, tblEquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.GUID), Fields.GUID.ToString, GetType(System.Guid), Nothing, DBField.SqlAggregateType.GroupBy))
            m_DbFields.Add(New DBField(tblEquipmentServiceAssignedItem.TableName, tblEquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.Delete_Date), Fields.Delete_Date.ToString, GetType(System.DateTime), Nothing, DBField.SqlAggregateType.Max))
            m_DbFields.Add(New DBField(tblEquipmentServiceBilledRecurring.TableName, tblEquipmentServiceBilledRecurring.Fn(EquipmentServiceBilledRecurring.Fields.Bill_To_Date), Fields.Last_Bill_Date.ToString, GetType(System.DateTime), Nothing, DBField.SqlAggregateType.Min))
            ' Last_Run_Date is read from the view by its ViewName rather than from a base table.
            ' Rows are grouped per item (GUID); the item's one Last_Run_Date is grouped too, so
            ' the HAVING may compare it.
            m_DbFields.Add(New DBField(tblLastRunDate.ViewName, tblLastRunDate.Fn(BilledAssignmentItemLastRunDate.Fields.Last_Run_Date), Fields.Last_Run_Date.ToString, GetType(System.DateTime), Nothing, DBField.SqlAggregateType.GroupBy))


            Return m_DbFields


        End Function
#Region " ViewFields "

        ''' <summary>
        ''' Caches this instance's column map, built on first access through ViewFields.
        ''' </summary>
        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' Builds the map once per instance; CreateViewSelectQueryText reads it twice, for the
        ''' select list and for the grouping.
        ''' </summary>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = Me.ViewFields
                End If
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

#End Region


#End Region


    End Class
    Partial Public Class EquipmentServiceMainDropdown
        Implements IClsDatabaseView, Utilities.IClsDataDefinition
        Public Sub New()
        End Sub


        ''' <summary>
        ''' Reports the same two action classes as the other views here, by type name.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim myProperties = New MetaSchemaProperties
            myProperties.ActionClass.Add(GetType(EquipmentServiceMain).Name)
            myProperties.ActionClass.Add(GetType(EquipmentServiceItem).Name)

            Return myProperties
        End Function

        ''' <summary>
        ''' Lists catalogue entries that have at least one item with at least one assignment,
        ''' because both joins are inner. Without grouping, each entry would repeat once per
        ''' assigned item. The group-by text built from ViewFields is what can fold those repeats.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get

                Dim tblServMain = New EquipmentServiceMain()
                Dim tblEquipServItem = New EquipmentServiceItem()
                Dim tblEquipServAssignItem = New EquipmentServiceAssignedItem()

                Dim creator As New System.Text.StringBuilder(1500)
                ' isFirstField starts False and turns True after the first field, so a comma is
                ' written before every field except the first. Three fields a, b and c give
                ' "SELECT a,b,c".
                Dim isFirstField As Boolean
                Dim DbField As DBField
                creator.Append("SELECT ")
                For Each DbField In Me.ViewFields
                    If isFirstField Then creator.Append(",")
                    ' Each field is rendered by BuildFieldAsNameInViewFieldForSqlQuery here,
                    ' rather than through View.CreateSelectClause as in the other views.
                    creator.Append(DbField.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                    isFirstField = True
                Next

                creator.Append(FROM)
                creator.Append(SQLInnerJoin(tblServMain.TableName, tblServMain.Fn(EquipmentServiceMain.Fields.GUID), tblEquipServItem.TableName, tblEquipServItem.Fn(EquipmentServiceItem.Fields.EquipmentServiceMainGUID), True))
                creator.Append(SQLInnerJoin(tblEquipServItem.TableName, tblEquipServItem.Fn(EquipmentServiceItem.Fields.GUID), tblEquipServAssignItem.TableName, tblEquipServAssignItem.Fn(EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID)))

                'bug 13789
                creator.Append(CreateGroupByClause(Me.ViewFields, databaseType))
                Return creator.ToString
            End Get
        End Property

        ''' <summary>
        ''' Returns the enum name, which is the view's column alias.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields) As String
            Get
                Return whichField.ToString
            End Get
        End Property

    End Class

End Class
End Namespace
