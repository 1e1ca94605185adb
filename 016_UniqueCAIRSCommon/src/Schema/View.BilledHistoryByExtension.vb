' Builds the SQL SELECT text for several billing-report views and describes each view's columns.
' Each nested class pairs a Fields enum of view column names with GetFields, which maps those
' names to fields of source tables. ViewFields caches that mapping in m_DbFields on first use.
' CreateViewSelectQueryText reads ViewFields, so the column list exists before any query text is
' built. Two of the views join two SELECT branches with UNION ALL and put a constant 0 or a
' different source where one branch lacks a column. The other views keep only rows whose Item_Type
' is Equipment or FixedCost.
Namespace Schema
Partial Public Class View

    Partial Public Class AssignedInvReportEquipmentServiceBilled
        Implements IClsDatabaseView
        Implements IClsDataDefinition

#Region "Initialization of all Fields "

        ''' <summary>
        ''' Sets the column order for both UNION branches of this view, since each branch walks this
        ''' same collection in order. Each entry pairs a field of one of four source tables with a
        ''' view column name. The recurring charge field is listed so the first branch can find it
        ''' by PermName and swap in a zero. GUID and BilledAssignmentGUID appear in Fields but are
        ''' not added here, so they are not columns of this view.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim ret As New DBFieldCollection
            Dim item As New EquipmentServiceBilledOneTime
            Dim bh As New BilledHistory
            Dim bao As New BillingAccount
            Dim reoriginal As New EquipmentServiceBilledRecurring
            ' In the first branch this column comes from the one-time table. The second branch
            ' swaps it for the recurring table's assigned-item GUID, found by matching this
            ' field's PermName.
            ret.Add(item.DBFieldItem(EquipmentServiceBilledOneTime.Fields.EquipmentServiceAssignedItemGUID), Fields.EquipmentServiceAssignedItemGUID.ToString)
            ret.Add(bao.DBFieldItem(BillingAccount.Fields.Account_Number), Fields.Account_Number.ToString)
            ret.Add(bh.DBFieldItem(BilledHistory.Fields.Bill_From_Date), Fields.Bill_From_Date.ToString)
            ret.Add(bh.DBFieldItem(BilledHistory.Fields.Bill_To_Date), Fields.Bill_To_Date.ToString)
            ' The one-time charge keeps its own source here, but in the recurring branch it is
            ' matched by PermName and emitted as 0.
            ret.Add(item.DBFieldItem(EquipmentServiceBilledOneTime.Fields.One_Time_Charge), Fields.Billed_One_Time_Charge.ToString)
            'This will be changed in seperate SQL script as Attrbute was removed from the table
            ret.Add(reoriginal.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Recurring_Charge), Fields.Billed_Recurring_Charge.ToString)
            ret.Add(bh.DBFieldItem(BilledHistory.Fields.Fiscal_Year), Fields.Fiscal_Year.ToString)
            Return ret
        End Function


#End Region

