' Describes database views over work orders. WorkOrderComplete lists the columns it exposes from
' the work order table and nine related tables, and turns that list into a SELECT statement joined
' on the work order's GUID columns. Its field collection is built once in GetFields and cached in
' m_DbFields. ViewFields, ViewFieldItem and the query text all read that cache, so the SELECT
' column order is the order in which GetFields adds the fields. WorkOrderCenterName adds lookup by
' enum name and a view name, while WorkOrderCustomFieldView supplies only metadata; both
' WorkOrderComplete and WorkOrderCustomFieldView tag their metadata with the action class
' WorkOrder.
Imports Unique.Utilities
Imports System
Imports System.Text
Imports Unique.CAIRS.Common.Schema

Namespace Schema
Partial Public Class View

    Partial Public Class WorkOrderCenterName
        Implements IClsDatabaseView
        Implements IClsDataDefinition

        ''' <summary>
        ''' On first use this fills m_DbFields through ViewFields, then returns the field keyed by
        ''' the enum member's name. Any Fields member whose name was never registered gets whatever
        ''' the collection's Item returns for a missing key.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As View.WorkOrderCenterName.Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields
                Return Me.m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Both interface members map to one shared view name, so every instance reports the same
        ''' value.
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

    End Class

    Partial Public Class WorkOrderComplete
        Implements IClsDatabaseView
        Implements IClsDataDefinition

        ''' <summary>
        ''' Nothing is set up here; the field collection is built lazily on first access instead.
        ''' </summary>
        Public Sub New()
        End Sub

