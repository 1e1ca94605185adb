' Defines a view that totals, per billing account, the Amount_Received rows of
' AcctPaymentsAndAdjustments as Total_Pending_Payment_Amount. GetFields retargets the source
' view's fields to read from that view by column name. It then marks BillingAccountGUID as GroupBy
' and Amount_Received as SUM. CreateViewSelectQueryText turns those marks into the select and
' GROUP BY clauses. AcctBalanceAndPendingPayment subtracts this total from the statement balance.
Imports Unique.CAIRS.Common.Schema
Imports System.Text
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Meta
Imports Unique.CAIRS.Common.APIBase
Imports Unique.Utilities

Namespace Schema
  Partial Public Class View
    Partial Public Class AcctTotalPaymentAdjustment
      Implements IClsDatabaseView
      Implements IClsDataDefinition

      Public Enum Fields
        BillingAccountGUID
        Total_Pending_Payment_Amount
      End Enum

      Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim properties As New DBSchema.MetaSchemaProperties
        properties.ActionClass.Add("BillingAccount")
        properties.ActionClass.Add("BilledAssignmentAccount")
        Return properties

      End Function

      Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get
          Dim PaymentsAndAdjustments As New Schema.View.AcctPaymentsAndAdjustments

          'view SqlString
          Dim selectQuery As New StringBuilder(1024)

          'select clause
          selectQuery.Append(CreateSelectClause(Me.ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))
          'FROM section of sql statement 
          selectQuery.Append(FROM)
          selectQuery.Append(PaymentsAndAdjustments.ViewName)
          ' Example: payments of 100 and 50 plus a -25 adjustment, emitted as 25 by the source
          ' view, give 175. An account with no source rows gets no row here, so the consuming view
          ' wraps the total in ISNULL.
          selectQuery.Append(CreateGroupByClause(Me.ViewFields, databaseType, Nothing))

          Return selectQuery.ToString()
        End Get
      End Property
      Public ReadOnly Property Fn(whichField As Fields, Optional includeViewName As Boolean = False) As String
        Get
          If includeViewName Then
            Return "AcctTotalPaymentAdjustment." & whichField.ToString()
          Else
            Return whichField.ToString()
          End If
        End Get
      End Property

      ''' <summary>
      ''' The loop edits the fields of this call's local source view, so the two fields added below
      ''' read from AcctPaymentsAndAdjustments rather than from the funding table.
      ''' </summary>
      Private Function GetFields() As DBFieldCollection

        Dim FieldsSchemaRef As New Schema.View.AcctPaymentsAndAdjustments

        For Each viewField As DBField In FieldsSchemaRef.ViewFields
          viewField.PermName = viewField.NameInView
          viewField.TableName = FieldsSchemaRef.ViewName
        Next

        m_DbFields = New DBFieldCollection
        m_DbFields.Add(FieldsSchemaRef.ViewFieldItem(Schema.View.AcctPaymentsAndAdjustments.Fields.BillingAccountGUID), [Enum].GetName(GetType(Fields), Fields.BillingAccountGUID), DBField.SqlAggregateType.GroupBy, Nothing, Nothing)
        ' Under SUM, the Amount_Received column is renamed Total_Pending_Payment_Amount in this
        ' view.
        m_DbFields.Add(FieldsSchemaRef.ViewFieldItem(Schema.View.AcctPaymentsAndAdjustments.Fields.Amount_Received), [Enum].GetName(GetType(Fields), Fields.Total_Pending_Payment_Amount), DBField.SqlAggregateType.SUM, Nothing, Nothing)
        Return m_DbFields
      End Function

      ''' <summary>
      ''' Builds the list on first access and caches it in m_DbFields.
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
      ''' Looks up by enum name, matching the aliases from GetFields.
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
