Imports System.Text
Imports Unique.CoreBase
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Meta
Imports Unique.Utilities

Namespace Schema

Partial Public Class View
Partial Public Class ImportedCallRecordBilledByAccount
  Implements IClsDatabaseView
  Implements IClsDataDefinition

#Region "Static Methods"

#Region "Methods to make the code less error prone for the programmer."
  'These functions should be meta programatic over time, but this is good to use as is.

  ''' <summary>
  ''' Return the name of the field as a string as defined by the Fields enum.
  ''' </summary>
  ''' <param name="whichField">The field entry in the Fields enumeration.</param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public ReadOnly Property Fn( _
        ByVal whichField As Fields, _
        Optional ByVal includeViewName As Boolean = False _
      ) As String
    Get
      ' With includeViewName the name is prefixed with ViewName and a dot. Otherwise the bare enum
      ' name is returned.
      If includeViewName Then
        Return ViewName & "." & whichField.ToString
      Else
        Return whichField.ToString
      End If
    End Get
  End Property

  ''' <summary>
  ''' Return the DBField object for the field specified.
  ''' </summary>
  ''' <param name="whichField">The field entry in the Fields enumeration.</param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public ReadOnly Property ViewFieldItem( _
      ByVal whichField As Fields) As DBField
    Get
      ' The lookup is keyed by the enum member's name, which must match an alias in GetFields.
      If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields
      Return m_DbFields.Item(whichField.ToString)
    End Get
  End Property
#End Region

#End Region  '"Static Methods"

#Region "IClsDatabaseView Implementations"