#Region "Metadata Stuff (draft for now)"

        ''' <summary>
        ''' A new properties object is built on each call and tagged only with the action class
        ''' WorkOrder, so callers can change the result without affecting other callers.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

            Dim p As New Meta.DBSchema.MetaSchemaProperties

            p.ActionClass.Add("WorkOrder")

            Return p

        End Function

#End Region 'Metadata Stuff (draft for now)

        ''' <summary>
        ''' Emits SELECT, then one column expression per view field separated by commas, then FROM
        ''' and the joins. With the first two fields Guid and WorkFlowName, the text starts SELECT
        ''' followed by the Guid expression, a comma and the WorkFlowName expression. Only the
        ''' column expressions receive databaseType; the join text is built the same way for every
        ''' database type.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                ' Two definitions for the table are defined and initialized here to keep the field definitions in sync
                ' with the main field definitions table -shared.

                Dim tWO As New WorkOrderMain
                Dim tSite As New Site
                Dim tOrg As New OrgData
                Dim tSwitch As New Switch
                Dim tSWload As New SwitchSoftwareLoad
                Dim tUser As New UserLookup
                Dim tWF As New WorkFlowMain
                Dim tAcct As New BillingAccount
                Dim tBuilding As New Building
                Dim tSubMain As New SubscriberMain

                Dim DbF As DBField
                ' 1500 is only the starting capacity; the builder grows if the statement is
                ' longer.
                Dim SB As New StringBuilder(1500)
                Dim IsNotFirst As Boolean

                SB.Append("SELECT ")

                'now build all fields
                For Each DbF In Me.ViewFields
                    ' The flag puts a comma before every field except the first, so an empty field
                    ' collection would leave SELECT followed directly by the FROM text.
                    If IsNotFirst Then SB.Append(",")
                    SB.Append(DbF.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                    IsNotFirst = True
                Next

                SB.Append(FROM)

                ' Only this first join passes True and the later calls use the default, so
                ' reordering the joins changes which call gets the flag. Every join here and
                ' below, except the software load one, links a GUID column on the work order table
                ' to the joined table's GUID.
                SB.Append(ADOMod.SQLLeftOuterJoin(tWO.TableName, tWO.Fn(WorkOrderMain.Fields.AccountGUID), tAcct.TableName, tAcct.Fn(BillingAccount.Fields.GUID), True))
                SB.Append(ADOMod.SQLLeftOuterJoin(tWO.TableName, tWO.Fn(WorkOrderMain.Fields.SubscriberGUID), tSubMain.TableName, tSubMain.Fn(SubscriberMain.Fields.GUID)))
                SB.Append(ADOMod.SQLLeftOuterJoin(tWO.TableName, tWO.Fn(WorkOrderMain.Fields.BuildingGUID), tBuilding.TableName, tBuilding.Fn(Building.Fields.GUID)))

                SB.Append(ADOMod.SQLLeftOuterJoin(tWO.TableName, tWO.Fn(WorkOrderMain.Fields.OrganizationGUID), tOrg.TableName, tOrg.Fn(OrgData.Fields.GUID)))
                SB.Append(ADOMod.SQLLeftOuterJoin(tWO.TableName, tWO.Fn(WorkOrderMain.Fields.WorkFlowGUID), tWF.TableName, tWF.Fn(WorkFlowMain.Fields.GUID)))
                'User table here links off of the created_by field as that is populated always
                SB.Append(ADOMod.SQLLeftOuterJoin(tWO.TableName, tWO.Fn(WorkOrderMain.Fields.Created_By_User_GUID), tUser.TableName, tUser.Fn(UserLookup.Fields.GUID)))
                SB.Append(ADOMod.SQLLeftOuterJoin(tWO.TableName, tWO.Fn(WorkOrderMain.Fields.SiteGUID), tSite.TableName, tSite.Fn(Site.Fields.GUID)))
                SB.Append(ADOMod.SQLLeftOuterJoin(tWO.TableName, tWO.Fn(WorkOrderMain.Fields.SwitchGUID), tSwitch.TableName, tSwitch.Fn(Switch.Fields.GUID)))
                ' The software load table joins from the switch table rather than from the work
                ' order, so this join must follow the switch join above. Otherwise its condition
                ' would refer to a table not yet joined.
                SB.Append(ADOMod.SQLLeftOuterJoin(tSwitch.TableName, tSwitch.Fn(Switch.Fields.SoftwareLoadGUID), tSWload.TableName, tSWload.Fn(SwitchSoftwareLoad.Fields.GUID)))

                IsNotFirst = False

                Return SB.ToString
            End Get
        End Property

        ''' <summary>
        ''' Returns the enum member's name, which is also the view column name that GetFields
        ''' assigns; for example, Fields.Open_Date gives Open_Date.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As View.WorkOrderComplete.Fields) As String
            Get
                Return whichField.ToString
            End Get
        End Property

        ''' <summary>
        ''' Builds the collection once through GetFields and then returns the same cached instance,
        ''' so changes a caller makes to it are seen by later calls on this object.
        ''' </summary>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' GetFields names each view column with the matching Fields member's ToString, so this
        ''' lookup by name finds it. For example, Fields.Switch_Name finds the column taken from the
        ''' switch table's Switch_Name column.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As View.WorkOrderComplete.Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields
                Return Me.m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

        ''' <summary>
        ''' Sets m_DbFields itself as well as returning it, so the cache is filled even when this is
        ''' called directly. Each DBField takes the source table, its column, the view column name
        ''' and the .NET type. The first entry, for example, maps WorkOrderMain's GUID column to the
        ''' view column Guid with type System.Guid.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            ' Two definitions for the table are defined and initialized here to keep the field definitions in sync
            ' with the main field definitions table -shared.

            Dim tWO As New WorkOrderMain
            Dim tSite As New Site
            Dim tOrg As New OrgData
            Dim tSwitch As New Switch
            Dim tSWload As New SwitchSoftwareLoad
            Dim tUser As New UserLookup
            Dim tWF As New WorkFlowMain
            Dim tAcct As New BillingAccount
            Dim tBuilding As New Building
            Dim tSubMain As New SubscriberMain

            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(tWO.TableName, tWO.Fn(WorkOrderMain.Fields.GUID), WorkOrderComplete.Fields.Guid.ToString, GetType(System.Guid)))
            ' Visual Basic names are case-insensitive, so tWf, tWo and tWO are the same locals
            ' declared above.
            m_DbFields.Add(New DBField(tWF.TableName, tWf.Fn(WorkFlowMain.Fields.WorkFlow_Name), WorkOrderComplete.Fields.WorkFlowName.ToString, GetType(String)))

            'Note SiteCode is the public code. So is User_Name so it stays, but firstname and last name is private.
            m_DbFields.Add(New DBField(tSite.TableName, tSite.Fn(Site.Fields.Site_Code), WorkOrderComplete.Fields.SiteCode.ToString, GetType(String)))
            m_DbFields.Add(New DBField(tSite.TableName, tSite.Fn(Site.Fields.Site), WorkOrderComplete.Fields.SiteName.ToString, GetType(String)))
            ' These user names come through the UserLookup join on the work order's creator, not
            ' on its subscriber.
            m_DbFields.Add(New DBField(tUser.TableName, tUser.Fn(UserLookup.Fields.First_Name), WorkOrderComplete.Fields.User_FirstName.ToString, GetType(String)))
            m_DbFields.Add(New DBField(tUser.TableName, tUser.Fn(UserLookup.Fields.User_Name), WorkOrderComplete.Fields.User_Name.ToString, GetType(String)))
            m_DbFields.Add(New DBField(tUser.TableName, tUser.Fn(UserLookup.Fields.Last_Name), WorkOrderComplete.Fields.User_LastName.ToString, GetType(String)))
            m_DbFields.Add(New DBField(tWo.TableName, tWo.Fn(WorkOrderMain.Fields.Order_Number), WorkOrderComplete.Fields.WorkOrderNumber.ToString, GetType(String)))
            m_DbFields.Add(New DBField(tWO.TableName, tWo.Fn(WorkOrderMain.Fields.Description), WorkOrderComplete.Fields.WorkOrderDesc.ToString, GetType(String)))
            m_DbFields.Add(New DBField(tWo.TableName, tWo.Fn(WorkOrderMain.Fields.Open_Date), WorkOrderComplete.Fields.Open_Date.ToString, GetType(Date)))
            m_DbFields.Add(New DBField(tWo.TableName, tWo.Fn(WorkOrderMain.Fields.Close_Date), WorkOrderComplete.Fields.Close_Date.ToString, GetType(Date)))
            m_DbFields.Add(New DBField(tWo.TableName, tWo.Fn(WorkOrderMain.Fields.System_Open_Date), WorkOrderComplete.Fields.System_OpenDate.ToString, GetType(Date)))
            m_DbFields.Add(New DBField(tWo.TableName, tWo.Fn(WorkOrderMain.Fields.System_Close_Date), WorkOrderComplete.Fields.System_CloseDate.ToString, GetType(Date)))

            ' Status and time frame are typed Byte, unlike the string and date columns around
            ' them.
            m_DbFields.Add(New DBField(tWO.TableName, tWO.Fn(WorkOrderMain.Fields.Current_Status), WorkOrderComplete.Fields.Current_Status.ToString, GetType(Byte)))
            m_DbFields.Add(New DBField(tWO.TableName, tWO.Fn(WorkOrderMain.Fields.Current_Time_Frame), WorkOrderComplete.Fields.Current_TimeFrame.ToString, GetType(Byte)))
            m_DbFields.Add(New DBField(tAcct.TableName, tAcct.Fn(BillingAccount.Fields.Account_Number), WorkOrderComplete.Fields.Account_Number.ToString, GetType(String)))

            m_DbFields.Add(New DBField(tBuilding.TableName, tBuilding.Fn(Building.Fields.Building_Name), WorkOrderComplete.Fields.Building_Name.ToString, GetType(String)))
            m_DbFields.Add(New DBField(tBuilding.TableName, tBuilding.Fn(Building.Fields.Directory_Building_Name), WorkOrderComplete.Fields.Building_DirectoryName.ToString, GetType(String)))

            m_DbFields.Add(New DBField(tSwitch.TableName, tSwitch.Fn(Switch.Fields.Switch_Name), WorkOrderComplete.Fields.Switch_Name.ToString, GetType(String)))
            'Note the actual Org code is the public code
            m_DbFields.Add(New DBField(tOrg.TableName, tOrg.Fn(OrgData.Fields.Organization_Name), WorkOrderComplete.Fields.Org_Name.ToString, GetType(String)))
            m_DbFields.Add(New DBField(tOrg.TableName, tOrg.Fn(OrgData.Fields.Code), WorkOrderComplete.Fields.Org_Code.ToString, GetType(String)))

            ' Subscriber columns carry a Sub_ prefix, which keeps them distinct from the creator's
            ' User_Name, User_FirstName and User_LastName view columns.
            m_DbFields.Add(New DBField(tSubMain.TableName, tSubMain.Fn(SubscriberMain.Fields.User_Name), WorkOrderComplete.Fields.Sub_UserName.ToString, GetType(String)))
            m_DbFields.Add(New DBField(tSubMain.TableName, tSubMain.Fn(SubscriberMain.Fields.Last_Name), WorkOrderComplete.Fields.Sub_LastName.ToString, GetType(String)))
            m_DbFields.Add(New DBField(tSubMain.TableName, tSubMain.Fn(SubscriberMain.Fields.First_Name), WorkOrderComplete.Fields.Sub_FirstName.ToString, GetType(String)))
            m_DbFields.Add(New DBField(tSubMain.TableName, tSubMain.Fn(SubscriberMain.Fields.Email_Address), WorkOrderComplete.Fields.Sub_EmailAddress.ToString, GetType(String)))
            m_DbFields.Add(New DBField(tSubMain.TableName, tSubMain.Fn(SubscriberMain.Fields.Rank), WorkOrderComplete.Fields.Sub_Rank.ToString, GetType(String)))

            ' This column depends on the chained switch join, so it is empty whenever the work
            ' order's switch has no matching row.
            m_DbFields.Add(New DBField(tSWload.TableName, tSWload.Fn(SwitchSoftwareLoad.Fields.Software_Load), WorkOrderComplete.Fields.SoftwareLoad.ToString, GetType(String)))

            'TABULAR TOW MISC FIELDS
            'The Order_Trouble_Misc_1 field below is explicitly called out because in CreateViewSelectQueryText we assume that a FROM clause has been initiated
            ' after selecting from order_trouble_Misc_1. This will keep the views consistent with the queries at run time. THis however is not vital


            m_DbFields.Add(New DBField(tWO.TableName, tWO.Fn(WorkOrderMain.Fields.Order_Trouble_Misc_1), WorkOrderComplete.Fields.Order_Trouble_Misc_1.ToString, GetType(String)))


            ' The ten misc columns map one to one by number from WorkOrderMain, and all are typed
            ' String.
            m_DbFields.Add(New DBField(tWO.TableName, tWO.Fn(WorkOrderMain.Fields.Order_Trouble_Misc_2), WorkOrderComplete.Fields.Order_Trouble_Misc_2.ToString, GetType(String)))
            m_DbFields.Add(New DBField(tWO.TableName, tWO.Fn(WorkOrderMain.Fields.Order_Trouble_Misc_3), WorkOrderComplete.Fields.Order_Trouble_Misc_3.ToString, GetType(String)))
            m_DbFields.Add(New DBField(tWO.TableName, tWO.Fn(WorkOrderMain.Fields.Order_Trouble_Misc_4), WorkOrderComplete.Fields.Order_Trouble_Misc_4.ToString, GetType(String)))
            m_DbFields.Add(New DBField(tWO.TableName, tWO.Fn(WorkOrderMain.Fields.Order_Trouble_Misc_5), WorkOrderComplete.Fields.Order_Trouble_Misc_5.ToString, GetType(String)))
            m_DbFields.Add(New DBField(tWO.TableName, tWO.Fn(WorkOrderMain.Fields.Order_Trouble_Misc_6), WorkOrderComplete.Fields.Order_Trouble_Misc_6.ToString, GetType(String)))
            m_DbFields.Add(New DBField(tWO.TableName, tWO.Fn(WorkOrderMain.Fields.Order_Trouble_Misc_7), WorkOrderComplete.Fields.Order_Trouble_Misc_7.ToString, GetType(String)))
            m_DbFields.Add(New DBField(tWO.TableName, tWO.Fn(WorkOrderMain.Fields.Order_Trouble_Misc_8), WorkOrderComplete.Fields.Order_Trouble_Misc_8.ToString, GetType(String)))
            m_DbFields.Add(New DBField(tWO.TableName, tWO.Fn(WorkOrderMain.Fields.Order_Trouble_Misc_9), WorkOrderComplete.Fields.Order_Trouble_Misc_9.ToString, GetType(String)))
            m_DbFields.Add(New DBField(tWO.TableName, tWO.Fn(WorkOrderMain.Fields.Order_Trouble_Misc_10), WorkOrderComplete.Fields.Order_Trouble_Misc_10.ToString, GetType(String)))


            Return m_DbFields

        End Function
    End Class

    Partial Public Class WorkOrderCustomFieldView
        Implements IClsDatabaseView
        Implements IClsDataDefinition

        ''' <summary>
        ''' Nothing is initialised here; this class defines only metadata.
        ''' </summary>
        Public Sub New()
        End Sub

#Region "Metadata Stuff (draft for now)"

        ''' <summary>
        ''' Same as WorkOrderComplete's metadata: each call returns a fresh object tagged with the
        ''' action class WorkOrder.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties

            Dim p As New Meta.DBSchema.MetaSchemaProperties

            p.ActionClass.Add("WorkOrder")

            Return p

        End Function

#End Region 'Metadata Stuff (draft for now)

    End Class

End Class 'End main partial class definition
End Namespace
