' Describes the SwitchScriptHistory view, which lists switch requests with their script, return
' values and messages, user and work order. GetFields builds the column set from the table
' definitions held by a QuerySchema, ViewFields caches it in m_DbFields, and
' CreateViewSelectQueryText renders that set into a SELECT clause followed by a chain of left
' outer joins off SwitchRequest. Every Fields member names one view column, which Fn and
' ViewFieldItem use to address it. GetMetaProperties links the view to the Switch action class.
Option Explicit On
Option Strict On

Imports System.Text
Imports Unique.CoreBase
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
  Partial Public Class View
    Partial Public Class SwitchScriptHistory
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

        ' Adds the Switch action class to a newly created metadata object on each call.
        rp.ActionClass.Add(Actions.Switch.ClassName)

        Return rp
      End Function

      ''' <summary>
      ''' Returns the Sql Text necessary to create this View
      ''' </summary>
      ''' <value></value>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get
          ' QuerySchema supplies the table definitions whose TableName and Fn give the join
          ' columns; GetFields works from its own separate instance.
          Dim qsch As New QuerySchema

          Dim sb As New StringBuilder(1024)
          ' The SELECT list comes from ViewFields, so each column GetFields lists has to come from
          ' SwitchRequest or a table joined below.
          sb.Append(View.CreateSelectClause(Me.ViewFields, databaseType))

          sb.Append([FROM])

          ' DAOSqlJoin is handed sb and its join text lands there, after FROM, in the order the
          ' joins are added.
          Dim sqljoin As New Unique.CoreBase.Root.DAOCore.DAOSqlJoin(sb)

          ' All four joins are left outer joins from SwitchRequest, so a request appears even with
          ' no script, return value, user or order; the columns from the missing side are then
          ' NULL. Only this first call passes True.
          sqljoin.AddLeftOuterJoin(qsch.SwitchRequest.TableName, qsch.SwitchRequest.Fn(SwitchRequest.Fields.ScriptGUID), qsch.SwitchScriptMain.TableName, qsch.SwitchScriptMain.Fn(SwitchScriptMain.Fields.GUID), True)
          ' A request with more than one SwitchRequestReturnValue row appears once per such row.
          sqljoin.AddLeftOuterJoin(qsch.SwitchRequest.TableName, qsch.SwitchRequest.Fn(SwitchRequest.Fields.GUID), qsch.SwitchRequestReturnValue.TableName, qsch.SwitchRequestReturnValue.Fn(SwitchRequestReturnValue.Fields.RequestGUID), False)
          sqljoin.AddLeftOuterJoin(qsch.SwitchRequest.TableName, qsch.SwitchRequest.Fn(SwitchRequest.Fields.UserGUID), qsch.UserLookup.TableName, qsch.UserLookup.Fn(Schema.UserLookup.Fields.GUID), False)
          sqljoin.AddLeftOuterJoin(qsch.SwitchRequest.TableName, qsch.SwitchRequest.Fn(SwitchRequest.Fields.OrderGUID), qsch.WorkOrderMain.TableName, qsch.WorkOrderMain.Fn(WorkOrderMain.Fields.GUID), False)



          Return sb.ToString
        End Get
      End Property