#Region "Create Select Qurery for View"

        'Default Recurring database view
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Unique.Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim bh As New BilledHistory
                Dim bao As New BillingAccount
                Dim reoriginal As New EquipmentServiceBilledRecurring
                Dim blitem As New EquipmentServiceBilledOneTime
                Dim stm As New System.Text.StringBuilder(1024)

                ' TOP (100) PERCENT keeps every row and is written only in this first branch; the
                ' SELECT after UNION ALL has no TOP.
                stm.Append("SELECT TOP (100) PERCENT ")
                ' Puts a comma before every column except the first, so an empty ViewFields would
                ' give "SELECT TOP (100) PERCENT" with no column list.
                Dim afterFirst As Boolean = False
                For Each tf As DBField In ViewFields
                    If afterFirst Then stm.Append(",")

                    ' The one-time branch joins no recurring table, so the recurring charge is
                    ' written as a literal 0 under the view's column name. For example, a one-time
                    ' row charged 25 shows Billed_One_Time_Charge 25 and Billed_Recurring_Charge
                    ' 0.
                    If tf.PermName = reoriginal.Fn(EquipmentServiceBilledRecurring.Fields.Recurring_Charge) Then
                        stm.Append("0" & " AS " & Fields.Billed_Recurring_Charge.ToString)
                    Else
                        stm.Append(tf.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                    End If

                    afterFirst = True
                Next

                stm.Append(ClsDatabaseView.FROM)
                ' Joins each BilledHistory row to its one-time charge rows through the history
                ' GUID. The trailing True is passed only on the first join of each FROM clause,
                ' the same in both branches.
                stm.Append(ADOMod.SQLInnerJoin(bh.TableName, bh.Fn(BilledHistory.Fields.GUID), blitem.TableName,
                                               blitem.Fn(EquipmentServiceBilledOneTime.Fields.BilledHistoryGUID), True))
                ' The billing account join supplies Account_Number to the one-time rows.
                stm.Append(ADOMod.SQLInnerJoin(bh.TableName, bh.Fn(BilledHistory.Fields.BillingAccountGUID), bao.TableName, bao.Fn(BillingAccount.Fields.GUID)))

                ' UNION ALL keeps duplicate rows, and it needs both branches to give the same
                ' number and order of columns. That holds because both loops walk ViewFields and
                ' replace a column rather than skip it.
                stm.Append(" UNION ALL SELECT ")

                ' Resets the comma flag so the second select list starts without a leading comma.
                afterFirst = False
                For Each tf As DBField In ViewFields
                    If afterFirst Then stm.Append(",")
                    afterFirst = True
                    ' The assigned-item GUID is read from the recurring table, qualified with its
                    ' table name. No alias is written because UNION takes column names from the
                    ' first branch.
                    If tf.PermName = blitem.Fn(EquipmentServiceBilledOneTime.Fields.EquipmentServiceAssignedItemGUID) Then
                        stm.Append(reoriginal.Fn(EquipmentServiceBilledRecurring.Fields.EquipmentServiceAssignedItemGUID, True))
                    Else
                        ' Swaps the one-time charge for a literal 0 in the recurring branch. For
                        ' example, a recurring row of 40 shows Billed_One_Time_Charge 0 and
                        ' Billed_Recurring_Charge 40.
                        If tf.PermName = blitem.Fn(EquipmentServiceBilledOneTime.Fields.One_Time_Charge) Then
                            stm.Append("0" & " AS " & Fields.Billed_One_Time_Charge.ToString)
                        Else
                            ' The remaining columns use the same field builder as the first
                            ' branch. This includes the recurring charge, whose table is joined in
                            ' this branch.
                            stm.Append(tf.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        End If

                    End If
                Next

                stm.Append(ClsDatabaseView.FROM)
                ' The second FROM joins BilledHistory to the recurring charge rows by history
                ' GUID, then to the billing account as in the first branch.
                stm.Append(ADOMod.SQLInnerJoin(bh.TableName, bh.Fn(BilledHistory.Fields.GUID), reoriginal.TableName,
                                               reoriginal.Fn(EquipmentServiceBilledRecurring.Fields.BilledHistoryGUID), True))
                stm.Append(ADOMod.SQLInnerJoin(bh.TableName, bh.Fn(BilledHistory.Fields.BillingAccountGUID), bao.TableName, bao.Fn(BillingAccount.Fields.GUID)))

                Return stm.ToString

            End Get
        End Property
#End Region

#Region "Fields"
        ''' <summary>
        ''' The enum names act both as the view's column aliases and as the keys that ViewFieldItem
        ''' looks up in ViewFields.
        ''' </summary>
        Public Enum Fields
            GUID
            BilledAssignmentGUID
            EquipmentServiceAssignedItemGUID
            Account_Number
            Bill_From_Date
            Bill_To_Date
            Billed_One_Time_Charge
            Billed_Recurring_Charge
            Fiscal_Year

        End Enum

        ''' <summary>
        ''' Returns the column name, prefixed with the runtime class name when asked. For example,
        ''' Fn(Fields.Fiscal_Year, True) gives
        ''' "AssignedInvReportEquipmentServiceBilled.Fiscal_Year".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return Me.GetType.Name & "." & whichField.ToString
                End If
                Return whichField.ToString
            End Get
        End Property

#End Region

#Region "View Name"
        ''' <summary>
        ''' One property serves both interfaces. It builds the collection once per instance and
        ''' returns that cached object on later calls.
        ''' </summary>
        Public ReadOnly Property ViewFields As Unique.Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Fills the cache through ViewFields when it is empty, then looks the column up by the
        ''' enum name's text.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Unique.Utilities.DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = Me.ViewFields
                End If
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns ViewNameShared for both the table-or-view name and the view name interfaces.
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property



#End Region
    End Class


    Partial Public Class AssignedInvReportWorkOrders
        Implements IClsDatabaseView
        Implements IClsDataDefinition

#Region "Meta Data Information"

        ''' <summary>
        ''' Returns new metadata on each call, listing the BillingAccount and BillingReportTemplate
        ''' table names as action classes.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim ret As New Meta.DBSchema.MetaSchemaProperties
            ret.ActionClass.Add(New BillingAccount().TableName)
            ret.ActionClass.Add(New BillingReportTemplate().TableName)
            Return ret
        End Function

#End Region

#Region "Initialization of all Fields "

        ''' <summary>
        ''' Only two columns are defined, in this order: the assigned item's GUID and its
        ''' WorkOrderGUID. Both UNION branches emit them in that order.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim ret As New DBFieldCollection
            Dim eqsai As New EquipmentServiceAssignedItem
            ' The default indexer of the table object supplies the field here, where the other
            ' views call DBFieldItem.
            ret.Add(eqsai(EquipmentServiceAssignedItem.Fields.GUID), Fields.EquipmentServiceAssignedItemGUID.ToString)
            ret.Add(eqsai(EquipmentServiceAssignedItem.Fields.WorkOrderGUID), Fields.WorkOrderGUID.ToString)
            Return ret
        End Function

#End Region

        ''' <summary>
        ''' The second branch aliases the assignment and item tables, so its column references and
        ''' join condition must use these alias strings instead of the table names.
        ''' </summary>
        Private ReadOnly Property TnBilledAssignment As String
            Get
                Return "BilledAssignment_1"
            End Get
        End Property

        Private ReadOnly Property TnBilledAssignmentItem As String
            Get
                Return "EquipmentServiceAssignedItem_1"
            End Get
        End Property


#Region "Create Select Qurery for View"

        'Default Recurring database view
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Unique.Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get

                Dim eqsai As New EquipmentServiceAssignedItem
                Dim ba As New BilledAssignment
                Dim boa As New BilledAssignmentOrderAssoc
                Dim stm As New System.Text.StringBuilder(1024)

                ' The first branch's select list comes from the shared helper over ViewFields. It
                ' therefore takes WorkOrderGUID straight from the assigned item table.
                stm.Append(View.CreateSelectClause(ViewFields, databaseType))

                stm.Append(ClsDatabaseView.FROM)

                ' Inner join from assigned items to their billed assignment, so items with no
                ' matching assignment are left out of this branch.
                stm.Append(ADOMod.SQLInnerJoin(eqsai.TableName, eqsai.Fn(EquipmentServiceAssignedItem.Fields.BilledAssignmentGUID), ba.TableName, ba.Fn(BilledAssignment.Fields.GUID), True))

                'only past all assigned items for Services and ProcurementItem
                stm.Append(ClsDatabaseView.WHERE)
                ' This branch keeps assignments whose Item_Type is not Order_or_Trouble, and the
                ' second branch keeps only those that are, so the two branches do not overlap. In
                ' SQL a NULL Item_Type passes neither test, so such rows appear in neither branch.
                stm.Append(ba.Fn(BilledAssignment.Fields.Item_Type, True))
                stm.Append(ClsDatabaseView.NOT_EQUAL)
                stm.Append(DTO.Table.BilledAssignment.ItemType.Order_or_Trouble)


                'Union All for Assigned Items to work orders.
                stm.Append(" UNION ALL SELECT ")
                ' The second select list is built by hand because its columns must point at the
                ' aliased tables and at the order association table.
                Dim afterFirst As Boolean = False
                For Each tf As DBField In ViewFields
                    If afterFirst Then stm.Append(",")
                    afterFirst = True

                    ' In this branch the work order GUID comes from the association table,
                    ' qualified by its table name, not from the assigned item.
                    If tf.PermName = eqsai.Fn(EquipmentServiceAssignedItem.Fields.WorkOrderGUID) Then
                        stm.Append(boa.Fn(BilledAssignmentOrderAssoc.Fields.WorkOrderGUID, True))
                    ElseIf tf.PermName = eqsai.Fn(EquipmentServiceAssignedItem.Fields.GUID) Then
                        ' The item GUID is qualified with the item alias and given the view's
                        ' column name explicitly.
                        stm.Append(TnBilledAssignmentItem & "." & eqsai.Fn(EquipmentServiceAssignedItem.Fields.GUID))
                        stm.Append(ClsDatabaseView.AS)
                        stm.Append(Fields.EquipmentServiceAssignedItemGUID.ToString)
                    Else
                        ' Any other column would be written as its bare PermName. With the two
                        ' columns defined now, this path is not reached.
                        stm.Append(tf.PermName)
                    End If
                Next

                stm.Append(ClsDatabaseView.FROM)

                ' The aliased item table is inner-joined to the aliased assignment table on
                ' BilledAssignmentGUID equal to the assignment GUID.
                stm.Append(eqsai.TableName & ClsDatabaseView.AS & TnBilledAssignmentItem)
                stm.Append(ClsDatabaseView.INNERJOIN)
                stm.Append(ba.TableName & ClsDatabaseView.AS & TnBilledAssignment & ClsDatabaseView.ON)
                stm.Append(TnBilledAssignmentItem & "." & eqsai.Fn(EquipmentServiceAssignedItem.Fields.BilledAssignmentGUID))
                stm.Append(ClsDatabaseView.EQUAL)
                stm.Append(TnBilledAssignment & "." & ba.Fn(BilledAssignment.Fields.GUID))
                ' A right outer join keeps every association row even when no assignment matches
                ' it. The later WHERE on the assignment alias's Item_Type drops such unmatched
                ' rows, because their Item_Type is NULL.
                stm.Append(ADOMod.SQLRightOuterJoin(TnBilledAssignment, ba.Fn(BilledAssignment.Fields.GUID), boa.TableName, boa.Fn(BilledAssignmentOrderAssoc.Fields.BilledAssignmentGUID)))

                ' Limits this branch to Order_or_Trouble assignments, the exact complement of the
                ' first branch's filter.
                stm.Append(ClsDatabaseView.WHERE)
                stm.Append(TnBilledAssignment & "." & ba.Fn(BilledAssignment.Fields.Item_Type))
                stm.Append(ClsDatabaseView.EQUAL)
                stm.Append(DTO.Table.BilledAssignment.ItemType.Order_or_Trouble)
                Return stm.ToString
            End Get
        End Property
#End Region

#Region "Fields"
        ''' <summary>
        ''' BilledAssignmentGUID is declared here but not added in GetFields, so ViewFieldItem has
        ''' no entry under that name.
        ''' </summary>
        Public Enum Fields
            BilledAssignmentGUID
            EquipmentServiceAssignedItemGUID
            WorkOrderGUID
        End Enum

        ''' <summary>
        ''' Same column-name builder as the other views, using the runtime class name as the
        ''' optional prefix.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return Me.GetType.Name & "." & whichField.ToString
                End If
                Return whichField.ToString
            End Get
        End Property

#End Region

#Region "View Name"
        ''' <summary>
        ''' Builds the two-column collection once per instance and caches it.
        ''' </summary>
        Public ReadOnly Property ViewFields As Unique.Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Fills the cache through ViewFields if needed, then looks the column up by enum name.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Unique.Utilities.DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = Me.ViewFields
                End If
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Gives ViewNameShared for both interface names.
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
#End Region
    End Class


    ''' <summary>
    ''' Classify the OneTimeCharge item by extension.
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class BilledHistoryOneTimeByExtension
        Implements IClsDatabaseView
        Implements IClsDataDefinition

#Region "Meta Data Information"

        ''' <summary>
        ''' Returns new metadata naming the BillingAccount and BillingReportTemplate tables as
        ''' action classes.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim ret As New Meta.DBSchema.MetaSchemaProperties
            ret.ActionClass.Add(New BillingAccount().TableName)
            ret.ActionClass.Add(New BillingReportTemplate().TableName)
            Return ret
        End Function

#End Region

#Region "Create Select Qurery for View"

        'Default Recurring database view
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Unique.Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get

                Dim eqsb As New EquipmentServiceBilledOneTime
                Dim stm As New System.Text.StringBuilder(1024)

                ' Reads a single table with no join, so every column in the select list comes from
                ' the one-time charge table.
                stm.Append(View.CreateSelectClause(ViewFields, databaseType))

                stm.Append(ClsDatabaseView.FROM)
                stm.Append(eqsb.TableName)

                stm.Append(ClsDatabaseView.WHERE)
                ' The qualified Item_Type name is built once and reused for both comparisons.
                Dim exp As String = eqsb.Fn(EquipmentServiceBilledOneTime.Fields.Item_Type, True)
                ' Keeps Equipment or FixedCost rows, with each value compared as a Byte. The OR
                ' needs no parentheses only while these are the sole WHERE terms. If another
                ' condition is ANDed on, the pair must be grouped, since AND binds tighter than
                ' OR.
                stm.Append(ADOMod.SQLExpr(exp, "=", BilledAssignment.EnumBilledAssignmentType.Equipment, GetType(Byte)))
                stm.Append(ClsDatabaseView.OR)
                stm.Append(ADOMod.SQLExpr(exp, "=", BilledAssignment.EnumBilledAssignmentType.FixedCost, GetType(Byte)))

                Return stm.ToString
            End Get
        End Property
#End Region

#Region "Fields"
        ''' <summary>
        ''' Each name here matches the source field it is mapped from in GetFields, so the view
        ''' keeps the table's column names.
        ''' </summary>
        Public Enum Fields
            GUID
            BilledHistoryGUID
            Item_Number_or_Name
            Organization_Name
            One_Time_Charge
            Mission_Funded_One_Time_Charge
        End Enum

        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return Me.GetType.Name & "." & whichField.ToString
                End If
                Return whichField.ToString
            End Get
        End Property

#Region "Initialization of all Fields "

        ''' <summary>
        ''' Assigns m_DbFields itself as well as returning it. A direct second call would replace
        ''' the cached collection with a new one, and any DBField references taken from the old
        ''' collection would no longer belong to the cache.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim eqsb As New EquipmentServiceBilledOneTime

            m_DbFields = New DBFieldCollection
            m_DbFields.Add(eqsb.DBFieldItem(EquipmentServiceBilledOneTime.Fields.GUID), Me.Fields.GUID.ToString)
            m_DbFields.Add(eqsb.DBFieldItem(EquipmentServiceBilledOneTime.Fields.BilledHistoryGUID), Me.Fields.BilledHistoryGUID.ToString)
            m_DbFields.Add(eqsb.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Item_Number_or_Name), Me.Fields.Item_Number_or_Name.ToString)
            m_DbFields.Add(eqsb.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Organization_Name), Me.Fields.Organization_Name.ToString)
            m_DbFields.Add(eqsb.DBFieldItem(EquipmentServiceBilledOneTime.Fields.One_Time_Charge), Me.Fields.One_Time_Charge.ToString)
            m_DbFields.Add(eqsb.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Mission_Funded_One_Time_Charge), Me.Fields.Mission_Funded_One_Time_Charge.ToString)
            Return m_DbFields
        End Function
