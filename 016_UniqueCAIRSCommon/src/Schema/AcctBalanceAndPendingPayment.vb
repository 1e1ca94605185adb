' Defines a view over PortalConsolidatedCharges that passes through its billing figures and adds
' three computed columns: a flag for whether a last-bill row exists, the amount past due, and the
' balance left after pending payments. GetFields builds the column list once into m_DbFields.
' Before that, it retargets the fields of three source views so each reads from its view by column
' name. ViewFields and ViewFieldItem serve that cached list. CreateViewSelectQueryText writes the
' plain columns through CreateSelectClause and appends the three computed expressions by hand. It
' then left-joins the consolidated charges to AcctLastBillProcessed and on to
' AcctTotalPaymentAdjustment.
Imports Unique.CAIRS.Common.Schema
Imports System.Text
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Meta
Imports Unique.CAIRS.Common.APIBase
Imports Unique.Utilities

Namespace Schema
  Partial Public Class View
    Partial Public Class AcctBalanceAndPendingPayment
      Implements IClsDatabaseView
      Implements IClsDataDefinition

      ''' <summary>
      ''' Each member name becomes a column name of the view, because GetFields aliases every source
      ''' field with Enum.GetName, and ViewFieldItem and Fn use the same string.
      ''' </summary>
      Public Enum Fields
        Account_Number
        BillingAccountGUID
        BilledHistoryGUID
        Due_Date
        Amount_Past_Due
        Last_Bill_Sent
        Statement_Balance
        Previous_Balance
        Balance_After_Pending_Payments
        Total_Pending_Payment_Amount
        Total_Charges
        Total_Payment
        Total_Adjustment_Charge
      End Enum

      Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim properties As New DBSchema.MetaSchemaProperties
        properties.ActionClass.Add("BillingAccount")
        properties.ActionClass.Add("BilledAssignmentAccount")
        Return properties

      End Function

      ''' <summary>
      ''' The three computed fields are held out of CreateSelectClause because their SQL is appended
      ''' by hand below, so in the generated select they always follow the other columns, whatever
      ''' their position in m_DbFields.
      ''' </summary>
      Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get
          Dim ConsolidatedSchemaRef As New Schema.View.PortalConsolidatedCharges
          Dim lastBillSchemaRef As New Schema.View.AcctLastBillProcessed
          Dim adjustmentSchemaRef As New Schema.View.AcctTotalPaymentAdjustment
          'view SqlString
          Dim selectQuery As New StringBuilder(1024)

          ' Reading these through ViewFieldItem builds m_DbFields on first use, so the fields
          ' excluded here are the very objects in the collection passed to CreateSelectClause.
          Dim Last_Bill_Sent_DBField As DBField = Me.ViewFieldItem(Schema.View.AcctBalanceAndPendingPayment.Fields.Last_Bill_Sent)
          Dim Balance_After_Pending_Payments_DBField As DBField = Me.ViewFieldItem(Schema.View.AcctBalanceAndPendingPayment.Fields.Balance_After_Pending_Payments)
          Dim Amount_Past_Due_DBField As DBField = Me.ViewFieldItem(Schema.View.AcctBalanceAndPendingPayment.Fields.Amount_Past_Due)
          Dim fieldsToExclude As New DBFieldCollection
          fieldsToExclude.Add(Last_Bill_Sent_DBField)
          fieldsToExclude.Add(Balance_After_Pending_Payments_DBField)
          fieldsToExclude.Add(Amount_Past_Due_DBField)
          'select clause
          selectQuery.Append(CreateSelectClause(Me.ViewFields, databaseType, fieldsToExclude, Nothing, False, False, Nothing))

          selectQuery.Append(",")
          ' Turns the joined last-bill GUID into a 0/1 flag: a consolidated row with no matching
          ' AcctLastBillProcessed row leaves the GUID null and yields 0, and a match yields 1; the
          ' BIT cast fits the Boolean type given to this field in GetFields.
          selectQuery.Append("CAST(CASE WHEN ")
          selectQuery.Append(Last_Bill_Sent_DBField.PermName(True))
          selectQuery.Append(" IS NULL THEN 0 ELSE 1 END AS BIT) AS ")
          selectQuery.Append(Last_Bill_Sent_DBField.NameInView)

          selectQuery.Append(",")
          ' Amount past due is statement balance minus total charges, e.g. 150 - 100 = 50; neither
          ' operand is wrapped in ISNULL, so a null in either gives a null result.
          selectQuery.Append(ConsolidatedSchemaRef.Fn(Schema.View.PortalConsolidatedCharges.Fields.Statement_Balance, True))
          selectQuery.Append(" - ")
          selectQuery.Append(ConsolidatedSchemaRef.Fn(Schema.View.PortalConsolidatedCharges.Fields.Total_Charges, True))
          selectQuery.Append([AS])
          selectQuery.Append(Amount_Past_Due_DBField.NameInView)

          selectQuery.Append(",")
          ' Unlike the expression above, the pending total goes through ISNULL, because the left
          ' join leaves it null for accounts without pending rows; a statement balance of 150
          ' gives 150 with no pending rows and 110 with 40 pending.
          selectQuery.Append(ConsolidatedSchemaRef.Fn(Schema.View.PortalConsolidatedCharges.Fields.Statement_Balance, True))
          selectQuery.Append(" - ISNULL(")
          selectQuery.Append(adjustmentSchemaRef.Fn(Schema.View.AcctTotalPaymentAdjustment.Fields.Total_Pending_Payment_Amount, True))
          selectQuery.Append(",0) AS ")
          selectQuery.Append(Balance_After_Pending_Payments_DBField.NameInView)

          'FROM section of sql statement 
          selectQuery.Append(FROM)
          ' Links each consolidated row, by its GUID, to the last-bill row carrying the same
          ' BilledHistoryGUID; as a left outer join it keeps consolidated rows that have no last
          ' bill.
          selectQuery.Append(SQLLeftOuterJoin(ConsolidatedSchemaRef.ViewName, ConsolidatedSchemaRef.Fn(Schema.View.PortalConsolidatedCharges.Fields.GUID, False), lastBillSchemaRef.ViewName, lastBillSchemaRef.Fn(Schema.View.AcctLastBillProcessed.Fields.BilledHistoryGUID), True, Nothing))
          ' Pending totals hang off AcctLastBillProcessed's BillingAccountGUID rather than the
          ' consolidated row's, so a row with no last bill also finds no pending total and falls
          ' to the ISNULL default of 0.
          selectQuery.Append(SQLLeftOuterJoin(lastBillSchemaRef.ViewName, lastBillSchemaRef.Fn(Schema.View.AcctLastBillProcessed.Fields.BillingAccountGUID), adjustmentSchemaRef.ViewName, adjustmentSchemaRef.Fn(Schema.View.AcctTotalPaymentAdjustment.Fields.BillingAccountGUID), False, Nothing))
          Return selectQuery.ToString()
        End Get
      End Property
      ''' <summary>
      ''' Unqualified, returns the enum member name; qualified, it prefixes the fixed literal
      ''' 'AcctBalanceAndPendingPayment.' rather than reading ViewName.
      ''' </summary>
      Public ReadOnly Property Fn(whichField As Fields, Optional includeViewName As Boolean = False) As String
        Get
          If includeViewName Then
            Return "AcctBalanceAndPendingPayment." & whichField.ToString()
          Else
            Return whichField.ToString()
          End If
        End Get
      End Property

      ''' <summary>
      ''' The three loops set each source field's PermName to its in-view name and its TableName to
      ''' its view, so the select reads those columns from the views, not from their base tables;
      ''' the edits apply to the local view instances created here.
      ''' </summary>
      Private Function GetFields() As DBFieldCollection
        Dim ConsolidatedSchemaRef As New Schema.View.PortalConsolidatedCharges
        Dim lastBillSchemaRef As New Schema.View.AcctLastBillProcessed
        Dim adjustmentSchemaRef As New Schema.View.AcctTotalPaymentAdjustment
        For Each viewField As DBField In ConsolidatedSchemaRef.ViewFields
          viewField.PermName = viewField.NameInView
          viewField.TableName = ConsolidatedSchemaRef.ViewName
        Next
        For Each viewField As DBField In lastBillSchemaRef.ViewFields
          viewField.PermName = viewField.NameInView
          viewField.TableName = lastBillSchemaRef.ViewName
        Next
        For Each viewField As DBField In adjustmentSchemaRef.ViewFields
          viewField.PermName = viewField.NameInView
          viewField.TableName = adjustmentSchemaRef.ViewName
        Next

        m_DbFields = New DBFieldCollection
        ' Changed CreateSelectClause above to exclude fields and not 
        ' include fields, i.e. removed argument in Add function below. 
        ' CreateSelectClause used a the view's fields minus included
        ' fields findByIncludedFields instead of just the ones added in
        ' this function in m_ DbFields. I then found all the fields are
        ' populated using fields from the ConsolidatedSchemaRef.ViewFields,
        ' so I can call CreateSelectClause minus just 3 fields.

        ' Using Last_Bill_Sent field from lastBillSchemaRef, filtering 
        ' schema referenced violated APIBase 1.1.4809 change using root 
        ' schema reference instead of the dao schema reference from the
        ' current schema reference. Tried modifying the function to make
        ' a root copy of the lastBillSchemaRef.ViewFields and then just
        ' updating this field. However, CreateSelectClause called in 
        ' the CreateViewSelectQueryText function uses ViewFields which 
        ' references this constructor function and assigns results to
        ' m_DbFields. In other words, calling ViewFields (accessor)
        ' in CreateSelectClause causes recursion (circular references), 
        ' causing a stack overflow when running PortalConsolidateCharge
        m_DbFields.Add(ConsolidatedSchemaRef.ViewFieldItem(Schema.View.PortalConsolidatedCharges.Fields.Account_Number), [Enum].GetName(GetType(Fields), Fields.Account_Number), DBField.SqlAggregateType.NONE, Nothing, Nothing)
        m_DbFields.Add(ConsolidatedSchemaRef.ViewFieldItem(Schema.View.PortalConsolidatedCharges.Fields.BillingAccountGUID), [Enum].GetName(GetType(Fields), Fields.BillingAccountGUID), DBField.SqlAggregateType.NONE, Nothing, Nothing)

        'BilledHistoryGUID
        m_DbFields.Add(ConsolidatedSchemaRef.ViewFieldItem(Schema.View.PortalConsolidatedCharges.Fields.GUID), [Enum].GetName(GetType(Fields), Fields.BilledHistoryGUID), DBField.SqlAggregateType.NONE, Nothing, Nothing)
        'Amount_Past_Due
        m_DbFields.Add(ConsolidatedSchemaRef.ViewFieldItem(Schema.View.PortalConsolidatedCharges.Fields.Due_Date), [Enum].GetName(GetType(Fields), Fields.Due_Date), DBField.SqlAggregateType.NONE, Nothing, Nothing)
        ' A bare Decimal field with empty table and column names: it only declares the
        ' Amount_Past_Due column, whose value comes from the expression written in
        ' CreateViewSelectQueryText.
        m_DbFields.Add(New DBField(String.Empty, String.Empty, [Enum].GetName(GetType(Fields), Fields.Amount_Past_Due), GetType(Decimal), Nothing, DBField.SqlAggregateType.NONE, Nothing, False, Nothing, Nothing))

        'Last_Bill_Sent
        Dim lastBillAcctDbField As DBField = lastBillSchemaRef.ViewFieldItem(Schema.View.AcctLastBillProcessed.Fields.BilledHistoryGUID)
        ' Retyped to Boolean because the view emits this GUID as the 0/1 BIT flag; the object
        ' changed belongs to the local lastBillSchemaRef.
        lastBillAcctDbField.DataType = GetType(Boolean)
        m_DbFields.Add(lastBillAcctDbField, [Enum].GetName(GetType(Fields), Fields.Last_Bill_Sent), DBField.SqlAggregateType.NONE, Nothing, Nothing)

        'Balance_Across_All_Offers
        m_DbFields.Add(ConsolidatedSchemaRef.ViewFieldItem(Schema.View.PortalConsolidatedCharges.Fields.Statement_Balance), [Enum].GetName(GetType(Fields), Fields.Statement_Balance), DBField.SqlAggregateType.NONE, Nothing, Nothing)

        'Previous_Balance
        m_DbFields.Add(ConsolidatedSchemaRef.ViewFieldItem(Schema.View.PortalConsolidatedCharges.Fields.Previous_Balance), [Enum].GetName(GetType(Fields), Fields.Previous_Balance), DBField.SqlAggregateType.NONE, Nothing, Nothing)

        ' Declaration only, like Amount_Past_Due; its SQL is the ISNULL subtraction written in
        ' CreateViewSelectQueryText.
        m_DbFields.Add(New DBField(String.Empty, String.Empty, [Enum].GetName(GetType(Fields), Fields.Balance_After_Pending_Payments), GetType(Decimal), Nothing, DBField.SqlAggregateType.NONE, Nothing, False, Nothing, Nothing))

        ' In this view, changed source view from PortalConsolidatedCharges to 
        ' actual source view of this field, AcctTotalPaymentAdjustment
        m_DbFields.Add(adjustmentSchemaRef.ViewFieldItem(Schema.View.AcctTotalPaymentAdjustment.Fields.Total_Pending_Payment_Amount), [Enum].GetName(GetType(Fields), Fields.Total_Pending_Payment_Amount), DBField.SqlAggregateType.NONE, Nothing, Nothing)

        ' These three totals pass straight through from the consolidated view under their own
        ' names.
        m_DbFields.Add(ConsolidatedSchemaRef.ViewFieldItem(Schema.View.PortalConsolidatedCharges.Fields.Total_Charges), [Enum].GetName(GetType(Fields), Fields.Total_Charges), DBField.SqlAggregateType.NONE, Nothing, Nothing)
        m_DbFields.Add(ConsolidatedSchemaRef.ViewFieldItem(Schema.View.PortalConsolidatedCharges.Fields.Total_Payment), [Enum].GetName(GetType(Fields), Fields.Total_Payment), DBField.SqlAggregateType.NONE, Nothing, Nothing)
        m_DbFields.Add(ConsolidatedSchemaRef.ViewFieldItem(Schema.View.PortalConsolidatedCharges.Fields.Total_Adjustment_Charge), [Enum].GetName(GetType(Fields), Fields.Total_Adjustment_Charge), DBField.SqlAggregateType.NONE, Nothing, Nothing)

        Return m_DbFields
      End Function

      ''' <summary>
      ''' Builds the field list on first access and returns the same cached collection afterwards.
      ''' </summary>
      Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
        Get
          If m_DbFields Is Nothing Then
            m_DbFields = GetFields()
          End If
          Return m_DbFields
        End Get
      End Property
      ''' <summary>
      ''' Keys on the enum member's name, which matches the alias each field was given in GetFields.
      ''' </summary>
      Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
        Get
          If IsNothing(m_DbFields) Then
            m_DbFields = Me.ViewFields
          End If
          Return m_DbFields(whichField.ToString)
        End Get
      End Property
      Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
        Get
          Return ViewNameShared
        End Get
      End Property

    End Class

  End Class
End Namespace
