' Defines a view that stacks, with UNION ALL, billing-account funding rows and negative adjustment
' rows that are not yet tied to a billed history, as one list of account, date and amount. Each
' half gets its own field set, built by GetFields_PaymentTable and GetFields_AdjustmentTable. Both
' alias their columns to BillingAccountGUID, Received_Date and Amount_Received in that order, so
' the union lines up. ViewFields caches only the payment set, which therefore describes the view's
' columns. The adjustment set is rebuilt each time the query text is built.
Imports Unique.CAIRS.Common.Schema
Imports System.Text
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Meta
Imports Unique.CAIRS.Common.APIBase
Imports Unique.Utilities

Namespace Schema
  Partial Public Class View
    Partial Public Class AcctPaymentsAndAdjustments
      Implements IClsDatabaseView
      Implements IClsDataDefinition

      Public Enum Fields
        BillingAccountGUID
        Received_Date
        Amount_Received
      End Enum

      Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim properties As New DBSchema.MetaSchemaProperties
        properties.ActionClass.Add("BillingAccount")
        properties.ActionClass.Add("BilledAssignmentAccount")
        Return properties

      End Function

      Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get
          'view SqlString
          Dim selectQuery As New StringBuilder(1024)

          'BillingAccountFundingSchema
          Dim FundingSchemaRef As New BillingAccountFunding

          '**************************************************************************'
          '***********************BillingAccountFunding*******************'
          '**************************************************************************'
          'select clause
          ' Added ViewFields param because AcctPaymentsAndAdjustments has 3 fields
          ' that are not in table or view
          selectQuery.Append(CreateSelectClause(Me.ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))
          'FROM section of sql statement 
          selectQuery.Append(FROM)
          selectQuery.Append(FundingSchemaRef.TableName)
          selectQuery.Append(WHERE)
          ' Only funding rows with no BilledHistoryGUID are taken, that is, payments not yet
          ' attached to a billed history.
          selectQuery.Append(SQLExpr(FundingSchemaRef.Fn(BillingAccountFunding.Fields.BilledHistoryGUID, False), " IS ", DBNull.Value, GetType(Guid)))


          ' UNION ALL keeps duplicate rows, so two identical entries both count when
          ' AcctTotalPaymentAdjustment sums them.
          selectQuery.Append(UNIONALL)

          '**************************************************************************'
          '***********************BillingAccountAdjustment*******************'
          '**************************************************************************'

          Dim AdjustmentSchemaRef As New BillingAccountAdjustment
          ' The second branch uses the adjustment field set, whose three columns match the payment
          ' set in order and alias.
          selectQuery.Append(CreateSelectClause(Me.GetFields_AdjustmentTable, databaseType, Nothing, Nothing, False, False, Nothing))
          'FROM section of sql statement 
          selectQuery.Append(FROM)
          selectQuery.Append(AdjustmentSchemaRef.TableName)
          selectQuery.Append(WHERE)
          selectQuery.Append(SQLExpr(AdjustmentSchemaRef.Fn(BillingAccountAdjustment.Fields.BilledHistoryGUID, False), " IS ", DBNull.Value, GetType(Guid)))
          selectQuery.Append([AND])
          ' Only negative adjustments are kept; their amounts come out negated, so an adjustment
          ' of -25 appears as 25 in Amount_Received.
          selectQuery.Append(SQLExpr(AdjustmentSchemaRef.Fn(BillingAccountAdjustment.Fields.Adjustment_Amount, False), "<", 0, GetType(Decimal)))
          Return selectQuery.ToString()
        End Get
      End Property
      Public ReadOnly Property Fn(whichField As Fields, Optional includeViewName As Boolean = False) As String
        Get
          If includeViewName Then
            Return "AcctPaymentsAndAdjustments." & whichField.ToString()
          Else
            Return whichField.ToString()
          End If
        End Get
      End Property

      ''' <summary>
      ''' ViewFields and ViewFieldItem therefore see only the payment branch's fields, which carry
      ''' the same aliases as the adjustment branch.
      ''' </summary>
      Private Function GetFields() As DBFieldCollection

        ' Returns just the fields of the Payment table.
        Return GetFields_PaymentTable()
      End Function

      ''' <summary>
      ''' Builds a new collection on each call and, unlike the sibling views, leaves assigning
      ''' m_DbFields to ViewFields.
      ''' </summary>
      Private Function GetFields_PaymentTable() As DBFieldCollection

        Dim FieldsSchemaRef As New BillingAccountFunding
        Dim fieldCollection As New DBFieldCollection
        ' Removed .ToString from 1st parameter of Add function call since change
        ' in APIBase 1.1.4841 deprecated the string parameter
        fieldCollection.Add(FieldsSchemaRef(BillingAccountFunding.Fields.BillingAccountGUID), Fields.BillingAccountGUID.ToString(), DBField.SqlAggregateType.NONE, Nothing, Nothing)
        fieldCollection.Add(FieldsSchemaRef(BillingAccountFunding.Fields.Received_Date), Fields.Received_Date.ToString(), DBField.SqlAggregateType.NONE, Nothing, Nothing)
        ' changed from gross to net due to customer preference
        fieldCollection.Add(FieldsSchemaRef(BillingAccountFunding.Fields.Net_Payment), Fields.Amount_Received.ToString(), DBField.SqlAggregateType.NONE, Nothing, Nothing)
        Return fieldCollection
      End Function

      Private Function GetFields_AdjustmentTable() As DBFieldCollection

        Dim FieldsSchemaRef As New BillingAccountAdjustment
        Dim fieldCollection As New DBFieldCollection
        ' inverted adjustment amount
        Dim Adjust_Amount As DBField = FieldsSchemaRef(BillingAccountAdjustment.Fields.Adjustment_Amount)
        ' Prefixing ' - ' to the table name puts a minus sign in front of the qualified column in
        ' the generated select, which negates the amount. The change is made on a field object
        ' from this call's own FieldsSchemaRef.
        Adjust_Amount.TableName = " - " & Adjust_Amount.TableName
        ' Removed .ToString from 1st parameter of Add function call since change
        ' in APIBase 1.1.4841 deprecated the string parameter
        fieldCollection.Add(FieldsSchemaRef(BillingAccountAdjustment.Fields.BillingAccountGUID), Fields.BillingAccountGUID.ToString(), DBField.SqlAggregateType.NONE, Nothing, Nothing)
        ' Adjustment_Date takes the Received_Date alias so both union branches share column names.
        fieldCollection.Add(FieldsSchemaRef(BillingAccountAdjustment.Fields.Adjustment_Date), Fields.Received_Date.ToString(), DBField.SqlAggregateType.NONE, Nothing, Nothing)
        fieldCollection.Add(Adjust_Amount, Fields.Amount_Received.ToString(), DBField.SqlAggregateType.NONE, Nothing, Nothing)
        Return fieldCollection
      End Function

      Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
        Get
          If m_DbFields Is Nothing Then
            m_DbFields = GetFields()
          End If
          Return m_DbFields
        End Get
      End Property
      ''' <summary>
      ''' Looks up by enum name among the payment fields.
      ''' </summary>
      Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
        Get
          If IsNothing(m_DbFields) Then
            m_DbFields = Me.ViewFields
          End If
          Return m_DbFields(whichField.ToString)
        End Get
      End Property
      ''' <summary>
      ''' Returns ViewNameShared, the name AcctTotalPaymentAdjustment selects from.
      ''' </summary>
      Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
        Get
          Return ViewNameShared
        End Get
      End Property

    End Class

  End Class
End Namespace