#End Region

#End Region

#Region "View Name"
        ''' <summary>
        ''' Calls GetFields only while the cache is Nothing, and ViewFields then stores the same
        ''' object GetFields already stored.
        ''' </summary>
        Public ReadOnly Property ViewFields As Unique.Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Goes through ViewFields when the cache is empty, then indexes by enum name.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Unique.Utilities.DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = Me.ViewFields
                End If
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns ViewNameShared for both interface properties.
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
#End Region
    End Class


    Partial Public Class BilledHistoryRecurringByExtension
        Implements IClsDatabaseView
        Implements IClsDataDefinition

#Region "Meta Data Information"

        ''' <summary>
        ''' Returns new metadata naming the BillingAccount and BillingReportTemplate tables as
        ''' action classes.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim ret As New Meta.DBSchema.MetaSchemaProperties
            ret.ActionClass.Add(New BillingAccount().TableName)
            ret.ActionClass.Add(New BillingReportTemplate().TableName)
            Return ret
        End Function

#End Region

#Region "Create Select Qurery for View"

        'Default Recurring database view
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Unique.Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get

                Dim eqsb As New EquipmentServiceBilledRecurring
                Dim stm As New System.Text.StringBuilder(1024)

                ' Mirrors the one-time view, but reads the recurring charge table.
                stm.Append(View.CreateSelectClause(ViewFields, databaseType))

                stm.Append(ClsDatabaseView.FROM)
                stm.Append(eqsb.TableName)

                stm.Append(ClsDatabaseView.WHERE)
                ' Same Equipment-or-FixedCost filter as the one-time view. Both comparisons test
                ' the table-qualified Item_Type as a Byte.
                Dim exp As String = eqsb.Fn(EquipmentServiceBilledRecurring.Fields.Item_Type, True)
                stm.Append(ADOMod.SQLExpr(exp, "=", BilledAssignment.EnumBilledAssignmentType.Equipment, GetType(Byte)))
                stm.Append(ClsDatabaseView.OR)
                stm.Append(ADOMod.SQLExpr(exp, "=", BilledAssignment.EnumBilledAssignmentType.FixedCost, GetType(Byte)))
                Return stm.ToString
            End Get
        End Property
#End Region

#Region "Fields"
        ''' <summary>
        ''' Names match the recurring table's own fields, apart from the charge columns, which are
        ''' specific to recurring rows.
        ''' </summary>
        Public Enum Fields
            GUID
            BilledHistoryGUID
            Item_Number_or_Name
            Organization_Name
            Recurring_Charge
            Mission_Funded_Recurring_Charge
        End Enum

        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return Me.GetType.Name & "." & whichField.ToString
                End If
                Return whichField.ToString
            End Get
        End Property

        ''' <summary>
        ''' Like the one-time view, this writes the new collection straight into m_DbFields and
        ''' returns it, so ViewFields guards against calling it more than once.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection

            Dim eqsb As New EquipmentServiceBilledRecurring

            m_DbFields = New DBFieldCollection
            m_DbFields.Add(eqsb.DBFieldItem(EquipmentServiceBilledRecurring.Fields.GUID), Me.Fields.GUID.ToString)
            m_DbFields.Add(eqsb.DBFieldItem(EquipmentServiceBilledRecurring.Fields.BilledHistoryGUID), Me.Fields.BilledHistoryGUID.ToString)
            m_DbFields.Add(eqsb.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Item_Number_or_Name), Me.Fields.Item_Number_or_Name.ToString)
            m_DbFields.Add(eqsb.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Organization_Name), Me.Fields.Organization_Name.ToString)
            m_DbFields.Add(eqsb.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Recurring_Charge), Me.Fields.Recurring_Charge.ToString)
            m_DbFields.Add(eqsb.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Mission_Funded_Recurring_Charge), Me.Fields.Mission_Funded_Recurring_Charge.ToString)
            Return m_DbFields
        End Function
