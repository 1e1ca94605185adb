' Defines a detail view that shows the one-time, recurring and call totals from
' PortalCurrentCharges beside the account number, per billing account, subscriber and bill period.
' GetFields gathers columns from BilledHistory, BillingAccount, TCOSubscribers and
' PortalCurrentCharges, none with an aggregate. ViewFields caches them in m_DbFields.
' CreateViewSelectQueryText writes the select list, the inherited FROM clause and an inner join
' from BilledHistory to the PortalCurrentCharges view. No GROUP BY is appended, so rows are not
' combined and the three totals stay separate columns.
Imports Unique.Utilities
Imports Unique.Meta
Namespace Schema
Partial Public Class View


    Partial Public Class PortalTCOTotalChargeDetail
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
                strBld.Append(CreateSelectClause(ViewFields, databaseType))
                CreateFromClause(strBld)
                ' Joins BilledHistory.GUID to the view's BilledHistoryGUID by view name. Bills
                ' with no current-charge row are left out.
                strBld.Append(SQLInnerJoin(objBilledHistory.TableName, objBilledHistory.Fn(BilledHistory.Fields.GUID), object_currentCharges.ViewName, object_currentCharges.Fn(PortalCurrentCharges.Fields.BilledHistoryGUID)))
                Return strBld.ToString
            End Get
        End Property

        Public Overloads ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    ' Fn(Fields.Account_Number, True) gives
                    ' PortalTCOTotalChargeDetail.Account_Number; without the flag it gives
                    ' Account_Number.
                    Return "PortalTCOTotalChargeDetail" & "." & whichField.ToString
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
            Dim clsCurrentChrgs As New PortalCurrentCharges
            ' Runs before any PortalCurrentCharges field is read, so whatever it sets on that
            ' instance's fields is already in place when they are added below.
            Utility.UpdateDbFieldsToReferenceCurrentTable( _
                 New IClsDataDefinition() {clsCurrentChrgs})

            ' The BillingAccountGUID from BilledHistory is exposed under the name GUID, so
            ' ViewFieldItem(Fields.GUID) returns this field.
            retFields.Add(objBilledHistory(BilledHistory.Fields.BillingAccountGUID), Fields.GUID.ToString, Utilities.DBField.SqlAggregateType.None)
            ' The account number comes from BillingAccount. No join to that table is written in
            ' this view's own query text.
            retFields.Add(clsBillingAccount.DBFieldItem(BillingAccount.Fields.Account_Number), Fields.Account_Number.ToString, Utilities.DBField.SqlAggregateType.None)
            ' Each total keeps its own column with no aggregate, so a total is shown exactly as
            ' the current charges view holds it.
            retFields.Add(clsCurrentChrgs.ViewFieldItem(PortalCurrentCharges.Fields.Total_OneTime_Charge), Fields.Total_OneTime_Charge.ToString, Utilities.DBField.SqlAggregateType.None)
            retFields.Add(clsCurrentChrgs.ViewFieldItem(PortalCurrentCharges.Fields.Total_Recurring_Charge), Fields.Total_Recurring_Charge.ToString, Utilities.DBField.SqlAggregateType.None)
            retFields.Add(clsCurrentChrgs.ViewFieldItem(PortalCurrentCharges.Fields.Total_Call_Charge), Fields.Total_Call_Charge.ToString, Utilities.DBField.SqlAggregateType.None)
            retFields.Add(clsSubscribers(TCOSubscribers.Fields.SubscriberGUID), Fields.SubscriberGUID.ToString, Utilities.DBField.SqlAggregateType.None)

            retFields.Add(objBilledHistory(BilledHistory.Fields.Bill_From_Date), Fields.Bill_From_Date.ToString, Utilities.DBField.SqlAggregateType.None)
            retFields.Add(objBilledHistory(BilledHistory.Fields.Bill_To_Date), Fields.Bill_To_Date.ToString, Utilities.DBField.SqlAggregateType.None)


            Return retFields
        End Function

#Region "Only plain DBFields allowed"
        Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    ' Builds the set once and keeps it in m_DbFields. Later calls return the same
                    ' instance.
                    m_DbFields = GetFields()

                End If
                Return m_DbFields
            End Get
        End Property


        Public ReadOnly Property ViewFieldItem(ByVal whichField As PortalTCOTotalChargeDetail.Fields) As Utilities.DBField
            Get
                If IsNothing(m_DbFields) Then
                    Me.m_DbFields = Me.ViewFields()

                End If
                ' Looks a field up by the enum member's name. GetFields adds every member of this
                ' enum, so each lookup has an entry.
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
            Account_Number
            Total_OneTime_Charge
            Total_Recurring_Charge
            Total_Call_Charge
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
