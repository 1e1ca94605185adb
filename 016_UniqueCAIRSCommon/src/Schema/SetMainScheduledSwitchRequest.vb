' Defines the SetMainScheduledSwitchRequest database view. GetFields builds the column list,
' ViewFields caches it in m_DbFields, and CreateViewSelectQueryText renders it as a SELECT clause
' joining SetMainScriptHistoryAssoc to SwitchRequest, UserLookup, SwitchScriptMain and
' WorkOrderMain. Only requests whose StartDate is set reach the view. Each column is exposed under
' the text of a Fields member, so Fn and ViewFieldItem address columns through that enum.
' GetMetaProperties ties the view to the Switch action class.
Option Explicit On
Option Strict On
Imports System.Text
Imports Unique.CoreBase
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
  Partial Public Class View

    Partial Public Class SetMainScheduledSwitchRequest
      Implements IClsDatabaseView
      Implements IClsDataDefinition

#Region "IClsDatabaseView"
      ''' <summary>
      ''' Returns the Meta information for this View
      ''' </summary>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim rp As New MetaSchemaProperties

        ' Adds the Switch action class to a newly created MetaSchemaProperties; nothing is cached,
        ' so each call returns a new object.
        rp.ActionClass.Add(Actions.Switch.ClassName)

        Return rp
      End Function
      ''' <summary>
      ''' Member names double as the column names in the view: GetFields passes each member's
      ''' ToString as the name in the view, and ViewFieldItem looks columns up by that same text, so
      ''' renaming a member renames the column.
      ''' </summary>
      Public Enum Fields
        SetMainGUID
        RequestGUID
        Order_Number
        User_Name
        Script_Name
        RequestDate
        Status
        StartDate
      End Enum

      ''' <summary>
      ''' Returns the bare column name with no view prefix, e.g. Fields.Order_Number gives
      ''' "Order_Number".
      ''' </summary>
      Public ReadOnly Property Fn(whichField As Fields) As String
        Get
          Return whichField.ToString()
        End Get
      End Property
      Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
        Get
          ' Goes through ViewFields rather than GetFields, so the collection is built at most once
          ' and the cached instance is reused.
          If IsNothing(m_DbFields) Then
            m_DbFields = Me.ViewFields
          End If

          ' The key is the enum member's text, which matches the name in the view given to each
          ' column in GetFields.
          Return m_DbFields(whichField.ToString())
        End Get
      End Property

      Public ReadOnly Property ViewFieldItem(whichField As NumberPlanListing.Fields) As DBField
        Get
          If IsNothing(m_DbFields) Then
            m_DbFields = Me.ViewFields
          End If

          Return m_DbFields(whichField.ToString())
        End Get
      End Property

      ''' <summary>
      ''' Returns the Sql Text necessary to create this View
      ''' </summary>
      ''' <value></value>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get
          Dim shm As New SetMainScriptHistoryAssoc
          Dim wom As New WorkOrderMain
          Dim ul As New UserLookup
          Dim ssm As New SwitchScriptMain
          Dim sr As New SwitchRequest

          Dim sb As New StringBuilder(1500)
          Dim dbf As DBField
          Dim appendComma As Boolean
          ' The SELECT list is written by hand: each column renders itself for the requested
          ' database type, and appendComma puts a separator before every column except the first.
          sb.Append("SELECT ")
          'Append the Select clause. This shows ALL the fields in the View
          For Each dbf In ViewFields
            If appendComma Then sb.Append(",")
            sb.Append(dbf.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
            appendComma = True
          Next

          ' SetMainScriptHistoryAssoc drives the query; the inner joins to SwitchRequest,
          ' UserLookup and SwitchScriptMain mean an association row shows only when its request,
          ' that request's user and its script all have matching rows.
          sb.Append([FROM] & shm.TableName & INNERJOIN & sr.TableName & [ON])
          sb.Append(shm.Fn(SetMainScriptHistoryAssoc.Fields.RequestGUID, True) & EQUAL & sr.Fn(SwitchRequest.Fields.GUID, True))
          sb.Append(INNERJOIN & ul.TableName & [ON] & sr.Fn(SwitchRequest.Fields.UserGUID, True))
          sb.Append(EQUAL & ul.Fn(UserLookup.Fields.GUID, True) & INNERJOIN & ssm.TableName)
          sb.Append([ON] & sr.Fn(SwitchRequest.Fields.ScriptGUID, True) & EQUAL & ssm.Fn(SwitchScriptMain.Fields.GUID, True))
          ' WorkOrderMain is left-joined, so requests with no order still appear, with
          ' Order_Number NULL.
          sb.Append(" LEFT JOIN " & wom.TableName & [ON] & sr.Fn(SwitchRequest.Fields.OrderGUID, True) & EQUAL)
          ' The WHERE keeps only requests that have a StartDate; rows whose start date is NULL
          ' never reach the view.
          sb.Append(wom.Fn(WorkOrderMain.Fields.GUID, True) & WHERE & sr.Fn(SwitchRequest.Fields.StartDate, True))
          sb.Append(" IS NOT NULL")
          Return sb.ToString
        End Get
      End Property

      ''' <summary>
      ''' Cache of the view's columns, filled on first use by ViewFields and read by both
      ''' ViewFieldItem lookups.
      ''' </summary>
      Private m_DbFields As DBFieldCollection

      ''' <summary>
      ''' Returns all the fields necessary for building this View
      ''' </summary>
      ''' <value></value>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
        Get
          ' Lazy build: the first call runs GetFields, later calls return the same collection
          ' instance.
          If m_DbFields Is Nothing Then
            m_DbFields = GetFields()
          End If
          Return m_DbFields
        End Get
      End Property

      Private Function GetFields() As DBFieldCollection
        Dim shm As New SetMainScriptHistoryAssoc
        Dim wom As New WorkOrderMain
        Dim ul As New UserLookup
        Dim ssm As New SwitchScriptMain
        Dim sr As New SwitchRequest

        ' GetFields stores the new collection in the cache itself as well as returning it, so the
        ' assignment in ViewFields stores the same instance.
        m_DbFields = New DBFieldCollection
        ' Most columns are built explicitly from source table, source column, view column name and
        ' .NET type; the order of the Add calls is the column order of the SELECT list.
        m_DbFields.Add(New DBField(shm.TableName, shm.Fn(SetMainScriptHistoryAssoc.Fields.SetMainGUID), Fields.SetMainGUID.ToString(), GetType(Guid)))
        m_DbFields.Add(New DBField(shm.TableName, shm.Fn(SetMainScriptHistoryAssoc.Fields.RequestGUID), Fields.RequestGUID.ToString(), GetType(Guid)))
        m_DbFields.Add(New DBField(wom.TableName, wom.Fn(WorkOrderMain.Fields.Order_Number), Fields.Order_Number.ToString(), GetType(String)))
        m_DbFields.Add(New DBField(ul.TableName, ul.Fn(UserLookup.Fields.User_Name), Fields.User_Name.ToString(), GetType(String)))
        m_DbFields.Add(New DBField(ssm.TableName, ssm.Fn(SwitchScriptMain.Fields.Script_Name), Fields.Script_Name.ToString(), GetType(String)))
        m_DbFields.Add(New DBField(sr.TableName, sr.Fn(SwitchRequest.Fields.RequestDate), Fields.RequestDate.ToString(), GetType(DateTime)))
        ' Status instead reuses the DBField that SwitchRequest defines and only renames it, so its
        ' type comes from that definition.
        m_DbFields.Add(sr(SwitchRequest.Fields.Status), Fields.Status.ToString())
        m_DbFields.Add(New DBField(sr.TableName, sr.Fn(SwitchRequest.Fields.StartDate), Fields.StartDate.ToString(), GetType(DateTime)))
        Return m_DbFields

      End Function
      ''' <summary>
      ''' Returns the name of the View
      ''' </summary>
      ''' <value></value>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
        Get
          ' Returns the shared view name, so every instance reports the same name.
          Return ViewNameShared
        End Get
      End Property
#End Region


    End Class

  End Class

End Namespace