#End Region

#Region "View Name"
        ''' <summary>
        ''' Lazily builds and caches the six-column collection.
        ''' </summary>
        Public ReadOnly Property ViewFields As Unique.Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Fills the cache through ViewFields if needed and looks the column up by enum name.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Unique.Utilities.DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = Me.ViewFields
                End If
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns ViewNameShared for both interfaces.
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
#End Region
    End Class


    Partial Public Class BilledHistoryRecurEquipmentByExtDate
        Implements IClsDatabaseView
        Implements IClsDataDefinition

#Region "Meta Data Information"

        ''' <summary>
        ''' Returns new metadata naming the BillingAccount and BillingReportTemplate tables as
        ''' action classes.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim ret As New Meta.DBSchema.MetaSchemaProperties
            ret.ActionClass.Add(New BillingAccount().TableName)
            ret.ActionClass.Add(New BillingReportTemplate().TableName)
            Return ret
        End Function

#End Region

#Region "Create Select Qurery for View"

        'Default Recurring database view
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Unique.Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get

                Dim eqsb As New EquipmentServiceBilledRecurring
                Dim bh As New BilledHistory
                Dim stm As New System.Text.StringBuilder(1024)

                ' The select list mixes recurring-table fields with BilledHistory fields, so the
                ' FROM clause below must join both tables.
                stm.Append(View.CreateSelectClause(ViewFields, databaseType))

                stm.Append(ClsDatabaseView.FROM)

                ' The inner join to BilledHistory supplies the billing dates and
                ' BillingAccountGUID. A recurring row without a matching history row is dropped.
                stm.Append(ADOMod.SQLInnerJoin(eqsb.TableName, eqsb.Fn(EquipmentServiceBilledRecurring.Fields.BilledHistoryGUID), bh.TableName, bh.Fn(BilledHistory.Fields.GUID), True))

                stm.Append(ClsDatabaseView.WHERE)
                ' Item_Type is qualified with the recurring table's name so the condition names
                ' one table after the join.
                Dim exp As String = eqsb.Fn(EquipmentServiceBilledRecurring.Fields.Item_Type, True)
                ' Keeps only Equipment or FixedCost rows, compared as Byte values. Group the two
                ' tests if another condition is added with AND.
                stm.Append(ADOMod.SQLExpr(exp, "=", BilledAssignment.EnumBilledAssignmentType.Equipment, GetType(Byte)))
                stm.Append(ClsDatabaseView.OR)
                stm.Append(ADOMod.SQLExpr(exp, "=", BilledAssignment.EnumBilledAssignmentType.FixedCost, GetType(Byte)))
                Return stm.ToString
            End Get
        End Property
