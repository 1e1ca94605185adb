' Defines a view that keeps, for each billing account, only the BilledHistory rows whose
' Bill_To_Date equals that account's latest Bill_To_Date. It exposes each row's GUID as
' BilledHistoryGUID, along with its BillingAccountGUID. GetFields maps those two BilledHistory
' columns and caches them through ViewFields, and CreateViewSelectQueryText filters with a
' correlated subquery. If two rows of one account share the latest date, both appear.
Imports Unique.CAIRS.Common.Schema
Imports System.Text
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Meta
Imports Unique.CAIRS.Common.APIBase
Imports Unique.Utilities

Namespace Schema
  Partial Public Class View
    Partial Public Class AcctLastBillProcessed
      Implements IClsDatabaseView
      Implements IClsDataDefinition

      Public Enum Fields
        BilledHistoryGUID
        BillingAccountGUID
      End Enum

      ''' <summary>
      ''' Adds BillExecution to the two action classes the sibling views list.
      ''' </summary>
      Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim properties As New DBSchema.MetaSchemaProperties
        properties.ActionClass.Add("BillingAccount")
        properties.ActionClass.Add("BilledAssignmentAccount")
        properties.ActionClass.Add("BillExecution")
        Return properties

      End Function

      ''' <summary>
      ''' The subquery reads a second copy of BilledHistory, aliased with a '_1' suffix. Its WHERE
      ''' compares the unqualified BillingAccountGUID, which resolves to the inner copy, with the
      ''' table-qualified one from the outer row, so MAX is taken per outer account.
      ''' </summary>
      Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get
          Dim Bill_HistorySchemaRef As New BilledHistory
          'view SqlString
          Dim selectQuery As New StringBuilder(1024)
          'select clause
          selectQuery.Append(CreateSelectClause(Me.ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))
          'FROM section of sql statement 
          selectQuery.Append(FROM)
          selectQuery.Append(Bill_HistorySchemaRef.TableName)

          selectQuery.Append(WHERE)
          selectQuery.Append("(")
          ' Example: an account with rows at two different Bill_To_Date values keeps only the rows
          ' at the later one; rows with a null Bill_To_Date never pass this equality.
          selectQuery.Append(Bill_HistorySchemaRef.Fn(BilledHistory.Fields.Bill_To_Date, False))
          selectQuery.Append(EQUAL)
          selectQuery.Append("(")
          selectQuery.Append("SELECT MAX(")
          selectQuery.Append(Bill_HistorySchemaRef.Fn(BilledHistory.Fields.Bill_To_Date, False))
          selectQuery.Append(") AS Max_Date ")
          selectQuery.Append(FROM)
          selectQuery.Append(Bill_HistorySchemaRef.TableName)
          selectQuery.Append([AS])
          selectQuery.Append(Bill_HistorySchemaRef.TableName)
          selectQuery.Append("_1")
          selectQuery.Append(WHERE)
          selectQuery.Append(Bill_HistorySchemaRef.Fn(BilledHistory.Fields.BillingAccountGUID, False))
          selectQuery.Append(EQUAL)
          selectQuery.Append(Bill_HistorySchemaRef.Fn(BilledHistory.Fields.BillingAccountGUID, True))

          ' The correlation already limits the inner rows to one account, so grouping by that
          ' account leaves at most one MAX value for the comparison.
          selectQuery.Append(GROUPBY)
          selectQuery.Append(Bill_HistorySchemaRef.Fn(BilledHistory.Fields.BillingAccountGUID, False))
          selectQuery.Append(")")
          selectQuery.Append(")")

          Return selectQuery.ToString()
        End Get
      End Property
      Public ReadOnly Property Fn(whichField As Fields, Optional includeViewName As Boolean = False) As String
        Get
          If includeViewName Then
            Return "AcctLastBillProcessed." & whichField.ToString()
          Else
            Return whichField.ToString()
          End If
        End Get
      End Property

      ''' <summary>
      ''' Assigns m_DbFields directly as well as returning it; the two BilledHistory columns get
      ''' their view names through Enum.GetName.
      ''' </summary>
      Private Function GetFields() As DBFieldCollection

        Dim FieldsSchemaRef As New BilledHistory
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(FieldsSchemaRef(BilledHistory.Fields.GUID), [Enum].GetName(GetType(Fields), Fields.BilledHistoryGUID), DBField.SqlAggregateType.NONE, Nothing, Nothing)
        m_DbFields.Add(FieldsSchemaRef(BilledHistory.Fields.BillingAccountGUID), [Enum].GetName(GetType(Fields), Fields.BillingAccountGUID), DBField.SqlAggregateType.NONE, Nothing, Nothing)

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
      ''' Looks up by enum name, which matches the aliases set in GetFields.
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
