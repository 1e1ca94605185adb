' Defines a view giving, per billing account, the latest Due_Date among PortalConsolidatedCharges
' rows where the account ended up fully paid. GetFields retargets the consolidated fields to read
' from that view by column name. It then marks BillingAccountGUID as a group-by field, and marks
' Due_Date as MAX under the name Last_Full_Payment_Date. CreateViewSelectQueryText relies on those
' marks in both its select clause and its GROUP BY clause.
Imports Unique.CAIRS.Common.Schema
Imports System.Text
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Meta
Imports Unique.CAIRS.Common.APIBase
Imports Unique.Utilities

Namespace Schema
  Partial Public Class View
    Partial Public Class AcctLastFullPaymentDate
      Implements IClsDatabaseView
      Implements IClsDataDefinition

      Public Enum Fields
        BillingAccountGUID
        Last_Full_Payment_Date
      End Enum

      Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim properties As New DBSchema.MetaSchemaProperties
        properties.ActionClass.Add("BillingAccount")
        properties.ActionClass.Add("BilledAssignmentAccount")
        Return properties

      End Function

      Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get
          Dim ConsolidatedSchemaRef As New Schema.View.PortalConsolidatedCharges
          'view SqlString
          Dim selectQuery As New StringBuilder(1024)
          'select clause
          selectQuery.Append(CreateSelectClause(Me.ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))
          'FROM section of sql statement 
          selectQuery.Append(FROM)

          selectQuery.Append(ConsolidatedSchemaRef.ViewName)

          selectQuery.Append(WHERE)
          selectQuery.Append("(")
          ' Rows without a previous balance are dropped before the balance test.
          selectQuery.Append(SQLExpr(ConsolidatedSchemaRef.Fn(Schema.View.PortalConsolidatedCharges.Fields.Previous_Balance, False), " IS NOT ", DBNull.Value, GetType(Decimal)))
          selectQuery.Append(")")

          selectQuery.Append([AND])

          selectQuery.Append("(")
          ' A row counts as fully paid when previous balance minus payments plus adjustment
          ' charges is at most zero: 100 - 120 + 10 = -10 passes, while 100 - 80 + 10 = 30 does
          ' not. A null payment or adjustment total makes the expression null, so that row is
          ' excluded.
          selectQuery.Append(SQLExpr(ConsolidatedSchemaRef.Fn(Schema.View.PortalConsolidatedCharges.Fields.Previous_Balance, False) & " - " & ConsolidatedSchemaRef.Fn(Schema.View.PortalConsolidatedCharges.Fields.Total_Payment, False) & " + " & ConsolidatedSchemaRef.Fn(Schema.View.PortalConsolidatedCharges.Fields.Total_Adjustment_Charge, False), " <= ", 0, GetType(Decimal)))

          selectQuery.Append(")")

          'have been altered with a Group By clause if the fields take aggregates all other fields become Group By fields..
          selectQuery.Append(CreateGroupByClause(Me.ViewFields, databaseType, Nothing))

          Return selectQuery.ToString()
        End Get
      End Property

      Public ReadOnly Property Fn(whichField As Fields, Optional includeViewName As Boolean = False) As String
        Get
          If includeViewName Then
            Return "AcctLastFullPaymentDate." & whichField.ToString()
          Else
            Return whichField.ToString()
          End If
        End Get
      End Property

      ''' <summary>
      ''' The loop edits the fields of this call's local FieldsSchemaRef so the two fields picked
      ''' below read from the consolidated view by their in-view names.
      ''' </summary>
      Private Function GetFields() As DBFieldCollection
        Dim FieldsSchemaRef As New Schema.View.PortalConsolidatedCharges

        For Each viewField As DBField In FieldsSchemaRef.ViewFields
          viewField.PermName = viewField.NameInView
          viewField.TableName = FieldsSchemaRef.ViewName
        Next

        m_DbFields = New DBFieldCollection
        m_DbFields.Add(FieldsSchemaRef.ViewFieldItem(Schema.View.PortalConsolidatedCharges.Fields.BillingAccountGUID), [Enum].GetName(GetType(Fields), Fields.BillingAccountGUID), DBField.SqlAggregateType.GroupBy, Nothing, Nothing)
        ' With two qualifying rows for an account, the later Due_Date is the one reported.
        m_DbFields.Add(FieldsSchemaRef.ViewFieldItem(Schema.View.PortalConsolidatedCharges.Fields.Due_Date), [Enum].GetName(GetType(Fields), Fields.Last_Full_Payment_Date), DBField.SqlAggregateType.MAX, Nothing, Nothing)
        Return m_DbFields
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
      ''' Looks up by enum name, matching the aliases GetFields assigned.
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