#End Region

#Region "Fields"
        ''' <summary>
        ''' Several names differ from their source: Extension holds the item number or name, and
        ''' Equipment_Name holds the equipment-or-service name.
        ''' </summary>
        Public Enum Fields
            GUID
            Extension
            Bill_From_Date
            Bill_To_Date
            Equipment_Name
            Quantity
            BilledHistoryGUID
            Recurring_Charge
            BillingAccountGUID
            OrganizationGUID
        End Enum

        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return Me.GetType.Name & "." & whichField.ToString
                End If
                Return whichField.ToString
            End Get
        End Property

        ''' <summary>
        ''' Maps ten columns from two tables, using the BilledHistory indexer for the dates and
        ''' DBFieldItem elsewhere. Like the other views, it writes the collection into m_DbFields
        ''' directly.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection


            Dim eqsb As New EquipmentServiceBilledRecurring
            Dim bh As New BilledHistory
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(eqsb.DBFieldItem(EquipmentServiceBilledRecurring.Fields.GUID), Me.Fields.GUID.ToString)

            ' Renames the source column. For example, an Item_Number_or_Name of 1234 is read from
            ' this view as Extension 1234.
            m_DbFields.Add(eqsb.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Item_Number_or_Name), Me.Fields.Extension.ToString)

            m_DbFields.Add(bh(BilledHistory.Fields.Bill_From_Date), Me.Fields.Bill_From_Date.ToString)
            m_DbFields.Add(bh(BilledHistory.Fields.Bill_To_Date), Me.Fields.Bill_To_Date.ToString)

            ' Exposes Equipment_or_Service_Name as Equipment_Name, so callers must use the view's
            ' name rather than the table's.
            m_DbFields.Add(eqsb.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Equipment_or_Service_Name), Me.Fields.Equipment_Name.ToString)
            m_DbFields.Add(eqsb.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Quantity), Me.Fields.Quantity.ToString)
            m_DbFields.Add(eqsb.DBFieldItem(EquipmentServiceBilledRecurring.Fields.BilledHistoryGUID), Me.Fields.BilledHistoryGUID.ToString)
            m_DbFields.Add(eqsb.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Recurring_Charge), Me.Fields.Recurring_Charge.ToString)
            ' BillingAccountGUID comes from BilledHistory, not from the recurring row, so it
            ' depends on the join built in the query text.
            m_DbFields.Add(bh.DBFieldItem(BilledHistory.Fields.BillingAccountGUID), Me.Fields.BillingAccountGUID.ToString)
            m_DbFields.Add(eqsb.DBFieldItem(EquipmentServiceBilledRecurring.Fields.OrganizationGUID), Me.Fields.OrganizationGUID.ToString)

            Return m_DbFields
        End Function
