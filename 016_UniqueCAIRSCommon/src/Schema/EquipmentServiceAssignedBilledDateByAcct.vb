' Defines a database view that reports, for each item and billing account row of the last-run
' view, the bill-to date of its recurring charge and the billed date of the matching history
' record. GetFields builds the field list once, and CreateViewSelectQueryText walks that list to
' write the SELECT. It swaps two of the columns for CASE expressions, then adds the joins and a
' GROUP BY drawn from the same list. Because the select columns and the grouping share one
' collection, a field added in GetFields appears in both clauses.
Imports System.Text
Imports System.Runtime.InteropServices
Imports Unique.Meta
Imports Unique.Utilities
Imports Unique.Utilities.extensionsClass

Namespace Schema
Partial Public Class View
#Region "View - Common for each Equipment Service Item primary and addition"

  Partial Public Class EquipmentServiceAssignedBilledDateByAcct
    Implements IClsDataDefinition, IClsDatabaseView


#Region "Infrastructure Elements"

    Public Sub New()
    End Sub

#Region "Table Information"

    Public Enum Fields
      GUID

      BilledAssignmentAccountGUID
      Last_Run_Date
      Bill_To_Date

      MatchingBilledDate
    End Enum

    ''' <summary>
    ''' Gives the bare enum name, e.g. Fields.Bill_To_Date gives "Bill_To_Date". These strings must
    ''' match the view names passed to DBField in GetFields, because the select loop and
    ''' ViewFieldItem find fields by them.
    ''' </summary>
    Public ReadOnly Property Fn(whichField As Fields) As String
      Get
        Return whichField.ToString
      End Get
    End Property


#End Region

    ''' <summary>
    ''' Builds a new MetaSchemaProperties on each call and tags it with two action-class names, in
    ''' this order.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim pps As New Meta.DBSchema.MetaSchemaProperties
      pps.ActionClass.Add("EquipmentServiceMain")
      pps.ActionClass.Add("EquipmentServiceItem")
      Return pps
    End Function

#End Region

#Region "View Row"


