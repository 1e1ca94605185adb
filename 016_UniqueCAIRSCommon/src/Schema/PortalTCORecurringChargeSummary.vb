' Produces a summary of billed recurring charges. It returns one row per billing history, item
' type and unit cost within each account, subscriber and bill period, with the quantities added
' up. GetFields marks every column GroupBy except TotalQuantity, which sums Quantity, and
' ViewFields caches the set in m_DbFields. CreateViewSelectQueryText writes the select list, the
' inherited FROM clause, the join to BilledHistory and a GROUP BY, all built from that same cached
' set.
Imports Unique.Utilities
Imports Unique.Meta
Namespace Schema
Partial Public Class View


    Partial Public Class PortalTCORecurringChargeSummary
        Inherits BasePortalOrgAggregate
        Implements IClsDatabaseView
        Implements IClsDataDefinition
        Public Overloads Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim retMetaProperties As New DBSchema.MetaSchemaProperties
            With retMetaProperties
                .ActionClass.Add("BillingAccount")
                .ActionClass.Add("Subscribers")
            End With
            Return retMetaProperties

        End Function
        Public ReadOnly Property CreateViewSelectQueryText(databaseType As Unique.Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim objEqSvcRcrCharges As New EquipmentServiceBilledRecurring
                Dim objBilledHistory As New BilledHistory


                Dim strBld As New System.Text.StringBuilder(1024)
                ' The select list and the GROUP BY both come from ViewFields. SQL requires every
                ' column in the list that is not summed to also appear in the grouping.
                strBld.Append(CreateSelectClause(ViewFields, databaseType))
                CreateFromClause(strBld)
                ' Inner join on BilledHistory.GUID equal to the charge table's BilledHistoryGUID.
                ' Charges with no matching billing history row are left out of every sum.
                strBld.Append(SQLInnerJoin(objBilledHistory.TableName, objBilledHistory.Fn(BilledHistory.Fields.GUID), objEqSvcRcrCharges.TableName, objEqSvcRcrCharges.Fn(EquipmentServiceBilledRecurring.Fields.BilledHistoryGUID)))
                strBld.Append(CreateGroupByClause(ViewFields, databaseType))

                Return strBld.ToString
            End Get
        End Property

        Public Overloads ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    ' Fn(Fields.Item, True) yields PortalTCORecurChargeSummary.Item; this prefix
                    ' string is not the class name. Without the flag it yields Item.
                    Return "PortalTCORecurChargeSummary" & "." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property


        ''' <summary>
        ''' These are names for our DB fields which are computed fields or fields pulled from other tables.  The value is that they map to fields 
        ''' that are saved in the database table (and the underlying database table must use the "fielName".ToString
        ''' </summary>
        ''' <remarks>NO FUNCTION BASED FIELDS</remarks>

        Private Overloads Function GetFields() As Utilities.DBFieldCollection

            Dim retFields As New Utilities.DBFieldCollection
            Dim objBilledHistory As New BilledHistory
            Dim clsBillingAccount As New BillingAccount
            Dim clsSubscribers As New TCOSubscribers
            Dim objEqSvcRcrChrgs As New EquipmentServiceBilledRecurring
            ' Points each charge field at the charge table by name, so the columns taken from it
            ' below are qualified with that table.
            For Each obj As DBField In objEqSvcRcrChrgs.DBFields
                obj.PermName = obj.NameInView
                obj.TableName = objEqSvcRcrChrgs.TableName
            Next

            retFields.Add(objEqSvcRcrChrgs.DBFieldItem(EquipmentServiceBilledRecurring.Fields.BilledHistoryGUID), Fields.BilledHistoryGUID.ToString, Utilities.DBField.SqlAggregateType.GroupBy)
            retFields.Add(objEqSvcRcrChrgs.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Equipment_or_Service_Type), Fields.Item.ToString, Utilities.DBField.SqlAggregateType.GroupBy)
            ' ItemCost is grouped, not summed, so each distinct charge value forms its own row.
            retFields.Add(objEqSvcRcrChrgs.DbFieldCharge, Fields.ItemCost.ToString, Utilities.DBField.SqlAggregateType.GroupBy)
            ' Example: two rows with the same bill, item and cost and quantities 3 and 2 become
            ' one row with TotalQuantity 5. If their costs were 10 and 12, they would stay two
            ' rows.
            retFields.Add(objEqSvcRcrChrgs.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Quantity), Fields.TotalQuantity.ToString, Utilities.DBField.SqlAggregateType.Sum)
            retFields.Add(objBilledHistory(BilledHistory.Fields.BillingAccountGUID), Fields.BillingAccountGUID.ToString, Utilities.DBField.SqlAggregateType.GroupBy)
            retFields.Add(clsSubscribers(TCOSubscribers.Fields.SubscriberGUID), Fields.SubscriberGUID.ToString, Utilities.DBField.SqlAggregateType.GroupBy)
            retFields.Add(objBilledHistory(BilledHistory.Fields.Bill_From_Date), Fields.Bill_From_Date.ToString, Utilities.DBField.SqlAggregateType.GroupBy)
            retFields.Add(objBilledHistory(BilledHistory.Fields.Bill_To_Date), Fields.Bill_To_Date.ToString, Utilities.DBField.SqlAggregateType.GroupBy)

            Return retFields
        End Function

#Region "Only plain DBFields allowed"
        Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' Builds the set once and keeps it in m_DbFields. The select list and the grouping
                ' therefore share one instance.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()

                End If
                Return m_DbFields
            End Get
        End Property


        Public ReadOnly Property ViewFieldItem(ByVal whichField As PortalTCORecurringChargeSummary.Fields) As Utilities.DBField
            Get
                If IsNothing(m_DbFields) Then
                    Me.m_DbFields = Me.ViewFields()

                End If
                ' Account_Number is in the enum but GetFields never adds it, so it has no entry to
                ' find.
                Return Me.m_DbFields.Item(whichField.ToString)

            End Get
        End Property
#End Region

#Region "Enums"
        ''' <summary>
        ''' These should be "fancy" labels for the Database fields, 
        ''' For example FieldName.SiteName.ToString might have the value Site_Name or Sites.Name.  
        ''' These are meant to be more meaningful to the user than the specific "real name" which is used in the data definition
        ''' </summary>
        ''' <remarks></remarks>

        Public Enum Fields
            BilledHistoryGUID
            Item
            ItemCost
            TotalQuantity
            BillingAccountGUID
            Account_Number
            SubscriberGUID
            Bill_From_Date
            Bill_To_Date
        End Enum

#End Region

        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return Me.ViewNameShared
            End Get
        End Property

    End Class
End Class
End Namespace
