Imports System.Text
Imports Unique.CoreBase
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities

Namespace Schema

Partial Public Class View
Partial Public Class CallRecordUnbilledByAccount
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


#Region "Data Definitions"
  Private Function GetFields() As DBFieldCollection
    Dim s As New CallRecordUnbilledByAccount.ViewSchema
    Dim rtn As New DBFieldCollection
    ' There is no fiscal year column here, because unbilled calls have no BilledHistory row to
    ' take it from.
    rtn.Add(s.CallRecord.DBFieldItem(CallRecord.Fields.BACGUID), CallRecordUnbilledByAccount.Fields.BACGUID.ToString, DBField.SqlAggregateType.NONE, Nothing, Nothing)
    rtn.Add(s.CallRecord.DBFieldItem(CallRecord.Fields.Extension), CallRecordUnbilledByAccount.Fields.Extension.ToString, DBField.SqlAggregateType.NONE, Nothing, Nothing)
    rtn.Add(s.Site.DBFieldItem(Site.Fields.GUID), CallRecordUnbilledByAccount.Fields.SiteGUID.ToString, DBField.SqlAggregateType.NONE, Nothing, Nothing)
    rtn.Add(s.Site.DBFieldItem(Site.Fields.Site), CallRecordUnbilledByAccount.Fields.Site.ToString, DBField.SqlAggregateType.NONE, Nothing, Nothing)
    ' COUNT(Call_Date) skips calls whose Call_Date is null.
    rtn.Add(s.CallRecord.DBFieldItem(CallRecord.Fields.Call_Date), CallRecordUnbilledByAccount.Fields.Total_Calls.ToString, DBField.SqlAggregateType.COUNT, Nothing, Nothing)
    rtn.Add(s.CallRecord.DBFieldItem(CallRecord.Fields.Cost), CallRecordUnbilledByAccount.Fields.Total_Cost.ToString, DBField.SqlAggregateType.SUM, Nothing, Nothing)
    rtn.Add(s.CallRecord.DBFieldItem(CallRecord.Fields.Year_Month), CallRecordUnbilledByAccount.Fields.Year_Month.ToString, DBField.SqlAggregateType.NONE, Nothing, Nothing)
    Return rtn
  End Function

  Public ReadOnly Property CreateViewSelectQueryText( _
      ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
    Get
      Dim sb As New StringBuilder(1024)
      Dim s As New CallRecordUnbilledByAccount.ViewSchema
      sb.Append(CreateSelectClause(ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))
      sb.Append(FROM)
      Dim joins As New DAOSqlJoin(sb)
      ' This is the only join. It is left outer, so calls without a site still appear, with a null
      ' site.
      joins.AddLeftOuterJoin( _
        s.CallRecord.TableName, s.CallRecord.Fn(CallRecord.Fields.SiteGUID, False), _
        s.Site.TableName, s.Site.Fn(Site.Fields.GUID, False), _
        True, Nothing, False _
      )
      ' A call is unbilled only when both BilledHistoryGUID and BillingRunGUID are null. Either
      ' one being set excludes it.
      sb.Append(WHERE)
      sb.Append(SQLExpr(s.CallRecord.Fn(CallRecord.Fields.BilledHistoryGUID, False), " IS ", DBNull.Value, GetType(System.Guid)))
      sb.Append([AND])
      sb.Append(SQLExpr(s.CallRecord.Fn(CallRecord.Fields.BillingRunGUID, False), " IS ", DBNull.Value, GetType(System.Guid)))

      ' The GROUP BY comes from ViewFields, keeping it in step with the SELECT list.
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

End Class
End Class

End Namespace
