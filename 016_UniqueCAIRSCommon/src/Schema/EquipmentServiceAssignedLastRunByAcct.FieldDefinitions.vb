' Supplies the field list and column naming for a view that gives each assigned equipment service
' item, paired with a billing account, its latest billed date from the history table. GetFields
' builds three fields. It groups on the item and account GUIDs and takes the maximum Billed_Date
' as Last_Run_Date. ViewFields caches that list and ViewFieldItem reads from it. Fn can qualify
' names with the view name, which the billed-date view uses when it tests Last_Run_Date in its
' CASE expressions.
Imports System.Runtime.InteropServices
Imports Unique.Meta
Imports Unique.Utilities
Imports Unique.Utilities.extensionsClass
Imports System.Text

Namespace Schema
Partial Public Class View
#Region "View - Common for each Contractawards, Asset, Quantity and Charge"

  Partial Public Class EquipmentServiceAssignedLastRunByAcct
    Implements IClsDatabaseView, IClsDataDefinition


#Region "Infrastructure Elements"

#Region "Table Information"

    Public Enum Fields As Integer
      GUID

      BilledAssignmentAccountGUID
      Last_Run_Date

    End Enum

    ''' <summary>
    ''' With includeViewName True, Fields.Last_Run_Date gives
    ''' "EquipmentServiceAssignedLastRunByAcct.Last_Run_Date"; otherwise just "Last_Run_Date". The
    ''' prefix is fixed text, not ViewName.
    ''' </summary>
    Public ReadOnly Property Fn(whichField As Fields, Optional includeViewName As Boolean = False) As String
      Get
        If includeViewName Then
          Return "EquipmentServiceAssignedLastRunByAcct." & whichField.ToString
        Else
          Return whichField.ToString
        End If
      End Get
    End Property

#End Region



#End Region


#Region "View Row"

#Region "Properties"
#Region "IClsDatabaseView.ViewFields"
    ''' <summary>
    ''' Gets the view fields of the 'EquipmentServiceAssignedLastRunByAcct' view.
    ''' </summary>
    ''' <value></value>
    ''' <returns>The 'EquipmentServiceAssignedLastRunByAcct' view fields. </returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ViewFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
      Get
        ' Built on first read; later reads return the same collection.
        If m_DbFields Is Nothing Then
          m_DbFields = GetFields()
        End If
        Return m_DbFields
      End Get
    End Property
#End Region

#Region "ViewFieldItem"

    ''' <summary>
    ''' Access the 'EquipmentServiceAssignedLastRunByAcct' view fields.
    ''' </summary>
    ''' <value>The 'EquipmentServiceAssignedLastRunByAcct' view fields.</value>
    ''' <returns>The 'EquipmentServiceAssignedLastRunByAcct' view fields.</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
      Get
        If IsNothing(m_DbFields) Then
          m_DbFields = ViewFields
        End If
        Return m_DbFields(whichField.ToString)
      End Get
    End Property

#End Region

#Region "ViewName"
    Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
      Get
        Return ViewNameShared
      End Get
    End Property
#End Region
#End Region

#End Region

#Region "Methods"
#Region "GetFields"
    Private Function GetFields() As DBFieldCollection
      ' The three schema objects are created only to supply their table names and column names.
      Dim schItem As New EquipmentServiceAssignedItem
      Dim schAcct As New BilledAssignmentAccounts
      Dim schHistory As New BilledHistory

      m_DbFields = New DBFieldCollection
      m_DbFields.Add(New DBField(schItem.TableName, schItem.Fn(EquipmentServiceAssignedItem.Fields.GUID, False), Fields.GUID.ToString, GetType(Guid), Nothing, DBField.SqlAggregateType.GroupBy, Nothing, False, Nothing, Nothing))
      m_DbFields.Add(New DBField(schAcct.TableName, schAcct.Fn(BilledAssignmentAccounts.Fields.GUID, False), Fields.BilledAssignmentAccountGUID.ToString, GetType(Guid), Nothing, DBField.SqlAggregateType.GroupBy, Nothing, False, Nothing, Nothing))
      ' Max on Billed_Date with the other two fields grouped gives one Last_Run_Date per item and
      ' account pair. For example, billed dates on two different days for one pair collapse to the
      ' later one.
      m_DbFields.Add(New DBField(schHistory.TableName, schHistory.Fn(BilledHistory.Fields.Billed_Date, False), Fields.Last_Run_Date.ToString, GetType(Date), Nothing, DBField.SqlAggregateType.Max, Nothing, False, Nothing, Nothing))

      Return m_DbFields
    End Function
#End Region

#Region "LastRunDateFieldQueryText"
    ''' <summary>
    ''' Builds a CASE for the last billed date. A charge with no account GUID gets MAX of
    ''' Billed_Date, a charge whose account GUID equals the account table's GUID gets the same MAX,
    ''' and any other account gives NULL.
    ''' </summary>
    Private Function LastRunDateFieldQueryText(lastBilledDateFieldName As String, schCharge As EquipmentServiceBilledRecurring, schHistory As BilledHistory, schAcct As BilledAssignmentAccounts) As String
      Dim tb As New StringBuilder(512)

      tb.Append(" CASE WHEN ")
      Dim sBilledRecurringAcctGUID As String = schCharge.Fn(EquipmentServiceBilledRecurring.Fields.BilledAssignmentAccountGUID, true)
      tb.Append(sBilledRecurringAcctGUID)
      tb.Append(" IS NULL ")
      tb.Append(" THEN ")
      ' Kept in one string so both matching branches write the same aggregate text.
      Dim sLastBilled As String = "MAX(" & schHistory.Fn(BilledHistory.Fields.Billed_Date, True) & ")"
      tb.Append(sLastBilled)
      tb.Append(" WHEN ")
      tb.Append(sBilledRecurringAcctGUID)
      tb.Append("=")
      tb.Append(schAcct.Fn(BilledAssignmentAccounts.Fields.GUID, True))
      tb.Append(" THEN ")
      tb.Append(sLastBilled)
      tb.Append(" ELSE ")
      tb.Append(" NULL ")
      tb.Append(" END AS ")
      tb.Append(lastBilledDateFieldName)

      Return tb.ToString
    End Function
#End Region
#End Region

  End Class

#End Region
End Class
End Namespace