#Region "Properties"

    Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
      Get
        Dim schLastRun As New View.EquipmentServiceAssignedLastRunByAcct
        Dim schCharge As New EquipmentServiceBilledRecurring
        Dim schHistory As New BilledHistory
        Dim sb As New System.Text.StringBuilder
        'Select clause
        sb.Append("SELECT DISTINCT ")
        ' False only before the first column, so commas go between columns and never before the
        ' first; five fields give four commas.
        Dim bIsOk As Boolean = False
        For Each fld As DBField In ViewFields
          If bIsOk Then sb.Append(",")
          ' Matched by view name rather than by position, so reordering GetFields keeps these
          ' substitutions.
          If fld.NameInView = Fn(Fields.Bill_To_Date) Then
            sb.Append(BillToDateQueryText(fld.NameInView, schLastRun, schCharge))
          ElseIf fld.NameInView = Fn(Fields.MatchingBilledDate) Then
            sb.Append(BilledDateQueryText(fld.NameInView, schLastRun, schHistory))
          Else
            sb.Append(fld.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
          End If
          bIsOk = True
        Next

        ' The first join call pairs the history GUID with the charge's BilledHistoryGUID. The
        ' second, through SQLRightOuterJoin, pairs the charge's item GUID with the last-run view's
        ' GUID.
        sb.Append(FROM)
        'table(s) start
        sb.Append(ADOMod.SQLInnerJoin(schHistory.TableName, schHistory.Fn(BilledHistory.Fields.GUID, False),
                                      schCharge.TableName, schCharge.Fn(EquipmentServiceBilledRecurring.Fields.BilledHistoryGUID, False), True, Nothing, False))
        'children
        sb.Append(ADOMod.SQLRightOuterJoin(schCharge.TableName, schCharge.Fn(EquipmentServiceBilledRecurring.Fields.EquipmentServiceAssignedItemGUID, False),
                                          schLastRun.ViewName, schLastRun.Fn(View.EquipmentServiceAssignedLastRunByAcct.Fields.GUID, False), False, Nothing))
        'table(s) end

        'GROUP clause
        sb.Append(CreateGroupByClause(ViewFields, databaseType, Nothing))

        Return sb.ToString
      End Get
    End Property

#Region "IClsDatabaseView.ViewFields"
    Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
      Get
        ' Built lazily on first read and reused afterwards, so the select list, the grouping and
        ' ViewFieldItem all see the same instances.
        If m_DbFields Is Nothing Then
          m_DbFields = GetFields()
        End If
        Return m_DbFields
      End Get
    End Property
#End Region

#Region "ViewFieldItem"
    Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
      Get
        If IsNothing(m_DbFields) Then
          m_DbFields = ViewFields
        End If
        ' Looks the field up by the enum name, the same string each DBField received as its name
        ' in the view.
        Return m_DbFields(whichField.ToString)
      End Get
    End Property
#End Region

#Region "ViewName"
    Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
      Get
        Return ViewNameShared
      End Get
    End Property
#End Region

#End Region

#Region "Methods"

#Region "GetFields"
    Private Function GetFields() As DBFieldCollection
      Dim schLastRun As New View.EquipmentServiceAssignedLastRunByAcct
      Dim schCharge As New EquipmentServiceBilledRecurring
      Dim schHistory As New BilledHistory

      m_DbFields = New DBFieldCollection
      ' All five fields are marked GroupBy and none is aggregated, unlike the Max on Last_Run_Date
      ' in the last-run view.
      m_DbFields.Add(New DBField(schLastRun.ViewName, schLastRun.Fn(View.EquipmentServiceAssignedLastRunByAcct.Fields.GUID, False), Fields.GUID.ToString, GetType(Guid), Nothing, DBField.SqlAggregateType.GroupBy, Nothing, False, Nothing, Nothing))
      m_DbFields.Add(New DBField(schLastRun.ViewName, schLastRun.Fn(View.EquipmentServiceAssignedLastRunByAcct.Fields.BilledAssignmentAccountGUID, False), Fields.BilledAssignmentAccountGUID.ToString, GetType(Guid), Nothing, DBField.SqlAggregateType.GroupBy, Nothing, False, Nothing, Nothing))
      m_DbFields.Add(New DBField(schLastRun.ViewName, schLastRun.Fn(View.EquipmentServiceAssignedLastRunByAcct.Fields.Last_Run_Date, False), Fields.Last_Run_Date.ToString, GetType(Date), Nothing, DBField.SqlAggregateType.GroupBy, Nothing, False, Nothing, Nothing))
      ' Bill_To_Date comes from the recurring charge table and MatchingBilledDate from the history
      ' table's Billed_Date; the select list replaces both with CASE expressions.
      m_DbFields.Add(New DBField(schCharge.TableName, schCharge.Fn(EquipmentServiceBilledRecurring.Fields.Bill_To_Date, False), Fields.Bill_To_Date.ToString, GetType(Date), Nothing, DBField.SqlAggregateType.GroupBy, Nothing, False, Nothing, Nothing))
      m_DbFields.Add(New DBField(schHistory.TableName, schHistory.Fn(BilledHistory.Fields.Billed_Date, False), Fields.MatchingBilledDate.ToString, GetType(Date), Nothing, DBField.SqlAggregateType.GroupBy, Nothing, False, Nothing, Nothing))

      Return m_DbFields
    End Function
#End Region

#Region "BillToDateQueryText"
    ''' <summary>
    ''' Returns text such as " CASE WHEN EquipmentServiceAssignedLastRunByAcct.Last_Run_Date IS NULL
    ''' THEN NULL ELSE &lt;charge Bill_To_Date&gt; END AS Bill_To_Date". The bill-to date is blanked
    ''' whenever the row has no run date.
    ''' </summary>
    Private Function BillToDateQueryText(billToDateFieldName As String, schLastRun As View.EquipmentServiceAssignedLastRunByAcct, schCharge As EquipmentServiceBilledRecurring) As String
      Dim tb As New StringBuilder(512)

      tb.Append(" CASE WHEN ")
      tb.Append(schLastRun.Fn(View.EquipmentServiceAssignedLastRunByAcct.Fields.Last_Run_Date, True))
      tb.Append(" IS NULL ")
      tb.Append(" THEN ")
      tb.Append("NULL")
      tb.Append(" ELSE ")
      tb.Append(schCharge.Fn(EquipmentServiceBilledRecurring.Fields.Bill_To_Date, True))
      tb.Append(" END AS ")
      tb.Append(billToDateFieldName)

      Return tb.ToString
    End Function
#End Region

#Region "BilledDateQueryText"
    ''' <summary>
    ''' Same shape as BillToDateQueryText, but yields the history table's Billed_Date, again NULL
    ''' when Last_Run_Date is NULL.
    ''' </summary>
    Private Function BilledDateQueryText(billedDateFieldName As String, schLastRun As View.EquipmentServiceAssignedLastRunByAcct, schHistory As BilledHistory) As String
      Dim tb As New StringBuilder(512)

      tb.Append(" CASE WHEN ")
      tb.Append(schLastRun.Fn(View.EquipmentServiceAssignedLastRunByAcct.Fields.Last_Run_Date, True))
      tb.Append(" IS NULL ")
      tb.Append(" THEN ")
      tb.Append("NULL")
      tb.Append(" ELSE ")
      tb.Append(schHistory.Fn(BilledHistory.Fields.Billed_Date, True))
      tb.Append(" END AS ")
      tb.Append(billedDateFieldName)

      Return tb.ToString
    End Function
#End Region

#End Region

#End Region


  End Class

#End Region
End Class
End Namespace
