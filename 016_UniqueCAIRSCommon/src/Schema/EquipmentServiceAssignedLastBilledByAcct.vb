' Describes a database view that reads every column from the
' EquipmentServiceAssignedBilledDateByAcct view and keeps only rows whose run and matched billed
' dates line up. GetFields builds the four-column field list, and ViewFields builds it on first
' read and caches it in m_DbFields. CreateViewSelectQueryText and ViewFieldItem both read that
' cached list, so the column set is defined in one place. GetMetaProperties attaches two action
' class names to the view's metadata.
Imports System.Text
Imports System.Runtime.InteropServices
Imports Unique.Meta
Imports Unique.Utilities
Imports Unique.Utilities.extensionsClass

Namespace Schema
Partial Public Class View
#Region "View - Common for each Equipment Service Item primary and addition"

  Partial Public Class EquipmentServiceAssignedLastBilledByAcct
    Implements IClsDataDefinition, IClsDatabaseView

#Region "Infrastructure Elements"

    ''' <summary>
    ''' Nothing is set up here; the field list is built on first use of ViewFields.
    ''' </summary>
    Public Sub New()
    End Sub

#Region "Table Information"

    ''' <summary>
    ''' Last_Bill_Date is filled from the date view's Bill_To_Date, not from a column of the same
    ''' name.
    ''' </summary>
    Public Enum Fields
      GUID

      BilledAssignmentAccountGUID
      Last_Bill_Date

      Last_Run_Date
    End Enum

    Public ReadOnly Property Fn(whichField As Fields) As String
      Get
        ' Column names are the enum member names, so Fields.Last_Run_Date gives "Last_Run_Date".
        Return whichField.ToString
      End Get
    End Property


#End Region

    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim pps As New Meta.DBSchema.MetaSchemaProperties
      ' Both names go into the metadata's ActionClass collection in this order.
      pps.ActionClass.Add("EquipmentServiceMain")
      pps.ActionClass.Add("EquipmentServiceItem")
      Return pps
    End Function

#End Region

#Region "View Row"

#Region "Properties"

    ''' <summary>
    ''' Every column comes from the billed-date view, so that view has to exist before this one.
    ''' </summary>
    Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
      Get
        Dim schDate As New View.EquipmentServiceAssignedBilledDateByAcct
        Dim tb As New StringBuilder(1024)
        ' The select list comes from ViewFields, whose four fields GetFields marks with
        ' SqlAggregateType.GroupBy.
        tb.Append(CreateSelectClause(ViewFields, databaseType, Nothing, Nothing, True, False, Nothing))
        tb.Append(FROM)
        tb.Append(schDate.ViewName)
        tb.Append(WHERE)
        ' sAnd is appended twice. AND binds tighter than OR, so a row passes when Last_Run_Date
        ' and MatchingBilledDate are both NULL, or when MatchingBilledDate equals Last_Run_Date.
        ' The equality is never true when either side is NULL.
        Dim sAnd As String = "(" + schDate.Fn(View.EquipmentServiceAssignedBilledDateByAcct.Fields.Last_Run_Date) + " IS NULL" + ")" + [AND] + "(" + schDate.Fn(View.EquipmentServiceAssignedBilledDateByAcct.Fields.MatchingBilledDate) + " IS NULL" + ")"
        tb.Append(sAnd)
        tb.Append([OR])
        tb.Append(sAnd)
        ' Only the second copy of sAnd gets the Bill_To_Date NOT NULL test, so the first copy
        ' alone already admits rows where both dates are NULL, whatever Bill_To_Date holds.
        tb.Append(" AND (")
        tb.Append(schDate.Fn(View.EquipmentServiceAssignedBilledDateByAcct.Fields.Bill_To_Date))
        tb.Append(" IS NOT NULL)")
        tb.Append([OR])
        ' This third term admits a row whose MatchingBilledDate equals its Last_Run_Date, with no
        ' check on Bill_To_Date.
        tb.Append("(")
        tb.Append(schDate.Fn(View.EquipmentServiceAssignedBilledDateByAcct.Fields.Last_Run_Date))
        tb.Append(EQUAL)
        tb.Append(schDate.Fn(View.EquipmentServiceAssignedBilledDateByAcct.Fields.MatchingBilledDate))
        tb.Append(")")

        Return tb.ToString
      End Get
    End Property

#Region "IClsDatabaseView.ViewFields"
    Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
      Get
        ' GetFields runs once, and later reads return the same collection instance.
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
        ' If the cache is empty, reading ViewFields fills it, so a lookup works without an earlier
        ' ViewFields call.
        If IsNothing(m_DbFields) Then
          m_DbFields = ViewFields
        End If
        ' The key is the enum name, the same string GetFields passes as each field's third
        ' constructor argument.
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
      ' This instance is used only for its ViewName and Fn, so every field's source is the date
      ' view.
      Dim schDate As New View.EquipmentServiceAssignedBilledDateByAcct

      m_DbFields = New DBFieldCollection
      ' Each field is declared with the date view's name first, then the date view's column name,
      ' then this view's enum name.
      m_DbFields.Add(New DBField(schDate.ViewName, schDate.Fn(View.EquipmentServiceAssignedBilledDateByAcct.Fields.GUID), Fields.GUID.ToString, GetType(Guid), Nothing, DBField.SqlAggregateType.GroupBy, Nothing, False, Nothing, Nothing))
      m_DbFields.Add(New DBField(schDate.ViewName, schDate.Fn(View.EquipmentServiceAssignedBilledDateByAcct.Fields.BilledAssignmentAccountGUID), Fields.BilledAssignmentAccountGUID.ToString, GetType(Guid), Nothing, DBField.SqlAggregateType.GroupBy, Nothing, False, Nothing, Nothing))
      ' This renames the date view's Bill_To_Date to Last_Bill_Date here. The source value is NULL
      ' whenever the item has no last run.
      m_DbFields.Add(New DBField(schDate.ViewName, schDate.Fn(View.EquipmentServiceAssignedBilledDateByAcct.Fields.Bill_To_Date), Fields.Last_Bill_Date.ToString, GetType(Date), Nothing, DBField.SqlAggregateType.GroupBy, Nothing, False, Nothing, Nothing))
      m_DbFields.Add(New DBField(schDate.ViewName, schDate.Fn(View.EquipmentServiceAssignedBilledDateByAcct.Fields.Last_Run_Date), Fields.Last_Run_Date.ToString, GetType(Date), Nothing, DBField.SqlAggregateType.GroupBy, Nothing, False, Nothing, Nothing))

      Return m_DbFields
    End Function
#End Region

#End Region

#End Region

  End Class

#End Region
End Class
End Namespace