#End Region

#Region "View Name"
        ''' <summary>
        ''' Builds the column collection on first use and returns the cached one after that.
        ''' </summary>
        Public ReadOnly Property ViewFields As Unique.Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Fills the cache through ViewFields when empty, then finds the column by enum name.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Unique.Utilities.DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = Me.ViewFields
                End If
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns ViewNameShared for both interface names.
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
#End Region
    End Class


    Partial Public Class BilledHistoryOnetimeEquipmentByExtDate
        Implements IClsDatabaseView
        Implements IClsDataDefinition

#Region "Meta Data Information"

        ''' <summary>
        ''' Returns new metadata naming the BillingAccount and BillingReportTemplate tables as
        ''' action classes.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim ret As New Meta.DBSchema.MetaSchemaProperties
            ret.ActionClass.Add(New BillingAccount().TableName)
            ret.ActionClass.Add(New BillingReportTemplate().TableName)
            Return ret
        End Function

#End Region

#Region "Create Select Qurery for View"

        'Default Recurring database view
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Unique.Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get

                Dim eqsb As New EquipmentServiceBilledOneTime
                Dim bh As New BilledHistory
                Dim stm As New System.Text.StringBuilder(1024)

                ' The select list comes from ViewFields. Its BilledHistory columns need the join
                ' that follows.
                stm.Append(View.CreateSelectClause(ViewFields, databaseType))

                stm.Append(ClsDatabaseView.FROM)

                ' Inner-joins one-time charge rows to their BilledHistory row by history GUID, so
                ' only charges with a matching history row are returned.
                stm.Append(ADOMod.SQLInnerJoin(eqsb.TableName, eqsb.Fn(EquipmentServiceBilledOneTime.Fields.BilledHistoryGUID), bh.TableName, bh.Fn(BilledHistory.Fields.GUID), True))

                stm.Append(ClsDatabaseView.WHERE)
                ' Qualifies Item_Type with the one-time table name so it stays unambiguous after
                ' the join, and reuses it for both tests.
                Dim exp As String = eqsb.Fn(EquipmentServiceBilledOneTime.Fields.Item_Type, True)
                ' Keeps Equipment or FixedCost rows compared as Byte values, the same filter as
                ' the recurring-by-date view.
                stm.Append(ADOMod.SQLExpr(exp, "=", BilledAssignment.EnumBilledAssignmentType.Equipment, GetType(Byte)))
                stm.Append(ClsDatabaseView.OR)
                stm.Append(ADOMod.SQLExpr(exp, "=", BilledAssignment.EnumBilledAssignmentType.FixedCost, GetType(Byte)))

                Return stm.ToString

            End Get
        End Property
#End Region

#Region "Fields"
        ''' <summary>
        ''' Same columns as the recurring-by-date view, with One_Time_Charge in place of
        ''' Recurring_Charge and placed last.
        ''' </summary>
        Public Enum Fields
            GUID
            Extension
            Bill_From_Date
            Bill_To_Date
            Equipment_Name
            Quantity
            BilledHistoryGUID
            BillingAccountGUID
            OrganizationGUID
            One_Time_Charge
        End Enum

        ''' <summary>
        ''' Returns the column name, prefixed with the runtime class name when includeViewName is
        ''' True. For example, Fn(Fields.Quantity, True) gives
        ''' "BilledHistoryOnetimeEquipmentByExtDate.Quantity".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return Me.GetType.Name & "." & whichField.ToString
                End If
                Return whichField.ToString
            End Get
        End Property

#End Region
    End Class

End Class
End Namespace
