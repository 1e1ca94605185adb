' Builds the SQL for a view that totals every one-time, recurring and call charge from the
' PortalCurrentCharges view, per subscriber and bill start date, through a join to BilledHistory.
' GetFields defines the columns and ViewFields caches them in m_DbFields on first use.
' CreateViewSelectQueryText turns them into select, FROM, join and GROUP BY text through inherited
' helpers. The total is written out by hand, so its field is passed to CreateSelectClause as an
' extra field and its NameInView is reused as the alias.
Imports Unique.Utilities
Imports Unique.Meta
Namespace Schema
Partial Public Class View


    Partial Public Class PortalTCOPreviousCharge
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
                Dim object_currentCharges As New PortalCurrentCharges
                Dim objBilledHistory As New BilledHistory

                Dim strBld As New System.Text.StringBuilder(1024)

                Dim extraFields As New Utilities.DBFieldCollection
                ' Reading the field through ViewFieldItem fills the cache first if needed. The
                ' same object supplies both the extra field and the alias, which keeps the two in
                ' step.
                Dim dbFieldCharges As Utilities.DBField = Me.ViewFieldItem(Fields.TotalCharges)
                extraFields.Add(dbFieldCharges)

                strBld.Append(CreateSelectClause(ViewFields, databaseType, extraFields))
                strBld.Append(",")
                ' ISNULL turns a NULL group sum into 0. If any of a row's three totals is NULL,
                ' that row's addition is NULL and SUM skips it. Example: rows with 10, 20 and 5
                ' and with 4, 0 and 1 give 40.
                strBld.Append("ISNULL(SUM(")
                strBld.Append(object_currentCharges.Fn(PortalCurrentCharges.Fields.Total_OneTime_Charge, True))
                strBld.Append(" + ")
                strBld.Append(object_currentCharges.Fn(PortalCurrentCharges.Fields.Total_Recurring_Charge, True))
                strBld.Append(" + ")
                strBld.Append(object_currentCharges.Fn(PortalCurrentCharges.Fields.Total_Call_Charge, True))
                strBld.Append("),0) AS ")
                strBld.Append(dbFieldCharges.NameInView)

                ' The builder is handed to the helper instead of the helper returning text. This
                ' step must come after the select list and before the join and grouping, because
                ' SQL requires that clause order.
                CreateFromClause(strBld)
                strBld.Append(SQLInnerJoin(objBilledHistory.TableName, objBilledHistory.Fn(BilledHistory.Fields.GUID), object_currentCharges.ViewName, object_currentCharges.Fn(PortalCurrentCharges.Fields.BilledHistoryGUID)))
                ' Apart from the summed total, the only columns are SubscriberGUID and
                ' Bill_From_Date, both marked GroupBy. SQL accepts the SUM only if the grouping
                ' covers them.
                strBld.Append(CreateGroupByClause(ViewFields, databaseType))
                Return strBld.ToString
            End Get
        End Property

        ''' <summary>
        ''' Fn(Fields.TotalCharges, True) yields PortalTCOPreviousCharge.TotalCharges; without the
        ''' flag it yields just TotalCharges.
        ''' </summary>
        Public Overloads ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return "PortalTCOPreviousCharge" & "." & whichField.ToString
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
            Dim clsSubscriber As New TCOSubscribers
            Dim clsCurrentChrgs As New PortalCurrentCharges
            ' Sets each PortalCurrentCharges field's PermName to its view column name and its
            ' TableName to the view name. The field taken below is then addressed as a column of
            ' that view.
            For Each obj As DBField In clsCurrentChrgs.ViewFields
                obj.PermName = obj.NameInView
                obj.TableName = clsCurrentChrgs.ViewName
            Next
            ' TotalCharges starts from the one-time total with a Sum aggregate. The select text
            ' replaces its expression with the sum of all three totals.
            retFields.Add(clsCurrentChrgs.ViewFieldItem(PortalCurrentCharges.Fields.Total_OneTime_Charge), Fields.TotalCharges.ToString,
                          Utilities.DBField.SqlAggregateType.Sum)
            retFields.Add(clsSubscriber(TCOSubscribers.Fields.SubscriberGUID), Fields.SubscriberGUID.ToString, Utilities.DBField.SqlAggregateType.GroupBy)
            retFields.Add(objBilledHistory(BilledHistory.Fields.Bill_From_Date), Fields.Bill_From_Date.ToString, Utilities.DBField.SqlAggregateType.GroupBy)

            Return retFields
        End Function

#Region "Only plain DBFields allowed"
        Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' The collection is built only once. Later calls return the same instance, so any
                ' change made to it stays for this object.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()

                End If
                Return m_DbFields
            End Get
        End Property


        Public ReadOnly Property ViewFieldItem(ByVal whichField As PortalTCOPreviousCharge.Fields) As Utilities.DBField
            Get
                If IsNothing(m_DbFields) Then
                    Me.m_DbFields = Me.ViewFields()

                End If
                ' Looks a field up by the enum member's name. GetFields never adds GUID or
                ' Bill_To_Date, so those two have no entry.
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
            GUID

            TotalCharges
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
