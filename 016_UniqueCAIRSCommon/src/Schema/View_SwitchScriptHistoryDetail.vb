' Describes a read-only detail view of script requests. It gathers columns from the switch
' request, work order, user lookup, main script and return-value tables, plus the request
' parameter view. GetFields builds the column list in enum order, and the shared field caches it.
' ViewFieldItem finds a column by its Fields name, filling the cache through ViewFields first when
' it is empty.
Imports System.ComponentModel
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.Utilities.DBField


Namespace Schema

    Partial Public Class View

        Partial Public Class SwitchScriptHistoryDetail
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' Shared, so every instance of this view reads the same collection. GetFields builds
            ''' it in full before its caller stores it.
            ''' </summary>
            Private Shared m_DbFields As DBFieldCollection


            ''' <summary>
            ''' Creates one schema object per source, so each column can be tied to that source's
            ''' table or view name and its column name. Every column is renamed to the matching
            ''' Fields member, and that name is what ViewFieldItem looks up.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection

                Dim request As New SwitchRequest
                Dim lookupUser As New UserLookup
                Dim workOrder As New WorkOrderMain
                Dim switchReurnValue As New SwitchRequestReturnValue
                Dim mainScript As New SwitchScriptMain
                Dim poolParameterDetailed As New SwitchRequestParameterDetailed

                Dim m_DbFields As New DBFieldCollection
                ' GUID and SwitchGUID come from the request itself. The other tables contribute
                ' the order number, user name and script name.
                m_DbFields.Add(New DBField(request.TableName, request.Fn(SwitchRequest.Fields.GUID), Fields.GUID.ToString, GetType(System.Guid)))
                m_DbFields.Add(New DBField(request.TableName, request.Fn(SwitchRequest.Fields.SwitchGUID), Fields.SwitchGUID.ToString, GetType(System.Guid)))
                m_DbFields.Add(New DBField(workOrder.TableName, workOrder.Fn(WorkOrderMain.Fields.Order_Number), Fields.Order_Number.ToString, GetType(System.String)))
                m_DbFields.Add(New DBField(lookupUser.TableName, lookupUser.Fn(UserLookup.Fields.User_Name), Fields.User_Name.ToString, GetType(System.String)))
                m_DbFields.Add(New DBField(mainScript.TableName, mainScript.Fn(SwitchScriptMain.Fields.Script_Name), Fields.Script_Name.ToString, GetType(System.String)))
                ' The source columns RequestDate and StartDate are exposed as Request_Date and
                ' Start_Date.
                m_DbFields.Add(New DBField(request.TableName, request.Fn(SwitchRequest.Fields.RequestDate), Fields.Request_Date.ToString, GetType(System.DateTime)))
                ' Unlike the other columns, Status is not built here. The request table's existing
                ' Status field is passed in with the view name Status, so it keeps whatever
                ' settings that table gives it.
                m_DbFields.Add(request(SwitchRequest.Fields.Status), Fields.Status.ToString)
                m_DbFields.Add(New DBField(request.TableName, request.Fn(SwitchRequest.Fields.StartDate), Fields.Start_Date.ToString, GetType(System.DateTime)))
                ' The return value and the three message columns all come from the request
                ' return-value table.
                m_DbFields.Add(New DBField(switchReurnValue.TableName, switchReurnValue.Fn(SwitchRequestReturnValue.Fields.ReturnValue), Fields.Return_Value.ToString, GetType(System.String)))
                m_DbFields.Add(New DBField(switchReurnValue.TableName, switchReurnValue.Fn(SwitchRequestReturnValue.Fields.NotificationMessage), Fields.Notification_Message.ToString, GetType(System.String)))
                m_DbFields.Add(New DBField(switchReurnValue.TableName, switchReurnValue.Fn(SwitchRequestReturnValue.Fields.WarningMessage), Fields.Warning_Message.ToString, GetType(System.String)))
                m_DbFields.Add(New DBField(switchReurnValue.TableName, switchReurnValue.Fn(SwitchRequestReturnValue.Fields.ErrorMesssage), Fields.Error_Message.ToString, GetType(System.String)))
                ' The parameter columns come from a view, so its ViewName is used in place of a
                ' table name.
                m_DbFields.Add(New DBField(poolParameterDetailed.ViewName, poolParameterDetailed.Fn(View.SwitchRequestParameterDetailed.Fields.Parameter_Name), Fields.Parameter_Name.ToString, GetType(System.String)))
                m_DbFields.Add(New DBField(poolParameterDetailed.ViewName, poolParameterDetailed.Fn(View.SwitchRequestParameterDetailed.Fields.Parameter_Value), Fields.Parameter_Value.ToString, GetType(System.String)))

                Return m_DbFields
            End Function


            <Description("Page Spacify Read Only Fields, Both View Fields and Config Items from the Menu Item are populated at the end of the relation field")>
            Public Enum Fields

                GUID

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

                Parameter_Name

                Parameter_Value

            End Enum

            ''' <summary>
            ''' Maps an enum member to its name and returns the column added under that name. For
            ''' example, Fields.Script_Name maps to "Script_Name".
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(whichField As SwitchScriptHistoryDetail.Fields) As DBField
                Get
                    ' if nothing, meaning not populated, go populate
                    If (IsNothing(m_DbFields)) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property


        End Class


    End Class

End Namespace
