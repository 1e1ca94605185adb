Imports System.Text
Imports Unique.CoreBase
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Meta
Imports Unique.Utilities

Namespace Schema

Partial Public Class View

Partial Public Class CallRecordBilledByAccount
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
      ' With includeViewName the name is prefixed with ViewName and a dot, e.g. Total_Cost becomes
      ' ViewName & ".Total_Cost". Otherwise the bare enum name is returned.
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
      ' The lookup is keyed by the enum member's name, so each Fields member must match an alias
      ' passed to rtn.Add in GetFields.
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
    Dim s As New CallRecordBilledByAccount.ViewSchema
    Dim rtn As New DBFieldCollection
    ' Fields marked NONE become GROUP BY columns. Totals are therefore split by account,
    ' extension, site, Year_Month and billed fiscal year.
    rtn.Add(s.CallRecord.DBFieldItem(CallRecord.Fields.BACGUID), CallRecordBilledByAccount.Fields.BACGUID.ToString, DBField.SqlAggregateType.NONE, Nothing, Nothing)
    rtn.Add(s.CallRecord.DBFieldItem(CallRecord.Fields.Extension), CallRecordBilledByAccount.Fields.Extension.ToString, DBField.SqlAggregateType.NONE, Nothing, Nothing)
    rtn.Add(s.Site.DBFieldItem(Site.Fields.GUID), CallRecordBilledByAccount.Fields.SiteGUID.ToString, DBField.SqlAggregateType.NONE, Nothing, Nothing)
    rtn.Add(s.Site.DBFieldItem(Site.Fields.Site), CallRecordBilledByAccount.Fields.Site.ToString, DBField.SqlAggregateType.NONE, Nothing, Nothing)
    ' SQL COUNT(column) skips nulls, so a call with a null Call_Date is not counted.
    rtn.Add(s.CallRecord.DBFieldItem(CallRecord.Fields.Call_Date), CallRecordBilledByAccount.Fields.Total_Calls.ToString, DBField.SqlAggregateType.COUNT, Nothing, Nothing)
    rtn.Add(s.CallRecord.DBFieldItem(CallRecord.Fields.Cost), CallRecordBilledByAccount.Fields.Total_Cost.ToString, DBField.SqlAggregateType.SUM, Nothing, Nothing)
    rtn.Add(s.CallRecord.DBFieldItem(CallRecord.Fields.Year_Month), CallRecordBilledByAccount.Fields.Year_Month.ToString, DBField.SqlAggregateType.NONE, Nothing, Nothing)
    rtn.Add(s.BilledHistory.DBFieldItem(BilledHistory.Fields.Fiscal_Year), CallRecordBilledByAccount.Fields.Billed_Fiscal_Year.ToString, DBField.SqlAggregateType.NONE, Nothing, Nothing)
    Return rtn
  End Function

  Public ReadOnly Property CreateViewSelectQueryText( _
      ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
    Get
      Dim sb As New StringBuilder(1024)
      Dim s As New CallRecordBilledByAccount.ViewSchema
      sb.Append(CreateSelectClause(Me.ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))
      sb.Append(FROM)
      Dim joins As New DAOSqlJoin(sb)
      ' This inner join drops any call with no matching BilledHistory row. That is what limits the
      ' view to billed calls.
      joins.AddInnerJoin( _
        s.CallRecord.TableName, s.CallRecord.Fn(CallRecord.Fields.BilledHistoryGUID, False), _
        s.BilledHistory.TableName, s.BilledHistory.Fn(BilledHistory.Fields.GUID, False), _
        True, Nothing, False _
      )
      ' A left outer join keeps calls that have no site. Their SiteGUID and Site are null and
      ' group together.
      joins.AddLeftOuterJoin( _
        s.CallRecord.TableName, s.CallRecord.Fn(CallRecord.Fields.SiteGUID, False), _
        s.Site.TableName, s.Site.Fn(Site.Fields.GUID, False), _
        False, Nothing, False _
      )
      ' The GROUP BY is built from the same ViewFields as the SELECT, so a new NONE field is
      ' grouped on automatically.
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
