' Describes a read-only view that joins the main-script association table to the
' SwitchScriptHistory view, so the script runs tied to a set can be listed. GetFields builds the
' column list, and ViewFields caches it in a shared collection that ViewFieldItem and
' CreateViewSelectQueryText then read. Each column keeps its source table or view, its source
' column and the name it gets in this view, which is taken from the Fields enum. Lookups by enum
' name depend on that name.
Imports System.ComponentModel
Imports System.Text
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.Utilities.DBField

Namespace Schema

    ''' <summary>
    ''' DNR Main Script Plus 1 AssocTable
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class View

        Partial Public Class SetMainScriptHistory
            Implements IClsDataDefinition, IClsDatabaseView

            ''' <summary>
            ''' Shared across instances. It stays Nothing until ViewFields or ViewFieldItem first
            ''' runs, and after that every instance reads the same collection.
            ''' </summary>
            Private Shared m_DbFields As DBFieldCollection

            ''' <summary>
            ''' Fills the shared collection on first read and returns the same collection
            ''' afterwards, so changes to GetFields only take effect in a fresh process.
            ''' </summary>
            Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If (m_DbFields Is Nothing) Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property


            ''' <summary>
            ''' Builds a new collection on each call. The local below shadows the shared field, so
            ''' the shared cache is only set by ViewFields once the list is complete. The order of
            ''' the Add calls is the column order of the SELECT.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim assoc As New SetMainScriptHistoryAssoc
                Dim hist As New SwitchScriptHistory

                Dim m_DbFields As New DBFieldCollection
                ' SetGUID is the only column taken from the association table. Every other column
                ' is read from the history view.
                m_DbFields.Add(New DBField(assoc.TableName, assoc.Fn(SetMainScriptHistoryAssoc.Fields.SetMainGUID), Fields.SetGUID.ToString, GetType(System.Guid)))
                m_DbFields.Add(New DBField(hist.ViewName, hist.Fn(View.SwitchScriptHistory.Fields.GUID), Fields.RequestGUID.ToString, GetType(System.Guid)))
                m_DbFields.Add(New DBField(hist.ViewName, hist.Fn(View.SwitchScriptHistory.Fields.SwitchGUID), Fields.SwitchGUID.ToString, GetType(System.Guid)))
                m_DbFields.Add(New DBField(hist.ViewName, hist.Fn(View.SwitchScriptHistory.Fields.Order_Number), Fields.Order_Number.ToString, GetType(System.String)))
                m_DbFields.Add(New DBField(hist.ViewName, hist.Fn(View.SwitchScriptHistory.Fields.User_Name), Fields.User_Name.ToString, GetType(System.String)))
                m_DbFields.Add(New DBField(hist.ViewName, hist.Fn(View.SwitchScriptHistory.Fields.Script_Name), Fields.Script_Name.ToString, GetType(System.String)))
                m_DbFields.Add(New DBField(hist.ViewName, hist.Fn(View.SwitchScriptHistory.Fields.Request_Date), Fields.Request_Date.ToString, GetType(System.DateTime)))
                ' Status is kept as a Byte and given SwitchRequest's process-status dropdown, so
                ' it offers the same status choices as the request table.
                Dim StatusField As New DBField(hist.ViewName, hist.Fn(View.SwitchScriptHistory.Fields.Status), Fields.Status.ToString, GetType(System.Byte))
                StatusField.DropdownManager = SwitchRequest.DropdownManagerForProcessStatus()
                m_DbFields.Add(StatusField)
                m_DbFields.Add(New DBField(hist.ViewName, hist.Fn(View.SwitchScriptHistory.Fields.Start_Date), Fields.Start_Date.ToString, GetType(System.DateTime)))
                m_DbFields.Add(New DBField(hist.ViewName, hist.Fn(View.SwitchScriptHistory.Fields.Return_Value), Fields.Return_Value.ToString, GetType(System.String)))
                m_DbFields.Add(New DBField(hist.ViewName, hist.Fn(View.SwitchScriptHistory.Fields.Notification_Message), Fields.Notification_Message.ToString, GetType(System.String)))
                m_DbFields.Add(New DBField(hist.ViewName, hist.Fn(View.SwitchScriptHistory.Fields.Warning_Message), Fields.Warning_Message.ToString, GetType(System.String)))
                m_DbFields.Add(New DBField(hist.ViewName, hist.Fn(View.SwitchScriptHistory.Fields.Error_Message), Fields.Error_Message.ToString, GetType(System.String)))
                ' The view name is EndDate rather than End_Date, so lookups must use
                ' Fields.EndDate.
                m_DbFields.Add(New DBField(hist.ViewName, hist.Fn(View.SwitchScriptHistory.Fields.End_Date), Fields.EndDate.ToString, GetType(System.DateTime)))

                Return m_DbFields
            End Function

            Public Enum Fields
                SetGUID
                RequestGUID
                SwitchGUID
                Order_Number
                User_Name
                Script_Name
                Request_Date
                Status
                Start_Date
                Return_Value
                Notification_Message
                Warning_Message
                Error_Message
                ' The request's end (SwitchScriptHistory.End_Date), named by the client's FrmRequestSchedule.
                EndDate
            End Enum

            ''' <summary>
            ''' Finds a column by the enum member's name, which matches the third DBField argument
            ''' in GetFields. For example, Fields.Status looks up "Status".
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(whichField As View.SetMainScriptHistory.Fields) As DBField
                Get
                    ' if nothing, meaning not populated, go populate
                    If (IsNothing(m_DbFields)) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Returns the column name as it appears in this view, which is simply the enum name.
            ''' </summary>
            Public ReadOnly Property Fn(whichField As View.SetMainScriptHistory.Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property

            Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property


            ''' <summary>
            ''' Tags the view with the Switch action class.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim props As New MetaSchemaProperties
                props.ActionClass.Add("Switch")
                Return props
            End Function

            ''' <summary>
            ''' Emits each cached column expression, then the join. needComma is False only before
            ''' the first field, so three columns read "SELECT a,b,c" with no leading or trailing
            ''' comma. Because the join is inner, association rows with no matching history record
            ''' are dropped.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim assoc As New SetMainScriptHistoryAssoc
                    Dim sb As New System.Text.StringBuilder(1500)
                    sb.Append("SELECT ")
                    Dim needComma As Boolean = False
                    For Each field As DBField In ViewFields
                        If needComma Then
                            sb.Append(",")
                        End If
                        sb.Append(field.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        needComma = True
                    Next
                    ' Matches the association's table-qualified RequestGUID against
                    ' SwitchScriptHistory.GUID, which the next line appends.
                    sb.Append(FROM & assoc.TableName & " INNER JOIN SwitchScriptHistory ON " & assoc.Fn(SetMainScriptHistoryAssoc.Fields.RequestGUID, True))
                    sb.Append(" = SwitchScriptHistory" & "." & View.SwitchScriptHistory.Fields.GUID.ToString)

                    Return sb.ToString

                End Get
            End Property
        End Class


    End Class
End Namespace