#Region "FieldManagement"

      ''' <summary>
      ''' Each member's text is a column name in the view; GetFields assigns these names, so a new
      ''' member needs a matching Add there before Fn or ViewFieldItem can use it.
      ''' </summary>
      Public Enum Fields
        GUID
        SwitchGUID
        Order_Number
        User_Name
        Script_Name
        Process_Name
        Request_Date
        Status
        Start_Date
        Return_Value
        Warning_Message
        Error_Message
        Notification_Message
        ' The request's end (SwitchRequest.EndDate), named by the client's FrmRequestSchedule.
        End_Date
      End Enum

      ''' <summary>
      ''' Cache of the view's columns, filled on first use by ViewFields and read by ViewFieldItem.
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
          ' Lazy build: GetFields runs once, later calls return the same collection.
          If m_DbFields Is Nothing Then
            m_DbFields = GetFields()
          End If
          Return m_DbFields
        End Get
      End Property

      ''' <summary>
      ''' Builds a new collection on every call; only ViewFields keeps the result.
      ''' </summary>
      Private Function GetFields() As DBFieldCollection
        Dim qsch As New QuerySchema

        Dim db As New DBFieldCollection
        ' Each Add takes the source table's own DBField from QuerySchema and gives it the Fields
        ' member's text as its view name; the Add order is the SELECT column order, which differs
        ' from the enum order for the message columns.
        db.Add(qsch.SwitchRequest(SwitchRequest.Fields.GUID), Fields.GUID.ToString())
        ' SwitchGUID is the only column added through AddWithoutRelationship; all the others use
        ' Add.
        db.AddWithoutRelationship(qsch.SwitchRequest(SwitchRequest.Fields.SwitchGUID), Fields.SwitchGUID.ToString())
        db.Add(qsch.WorkOrderMain(WorkOrderMain.Fields.Order_Number), Fields.Order_Number.ToString())
        db.Add(qsch.UserLookup(UserLookup.Fields.User_Name), Fields.User_Name.ToString())
        db.Add(qsch.SwitchScriptMain(SwitchScriptMain.Fields.Script_Name), Fields.Script_Name.ToString())
        db.Add(qsch.SwitchRequest(SwitchRequest.Fields.ProcessName), Fields.Process_Name.ToString())
        db.Add(qsch.SwitchRequest(SwitchRequest.Fields.RequestDate), Fields.Request_Date.ToString())
        db.Add(qsch.SwitchRequest(SwitchRequest.Fields.Status), Fields.Status.ToString())
        db.Add(qsch.SwitchRequest(SwitchRequest.Fields.StartDate), Fields.Start_Date.ToString())
        db.Add(qsch.SwitchRequestReturnValue(SwitchRequestReturnValue.Fields.ReturnValue), Fields.Return_Value.ToString())
        db.Add(qsch.SwitchRequestReturnValue(SwitchRequestReturnValue.Fields.NotificationMessage), Fields.Notification_Message.ToString())
        db.Add(qsch.SwitchRequestReturnValue(SwitchRequestReturnValue.Fields.WarningMessage), Fields.Warning_Message.ToString())
        db.Add(qsch.SwitchRequestReturnValue(SwitchRequestReturnValue.Fields.ErrorMesssage), Fields.Error_Message.ToString())
        ' End_Date is read from SwitchRequest, not from the left-joined return values, so it is
        ' unaffected when no return-value row matches.
        db.Add(qsch.SwitchRequest(SwitchRequest.Fields.EndDate), Fields.End_Date.ToString())

        Return db

      End Function

      ''' <summary>
      ''' Returns a valid Field item from the View schema
      ''' </summary>
      ''' <value></value>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
        Get
          ' Routes through ViewFields so the collection is built once and shared.
          If IsNothing(m_DbFields) Then
            m_DbFields = Me.ViewFields
          End If

          ' Looked up by the enum member's text, the same name GetFields assigned.
          Return m_DbFields(whichField.ToString())
        End Get
      End Property

      ''' <summary>
      ''' Returns the name of a field, optionally prefixed with the name of the View
      ''' </summary>
      ''' <value></value>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public ReadOnly Property Fn(whichField As Fields, Optional includeViewName As Boolean = False) As String
        Get
          ' With includeViewName the name is qualified, e.g. Fields.Status gives ViewNameShared
          ' followed by ".Status"; otherwise just "Status".
          If includeViewName Then
            Return ViewNameShared & "." & whichField.ToString()
          Else
            Return whichField.ToString()
          End If
        End Get
      End Property
#End Region

#Region "IClsDatabaseView"
      ''' <summary>
      ''' Returns the name of the View
      ''' </summary>
      ''' <value></value>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
        Get
          ' Returns the shared view name, the same one Fn uses as its prefix.
          Return ViewNameShared
        End Get
      End Property


#End Region

#End Region

    End Class
  End Class
End Namespace