#Region "Custom Methods"
#Region "Meta Properties"

  ''' <summary>
  ''' Gets the meta properties.
  ''' </summary>
  ''' <returns>
  ''' Create the Meta data for this record.
  ''' </returns>
  ''' <remarks></remarks>
  Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
    Dim ReturnProperties As New DBSchema.MetaSchemaProperties

    ' A new MetaSchemaProperties is built on every call. Its action class is "ActiveCalls".
    ReturnProperties.ActionClass.Add("ActiveCalls")

    Return ReturnProperties
  End Function
#End Region
#End Region  '"Custom Methods"

#Region "Data Definitions"
  Private Function GetFields() As DBFieldCollection
    Dim s As New ImportedCallRecordBilledByAccount.ViewSchema
    Dim rtn As New DBFieldCollection
    ' s.CallRecord here is the imported-calls table. Site and SiteGUID come from that row itself,
    ' not from a Site join.
    rtn.Add(s.CallRecord.DBFieldItem(BillingPeriodImportedCalls.Fields.BillingAccountGUID), ImportedCallRecordBilledByAccount.Fields.BillingAccountGUID.ToString, DBField.SqlAggregateType.NONE, Nothing, Nothing)
    rtn.Add(s.CallRecord.DBFieldItem(BillingPeriodImportedCalls.Fields.Extension), ImportedCallRecordBilledByAccount.Fields.Extension.ToString, DBField.SqlAggregateType.NONE, Nothing, Nothing)
    rtn.Add(s.CallRecord.DBFieldItem(BillingPeriodImportedCalls.Fields.SiteGUID), ImportedCallRecordBilledByAccount.Fields.SiteGUID.ToString, DBField.SqlAggregateType.NONE, Nothing, Nothing)
    rtn.Add(s.CallRecord.DBFieldItem(BillingPeriodImportedCalls.Fields.Site), ImportedCallRecordBilledByAccount.Fields.Site.ToString, DBField.SqlAggregateType.NONE, Nothing, Nothing)
    ' COUNT(Call_Date_and_Time) skips rows whose timestamp is null.
    rtn.Add(s.CallRecord.DBFieldItem(BillingPeriodImportedCalls.Fields.Call_Date_and_Time), ImportedCallRecordBilledByAccount.Fields.Total_Calls.ToString, DBField.SqlAggregateType.COUNT, Nothing, Nothing)
    rtn.Add(s.CallRecord.DBFieldItem(BillingPeriodImportedCalls.Fields.Cost), ImportedCallRecordBilledByAccount.Fields.Total_Cost.ToString, DBField.SqlAggregateType.SUM, Nothing, Nothing)
    ' Period start, end and fiscal year name are grouping columns. Calls from different billing
    ' periods therefore total separately.
    rtn.Add(s.BillingPeriod.DBFieldItem(BillingPeriod.Fields.Billing_Start_Date), ImportedCallRecordBilledByAccount.Fields.Billing_Start_Date.ToString, DBField.SqlAggregateType.NONE, Nothing, Nothing)
    rtn.Add(s.BillingPeriod.DBFieldItem(BillingPeriod.Fields.Billing_End_Date), ImportedCallRecordBilledByAccount.Fields.Billing_End_Date.ToString, DBField.SqlAggregateType.NONE, Nothing, Nothing)
    rtn.Add(s.FiscalYear.DBFieldItem(BillingFiscalYear.Fields.Fiscal_Year_Name), ImportedCallRecordBilledByAccount.Fields.Billed_Fiscal_Year.ToString, DBField.SqlAggregateType.NONE, Nothing, Nothing)
    Return rtn
  End Function

  Public ReadOnly Property CreateViewSelectQueryText( _
      ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
    Get
      Dim sb As New StringBuilder(1024)
      Dim s As New ImportedCallRecordBilledByAccount.ViewSchema
      sb.Append(CreateSelectClause(Me.ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))
      sb.Append(FROM)
      Dim joins As New DAOSqlJoin(sb)
      '' "Invoiced Via Import" was selected in #6072, which should be BPQ's FROM + Run's WHERE (#9286, #11898)
      joins.AddLeftOuterJoin( _
        s.CallRecord.TableName, s.CallRecord.Fn(BillingPeriodImportedCalls.Fields.BillingRunGUID, False), _
        s.Run.TableName, s.Run.Fn(BillingPeriodRun.Fields.GUID, False), _
        True, Nothing, False _
      )
      ' This chain (run, then period, then fiscal year) is all left outer. A run with no period,
      ' or a period with no fiscal year, gives null dates or a null year name, but the calls are
      ' still counted.
      joins.AddLeftOuterJoin( _
        s.Run.TableName, s.Run.Fn(BillingPeriodRun.Fields.BillingPeriodGUID, False), _
        s.BillingPeriod.TableName, s.BillingPeriod.Fn(BillingPeriod.Fields.GUID, False), _
        False, Nothing, False _
      )
      joins.AddLeftOuterJoin( _
        s.BillingPeriod.TableName, s.BillingPeriod.Fn(BillingPeriod.Fields.FiscalYearGUID, False), _
        s.FiscalYear.TableName, s.FiscalYear.Fn(BillingFiscalYear.Fields.GUID, False), _
        False, Nothing, False _
      )
      ' Here "billed" means assigned to a billing run. Every imported call with a non-null
      ' BillingRunGUID is kept, even if the run joins to nothing.
      sb.Append(WHERE)
      sb.Append(SQLExpr(s.CallRecord.Fn(BillingPeriodImportedCalls.Fields.BillingRunGUID, False), " IS NOT ", DBNull.Value, GetType(System.Guid)))
      ' The GROUP BY follows the WHERE and is built from the same ViewFields as the SELECT.
      sb.Append(CreateGroupByClause(ViewFields, databaseType, Nothing))
      Return sb.ToString
    End Get
  End Property

  ''' <summary>
  ''' Creates the database fields.
  ''' </summary>
  ''' <value></value>
  ''' <remarks></remarks>
  Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
    Get
      If m_DbFields Is Nothing Then m_DbFields = GetFields()
      Return m_DbFields
    End Get
  End Property

  ''' <summary>
  ''' Return the name of the database view.  This should match the name of the class.
  ''' </summary>
  ''' <value></value>
  ''' <remarks></remarks>
  Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
    Get
      Return ViewNameShared
    End Get
  End Property
#End Region  '"Data Definitions"

#End Region  '"IClsDatabaseView Implementations"

End Class
End Class

End Namespace
