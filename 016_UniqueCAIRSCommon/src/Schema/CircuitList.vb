' Builds the SQL SELECT text for a circuit listing view by chaining joins outward from the circuit
' table. ViewFields supplies the column list, built once by GetFields and cached in m_DbFields.
' CreateViewSelectQueryText appends the select clause, then FROM, then each join in order, since
' each join refers to a table brought in by an earlier one. GetMetaProperties tags the view with
' the "Circuit" action class.
Imports Unique.CoreBase
Imports Unique.Utilities
Imports System.Text

Namespace Schema

Partial Public Class View
Partial Public Class CircuitList
  Implements IClsDatabaseView
  Implements IClsDataDefinition
  Implements IClsPrimaryRecord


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

    ' The only action class entry for this view is "Circuit".
    ReturnProperties.ActionClass.Add("Circuit")

    Return ReturnProperties
  End Function

#End Region



#End Region  '"Custom Methods"

#Region "Data Definitions"

  ''' <summary>
  ''' The text has no WHERE or GROUP BY, so every circuit with a site and circuit type appears. Left
  ''' joins that match many rows repeat it; for example, a circuit with three segments yields at
  ''' least three rows.
  ''' </summary>
  Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
    Get
      Dim s As CircuitViewSchemaHelper = New CircuitViewSchemaHelper
      Dim bld As New StringBuilder(1500)

      bld.Append(View.CreateSelectClause(ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))
      bld.Append(FROM)

      ' Inner joins drop any circuit that has no matching site or circuit type. Only this first
      ' join passes True for the flag after the key names.
      bld.Append(ADOMod.SQLInnerJoin(s.Circuit.TableName, s.Circuit.Fn(Circuit.Fields.SiteGUID, False), s.Site.TableName, s.Site.Fn(Site.Fields.GUID, False), True, Nothing, False))
      bld.Append(ADOMod.SQLInnerJoin(s.Circuit.TableName, s.Circuit.Fn(Circuit.Fields.CircuitTypeGUID, False), s.CircuitType.TableName, s.CircuitType.Fn(CircuitType.Fields.GUID, False), False, Nothing, False))
      ' Left outer joins keep circuits with no organization or subscriber; those columns come back
      ' null.
      bld.Append(ADOMod.SQLLeftOuterJoin(s.Circuit.TableName, s.Circuit.Fn(Circuit.Fields.OrganizationGUID, False), s.OrgData.TableName, s.OrgData.Fn(OrgData.Fields.GUID, False), False, Nothing))
      bld.Append(ADOMod.SQLLeftOuterJoin(s.Circuit.TableName, s.Circuit.Fn(Circuit.Fields.SubscriberGUID, False), s.Subscriber.TableName, s.Subscriber.Fn(SubscriberMain.Fields.GUID, False), False, Nothing))

      ' Physical chain: circuit to segment to assignment to cross connect. Each join keys on the
      ' GUID of the table joined just before it, so the order of these lines must be kept.
      bld.Append(ADOMod.SQLLeftOuterJoin(s.Circuit.TableName, s.Circuit.Fn(Circuit.Fields.GUID, False), s.Segment.TableName, s.Segment.Fn(Segment.Fields.CircuitGUID, False), False, Nothing))
      bld.Append(ADOMod.SQLLeftOuterJoin(s.Segment.TableName, s.Segment.Fn(Segment.Fields.GUID, False), s.Assign.TableName, s.Assign.Fn(Assignment.Fields.SegmentGUID, False), False, Nothing))
      bld.Append(ADOMod.SQLLeftOuterJoin(s.Assign.TableName, s.Assign.Fn(Assignment.Fields.GUID, False), s.CrossMain.TableName, s.CrossMain.Fn(CrossConnect.Fields.AssignmentGUID, False), False, Nothing))
      bld.Append(ADOMod.SQLLeftOuterJoin(s.CrossMain.TableName, s.CrossMain.Fn(CrossConnect.Fields.BuildingGUID, False), s.Building.TableName, s.Account.Fn(BillingAccount.Fields.GUID, False), False, Nothing))

      ' Joins a view rather than a table, so it uses ViewName and Fn without the extra flag.
      bld.Append(ADOMod.SQLLeftOuterJoin(s.CrossMain.TableName, s.CrossMain.Fn(CrossConnect.Fields.GUID, False), s.FirstPath.ViewName, s.FirstPath.Fn(ConnectivityFirstPath.Fields.GUID), False, Nothing))

      ' Billing chain: circuit to association to billed assignment to account management to
      ' billing account, again in dependency order.
      bld.Append(ADOMod.SQLLeftOuterJoin(s.Circuit.TableName, s.Circuit.Fn(Circuit.Fields.GUID, False), s.Assoc.TableName, s.Assoc.Fn(BilledAssignmentCircuitAssoc.Fields.CircuitGUID, False), False, Nothing))
      bld.Append(ADOMod.SQLLeftOuterJoin(s.Assoc.TableName, s.Assoc.Fn(BilledAssignmentCircuitAssoc.Fields.BilledAssignmentGUID, False), s.BilledAssn.TableName, s.BilledAssn.Fn(BilledAssignment.Fields.GUID, False), False, Nothing))
      bld.Append(ADOMod.SQLLeftOuterJoin(s.BilledAssn.TableName, s.BilledAssn.Fn(BilledAssignment.Fields.GUID, False), s.AcctManagement.TableName, s.AcctManagement.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGUID, False), False, Nothing))
      bld.Append(ADOMod.SQLLeftOuterJoin(s.AcctManagement.TableName, s.AcctManagement.Fn(BilledAssignmentAccounts.Fields.BillingAccountGUID, False), s.Account.TableName, s.Account.Fn(BillingAccount.Fields.GUID, False), False, Nothing))

      Return bld.ToString

    End Get
  End Property

  ''' <summary>
  ''' Returns the bare Circuit field name with no table or view prefix.
  ''' </summary>
  Public ReadOnly Property Fn(ByVal whichField As Circuit.Fields) As String
    Get
      Return whichField.ToString
    End Get
  End Property

  ''' <summary>
  ''' Creates the database fields.
  ''' </summary>
  ''' <value></value>
  ''' <remarks></remarks>
  Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
    Get
      ' Builds the collection on first use only; later calls return the same cached object.
      If m_DbFields Is Nothing Then m_DbFields = GetFields()
      Return m_DbFields
    End Get
  End Property

#End Region  '"Data Definitions"

#End Region  '"IClsDatabaseView Implementations"

End Class
End Class

End Namespace
