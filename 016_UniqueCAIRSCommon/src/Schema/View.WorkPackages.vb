Imports Unique.CAIRS.Common.Schema

Imports Unique.CoreBase
Imports Unique.Utilities
Imports Unique.Meta.DBSchema
Imports System.Text
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.Root.DAOCore

Namespace Schema

    Partial Public Class View

#Region "Creator's Notes"
        '*****************************************************************************
        '***************INSERT CLASSES IN REGIONS FOR ORDER OF ITEMS******************
        '*****************************************************************************
        'file name should be: View.vb
        '*****************************************************************************
        'namespace: Unique.CAIRS.Common.Schema
        '*****************************************************************************
        ':REQUIRED: - after you add the new class definition to the schema, be sure 
        'to add the necessary schema entries in the LoadSchema procedure of the SchemaDef class.
        '*****************************************************************************
        ': PLEASE maintain the partial class structure here, if adding additional classes
        '*****************************************************************************
        ': REGION COMMENTS SHOULD BE OF THE STANDARD FORM
        '*****************************************************************************
        ': CLASS COMMENTS SHOULD BE OF THE STANDARD FORM
        '*****************************************************************************
        ': OTHER COMMENTS AREN'T REALLY MANDATORY ESPECIALLY IF A CLASS FOLLOWS THE 
        'STANDARD LAYOUT OTHER THAN UNIQUE
#End Region

#Region "PortalWorkPackage Class"

        ''' ----------------------------------------------------------------------------------------- 
        ''' Start of schema for the class - PortalWorkPackage
        ''' </summary>
        ''' <remarks>
        ''' This class is used in the portal to get all work packages for a project and return them as a datatable
        ''' </remarks>
        ''' <history maintenance>
        ''' Do not change the following information. 
        ''' Updated information about the class should be added on to the top of the list.
        ''' 
        '''        [Auto] 	10/14/2010	Created by code gen utility
        ''' </history> 
        ''' ----------------------------------------------------------------------------------------- 
        Partial Public Class PortalWorkPackage
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
                Dim props As New MetaSchemaProperties
                ' These names are plain strings, so the compiler does not check them against any
                ' type.
                props.ActionClass.Add("ConfigurationPackage")
                props.ActionClass.Add("WorkOrder")
                Return props
            End Function

            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    ' These instances are used only for their table, view and field names in the
                    ' joins below.
                    Dim projectItem As New WorkProject
                    Dim packageItem As New WorkPackage
                    Dim workOrder As New WorkOrderMain
                    Dim configPackage As New ConfigurationPackage
                    Dim workPackageAssoc As New WorkProjectRMApprovalAssoc
                    Dim workPackageRM As New WorkProjectRMApproval
                    Dim cellPhone As New CellPhoneMain
                    Dim circuitItem As New Circuit
                    Dim setMain As New PrimaryNumberOnSet
                    Dim ciscoPhoneItem As New CiscoPhone
                    Dim ciscoButtonItem As New CiscoButton
                    Dim ciscoDirectoryItem As New CiscoDirectory
                    Dim as5300 As New AS5300Phone
                    Dim subscriber As New SubscriberMain
                    Dim strB As New StringBuilder(1024)

                    ' The select list comes from ViewFields, so the joins below must bring in
                    ' every table or view those fields reference.
                    strB.Append(CreateSelectClause(ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))

                    strB.Append(FROM)

                    'first create join with ensurance workpackage and workproject
                    strB.Append(SQLRightOuterJoin(workPackageRM.TableName, workPackageRM.Fn(WorkProjectRMApproval.Fields.GUID, False), workPackageAssoc.TableName, _
                            workPackageAssoc.Fn(WorkProjectRMApprovalAssoc.Fields.RMApprovalGUID, False), True, Nothing))

                    ' The approval and its association on the left of this keyword are optional.
                    ' The project, package and configuration package on the right are inner joined
                    ' together, so a package only appears if all three exist.
                    strB.Append(RIGHTOUTERJOIN)
                    'second join with all the work packages for the project 
                    strB.Append(SQLInnerJoin(projectItem.TableName, projectItem.Fn(WorkProject.Fields.GUID, False), packageItem.TableName, _
                            packageItem.Fn(WorkPackage.Fields.ProjectGUID, False), True, Nothing, False))

                    'third join with all the work Packages and configuration package
                    strB.Append(SQLInnerJoin(packageItem.TableName, packageItem.Fn(WorkPackage.Fields.PackageGUID, False), configPackage.TableName, _
                                        configPackage.Fn(ConfigurationPackage.Fields.GUID, False), False, Nothing, False))

                    ' This ON closes the right outer join started above, so it must come after
                    ' both inner joins. It keeps every package of the project, together with its
                    ' configuration package, even when no RM approval association exists. In that
                    ' case the approval columns come back NULL.
                    strB.Append(SQLOn(workPackageAssoc.TableName, workPackageAssoc.Fn(WorkProjectRMApprovalAssoc.Fields.WorkPackageGUID, False), packageItem.TableName, packageItem.Fn(WorkPackage.Fields.GUID, False), Nothing))

                    'join with all the work packages and the work order
                    strB.Append(SQLLeftOuterJoin(packageItem.TableName, packageItem.Fn(WorkPackage.Fields.OrderGUID, False), workOrder.TableName, _
                                        workOrder.Fn(WorkOrderMain.Fields.GUID, False), False, Nothing))

                    'Left outer join with cellphone
                    strB.Append(SQLLeftOuterJoin(packageItem.TableName, packageItem.Fn(WorkPackage.Fields.CellPhoneGUID, False), cellPhone.TableName, _
                                    cellPhone.Fn(CellPhoneMain.Fields.GUID, False), False, Nothing))

                    'Left outer join with circuit
                    strB.Append(SQLLeftOuterJoin(packageItem.TableName, packageItem.Fn(WorkPackage.Fields.CircuitGUID, False), circuitItem.TableName, _
                                    circuitItem.Fn(Circuit.Fields.GUID, False), False, Nothing))

                    'Left outer join with setMain
                    strB.Append(SQLLeftOuterJoin(packageItem.TableName, packageItem.Fn(WorkPackage.Fields.SetMainGUID, False), setMain.ViewName, _
                                            setMain.Fn(PrimaryNumberOnSet.Fields.GUID), False, Nothing))

                    'Left outer join with ciscoPhone
                    strB.Append(SQLLeftOuterJoin(packageItem.TableName, packageItem.Fn(WorkPackage.Fields.CiscoPhoneGUID, False), ciscoPhoneItem.TableName, _
                                                ciscoPhoneItem.Fn(CiscoPhone.Fields.GUID, False), False, Nothing))
                    'Left Outer Join with button 1
                    strB.Append(SQLLeftOuterJoin(ciscoPhoneItem.TableName, ciscoPhoneItem.Fn(CiscoPhone.Fields.GUID, False), ciscoButtonItem.TableName, _
                                            ciscoButtonItem.Fn(CiscoButton.Fields.CiscoPhoneGUID, False), False, Nothing))
                    ' This condition is appended right after the button join, so it becomes part
                    ' of that join's ON clause rather than a WHERE. Only button 1 of each Cisco
                    ' phone is joined, and packages with no Cisco phone still come back. Without
                    ' it, a package would return one row per button.
                    strB.Append(String.Format(" AND {0} = 1 ", ciscoButtonItem.Fn(CiscoButton.Fields.Button_Number, True)))

                    'left outer join with cisco directory
                    strB.Append(SQLLeftOuterJoin(ciscoButtonItem.TableName, ciscoButtonItem.Fn(CiscoButton.Fields.CiscoDirectoryGUID, False), ciscoDirectoryItem.TableName, _
                                                ciscoDirectoryItem.Fn(CiscoDirectory.Fields.GUID, False), False, Nothing))

                    'Left outer join with as5300
                    strB.Append(SQLLeftOuterJoin(packageItem.TableName, packageItem.Fn(WorkPackage.Fields.AS5300PhoneGUID, False), as5300.TableName, _
                                    as5300.Fn(AS5300Phone.Fields.GUID, False), False, Nothing))
                    'left outer join with subscriber
                    strB.Append(SQLLeftOuterJoin(packageItem.TableName, packageItem.Fn(WorkPackage.Fields.SubscriberGUID, False), subscriber.TableName, _
                                                subscriber.Fn(SubscriberMain.Fields.GUID, False), False, Nothing))

                    Return strB.ToString

                End Get


            End Property

            Public ReadOnly Property Fn(ByVal whichField As PortalWorkPackage.Fields, Optional ByVal includeTableName As Boolean = False) As String
                Get
                    If includeTableName Then
                        ' For Fields.GUID this gives ViewName followed by ".GUID"; without
                        ' includeTableName it gives just "GUID".
                        Return String.Concat(Me.ViewName, ".", whichField.ToString)
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property


        End Class
#End Region


#Region "Work Package List View"
        ''' ----------------------------------------------------------------------------------------- 
        ''' Start of schema for the class - Work Package List query
        '''     This is used everytime we need to display work packages for the following work items:
        '''     Installation
        '''     Move
        '''     Change
        '''     Disconnect
        '''     Multi-Change
        '''     Auto-Sequence
        '''     Restoration
        '''     Suspend
        '''     I got tired of writing this out and thinking of something else to do...
        ''' </summary>
        ''' <remarks>
        ''' 	
        ''' </remarks>
        ''' <history maintenance>
        ''' Do not change the following information. 
        ''' Updated information about the class should be added on to the top of the list.
        ''' 
        '''     2/19/2008   Created
        ''' </history> 
        ''' ----------------------------------------------------------------------------------------- 
        Partial Public Class WorkPackageList
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim props As New MetaSchemaProperties
                props.ActionClass.Add("ConfigurationPackage")
                Return props
            End Function


            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim q As New QuerySchema
                    Dim strB As New StringBuilder(1024)

                    strB.Append(CreateSelectClause(ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))
                    strB.Append(FROM)

                    Dim join As New DAOSqlJoin(strB)
                    ' Every join starts from WorkPackage as a left outer join. Each package
                    ' appears even with no approval, order or totals row, with the missing side
                    ' returned as NULL. A package with several approval associations appears once
                    ' per association.
                    join.AddLeftOuterJoin(q.WorkPackage.TableName, q.WorkPackage.Fn(WorkPackage.Fields.GUID, False), q.RMAssocApproval.TableName, q.RMAssocApproval.Fn(WorkProjectRMApprovalAssoc.Fields.WorkPackageGUID, False), True, Nothing, False)
                    join.AddLeftOuterJoin(q.RMAssocApproval.TableName, q.RMAssocApproval.Fn(WorkProjectRMApprovalAssoc.Fields.RMApprovalGUID, False), q.RMApproval.TableName, q.RMApproval.Fn(WorkProjectRMApproval.Fields.GUID, False), False, Nothing, False)
                    join.AddLeftOuterJoin(q.WorkPackage.TableName, q.WorkPackage.Fn(WorkPackage.Fields.OrderGUID, False), q.Order.TableName, q.Order.Fn(WorkOrderMain.Fields.GUID, False), False, Nothing, False)
                    ' Totals is a view, so it is addressed through ViewName and its own Fn rather
                    ' than TableName. The package name, type, action, description and both cost
                    ' totals come from it.
                    join.AddLeftOuterJoin(q.WorkPackage.TableName, q.WorkPackage.Fn(WorkPackage.Fields.PackageGUID, False), q.Totals.ViewName, q.Totals.Fn(ConfigurationPackage.Fields.GUID), False, Nothing, False)

                    Return strB.ToString
                End Get
            End Property 'CreateViewSelectQueryText

            ''' <summary>
            ''' Builds the computed Resource_Approval_Status column. Only Requires_Resource_Approval
            ''' is accepted and any other field throws ArgumentException, so another approval type
            ''' needs its own branch here first. The returned DBField has no source table, is typed
            ''' Int32, and carries a dropdown manager over WorkProjectRMApproval.ApprovalStatus.
            ''' </summary>
            Private Function CreateViewSelectQueryText_CreateApprovalStatusField(ByVal approvalField As ConfigurationPackage.Fields, ByVal fieldInView As View.WorkPackageList.Fields) As DBField
                'returns a select expression as a DBField that can be used in the CreateSelectClause call above

                'what fields are we creating the appStat from
                Dim approvalItem As String
                Dim approvalFieldName As String = approvalField.ToString
                Dim cancelDate As String = WorkPackage.Fields.Cancel_Date.ToString

                If approvalField = ConfigurationPackage.Fields.Requires_Resource_Approval Then
                    Dim RMAppTrans As New WorkProjectRMApproval
                    approvalItem = RMAppTrans.Fn(WorkProjectRMApproval.Fields.Approval_Status, True)
                Else
                    Throw New ArgumentException(String.Concat(approvalField.ToString, " is not a valid approval type field."))
                End If

                Dim appStat = New DBField.DropdownManagerClass(GetType(WorkProjectRMApproval.ApprovalStatus))

                ' The CASE branches are tested in order, so an existing RM approval status always
                ' wins. With no approval row, a package whose Requires_Resource_Approval is 0
                ' yields 3 even if it is cancelled, a package that requires approval and has a
                ' Cancel_Date yields 4, and anything else yields 0. A NULL
                ' Requires_Resource_Approval fails the "=0" test and falls through to the cancel
                ' check.
                Return New DBField(String.Empty, _
                            String.Concat("(CASE WHEN ", approvalItem, " IS NOT NULL THEN ", approvalItem, _
                                    " WHEN ", approvalFieldName, "=", "0", _
                                    " THEN ", "3", _
                                    " WHEN ", cancelDate, " IS NOT NULL THEN ", "4", _
                                    " ELSE ", "0", " END)"), _
                                fieldInView.ToString, GetType(Int32), Nothing, Nothing, appStat, False, Nothing, Nothing)

            End Function 'CreateViewSelectQueryText_CreateApprovalStatusField

            ''' ----------------------------------------------------------------------------------------- 
            ''' Start of schema for the class 
            ''' </summary>
            ''' <remarks>
            ''' 	
            ''' </remarks>
            ''' <history maintenance>
            ''' Do not change the following information. 
            ''' Updated information about the class should be added on to the top of the list.
            ''' 
            '''        [Auto] 	2/19/2008	Created by code gen utility
            ''' </history> 
            ''' ----------------------------------------------------------------------------------------- 
            Public ReadOnly Property Fn(ByVal whichField As WorkPackageList.Fields, Optional ByVal includeTableName As Boolean = False) As String
                Get
                    If includeTableName Then
                        Return String.Concat(Me.ViewName, ".", whichField.ToString)
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            Private Function GetFields() As DBFieldCollection
                Dim q As New QuerySchema

                ' Each call replaces the cached collection rather than adding to it.
                m_DbFields = New DBFieldCollection

                ' The second argument is the column alias. ViewFieldItem looks fields up by the
                ' same Fields member name, so the alias and the enum member must stay in step.
                m_DbFields.Add(q.WorkPackage(WorkPackage.Fields.GUID), Fields.GUID.ToString, Nothing, Nothing, Nothing)
                m_DbFields.Add(q.WorkPackage(WorkPackage.Fields.ProjectGUID), Fields.ProjectGUID.ToString, Nothing, Nothing, Nothing)
                m_DbFields.Add(q.WorkPackage(WorkPackage.Fields.OrderGUID), Fields.OrderGUID.ToString, Nothing, Nothing, Nothing)
                m_DbFields.Add(q.WorkPackage(WorkPackage.Fields.PackageGUID), Fields.PackageGUID.ToString, Nothing, Nothing, Nothing)
                m_DbFields.Add(q.WorkPackage(WorkPackage.Fields.SetMainGUID), Fields.SetMainGUID.ToString, Nothing, Nothing, Nothing)
                m_DbFields.Add(q.WorkPackage(WorkPackage.Fields.CircuitGUID), Fields.CircuitGUID.ToString, Nothing, Nothing, Nothing)
                m_DbFields.Add(q.WorkPackage(WorkPackage.Fields.SubscriberGUID), Fields.SubscriberGUID.ToString, Nothing, Nothing, Nothing)
                m_DbFields.Add(q.WorkPackage(WorkPackage.Fields.AccountGUID), Fields.AccountGUID.ToString, Nothing, Nothing, Nothing)
                m_DbFields.Add(q.WorkPackage(WorkPackage.Fields.AuthCodeGUID), Fields.AuthCodeGUID.ToString, Nothing, Nothing, Nothing)
                m_DbFields.Add(q.WorkPackage(WorkPackage.Fields.CellPhoneGUID), Fields.CellPhoneGUID.ToString, Nothing, Nothing, Nothing)
                m_DbFields.Add(q.WorkPackage(WorkPackage.Fields.GeneralTaskGUID), Fields.GeneralTaskGUID.ToString, Nothing, Nothing, Nothing)
                m_DbFields.Add(q.Order(WorkOrderMain.Fields.Order_Number), Fields.Order_Number.ToString, Nothing, Nothing, Nothing)
                m_DbFields.Add(q.Order(WorkOrderMain.Fields.IsTroubleTicket), Fields.Is_Trouble_Ticket.ToString, Nothing, Nothing, Nothing)

                'configurationPackage
                m_DbFields.Add(q.Totals.ViewFieldItem(ConfigurationPackage.Fields.Package_Name), Fields.Package_Name.ToString, Nothing, Nothing, Nothing)
                m_DbFields.Add(q.Totals.ViewFieldItem(ConfigurationPackage.Fields.Package_Type), Fields.Package_Type.ToString, Nothing, Nothing, Nothing)
                m_DbFields.Add(q.Totals.ViewFieldItem(ConfigurationPackage.Fields.Package_Action), Fields.Package_Action.ToString, Nothing, Nothing, Nothing)
                ' This column is a CASE expression, not a table column. It is added through the
                ' DBField-only overload with its alias already set.
                m_DbFields.Add(CreateViewSelectQueryText_CreateApprovalStatusField(ConfigurationPackage.Fields.Requires_Resource_Approval, Fields.Resource_Approval_Status))


                m_DbFields.Add(q.RMApproval(WorkProjectRMApproval.Fields.Notes), Fields.Resource_Notes.ToString, Nothing, Nothing, Nothing)

                m_DbFields.Add(q.WorkPackage(WorkPackage.Fields.Request_Notes), Fields.Request_Notes.ToString, Nothing, Nothing, Nothing)
                m_DbFields.Add(q.Order(WorkOrderMain.Fields.Current_Status), Fields.Order_Status.ToString, Nothing, Nothing, Nothing)
                m_DbFields.Add(q.Totals.ViewFieldItem(ConfigurationPackage.Fields.Description), Fields.Description.ToString, Nothing, Nothing, Nothing)
                m_DbFields.Add(q.Totals.AdditionalViewFieldItem(View.ConfigurationPackageListTotals.AdditionalFields.Total_One_Time_Cost), Fields.Total_One_Time_Cost.ToString, Nothing, Nothing, Nothing)
                m_DbFields.Add(q.Totals.AdditionalViewFieldItem(View.ConfigurationPackageListTotals.AdditionalFields.Total_Recurring_Cost), Fields.Total_Recurring_Cost.ToString, Nothing, Nothing, Nothing)

                m_DbFields.Add(q.WorkPackage(WorkPackage.Fields.Cancel_Date), Fields.Cancel_Package_Date.ToString, Nothing, Nothing, Nothing)
                m_DbFields.Add(q.Order(WorkOrderMain.Fields.Description), Fields.Work_Order_Description.ToString, Nothing, Nothing, Nothing)
                m_DbFields.Add(q.WorkPackage(WorkPackage.Fields.AS5300PhoneGUID), Fields.AS5300PhoneGUID.ToString, Nothing, Nothing, Nothing)
                m_DbFields.Add(q.WorkPackage(WorkPackage.Fields.CiscoPhoneGUID), Fields.CiscoPhoneGUID.ToString, Nothing, Nothing, Nothing)
                ' The date a package was entered, the project package list's sort column: no table
                ' of the view holds it, so it is NULL.
                m_DbFields.Add(New DBField(String.Empty, "CAST(NULL AS DATETIME)", Fields.DateEntered.ToString, GetType(DateTime)))
                Return m_DbFields
            End Function

            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' Built on first use and then kept in m_DbFields for the life of this
                    ' instance.
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If

                    Return m_DbFields
                End Get
            End Property

            Public ReadOnly Property ViewFieldItem(ByVal whichField As WorkPackageList.Fields) As DBField
                Get
                    'if it is nothing - this would happen if get scheme was not called
                    If IsNothing(m_DbFields) Then
                        ' ViewFields already fills m_DbFields, so this assignment stores the same
                        ' collection again.
                        m_DbFields = ViewFields
                    End If
                    ' Looks up by the enum member's name, which is the alias given in GetFields. A
                    ' member never added there has no entry.
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            ''' <summary>
            ''' Reads the computed Resource_Approval_Status column from the row. DataRow.Item throws
            ''' if the row has no column of that name.
            ''' </summary>
            Public Shared Function IsPackageApproved(ByVal drPackage As DataRow) As Boolean
                'this function will return true if the package is approved. 
                'we return false if the work Project RM Approval does not exist
                Dim approvalStatus As String = Fields.Resource_Approval_Status.ToString
                Dim Order_ID As String = Fields.OrderGUID.ToString

                ' CByte throws if the column holds DBNull or a value outside 0 to 255. The CASE
                ' built for this column always yields a value, so the row should come from this
                ' view's query. The result depends only on whether the code equals the Approved or
                ' Preapproved member.
                Dim appStat As WorkProjectRMApproval.ApprovalStatus = CType(CByte(drPackage.Item(approvalStatus)), WorkProjectRMApproval.ApprovalStatus)
                If appStat = WorkProjectRMApproval.ApprovalStatus.Approved OrElse _
                    appStat = WorkProjectRMApproval.ApprovalStatus.Preapproved Then
                    Return True
                End If
                Return False
            End Function

        End Class
#End Region

#Region "Work Package Description Field View"
        ''' ----------------------------------------------------------------------------------------- 
        ''' Start of schema for the class - WorkPackageDescriptionField
        ''' </summary>
        ''' <remarks>
        ''' 	
        ''' </remarks>
        ''' <history maintenance>
        ''' Do not change the following information. 
        ''' Updated information about the class should be added on to the top of the list.
        ''' 
        '''        [Auto] 	2/25/2008	Created by code gen utility
        ''' </history> 
        ''' ----------------------------------------------------------------------------------------- 
        Partial Public Class WorkPackageDescriptionField
            Implements IClsDatabaseView
            Implements IClsDataDefinition


            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim props As New MetaSchemaProperties
                props.ActionClass.Add("ConfigurationPackage")
                Return props
            End Function


            ''' ----------------------------------------------------------------------------------------- 
            ''' Start of schema for the class 
            ''' </summary>
            ''' <remarks>
            ''' 	
            ''' </remarks>
            ''' <history maintenance>
            ''' Do not change the following information. 
            ''' Updated information about the class should be added on to the top of the list.
            ''' 
            '''        [Auto] 	2/25/2008	Created by code gen utility
            ''' </history> 
            ''' ----------------------------------------------------------------------------------------- 

            'Derived property for the whole SELECT statement
            'for this class
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    ' wpdCatalog is used only for its table and column names.
                    Dim wpdCatalog As New WorkPackageFields
                    Dim strB As New StringBuilder
                    strB.Append(CreateSelectClause(Me.ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))
                    strB.Append(FROM)
                    strB.Append(wpdCatalog.TableName)
                    strB.Append(WHERE)
                    ' Only catalog rows with Field_Name equal to Additional_Request_Notes and
                    ' Display_Name equal to "(none)" are read. A package with several matching
                    ' rows appears once per row.
                    strB.Append(wpdCatalog.Fn(WorkPackageFields.Fields.Field_Name, False))
                    strB.Append(EQUAL)
                    strB.Append(SQLData("Additional_Request_Notes", True))
                    strB.Append([AND])
                    strB.Append(wpdCatalog.Fn(WorkPackageFields.Fields.Display_Name, False))
                    strB.Append(EQUAL)
                    strB.Append(SQLData("(none)", True))

                    Return strB.ToString
                End Get
            End Property

            Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeTableName As Boolean = False) As String
                Get
                    If includeTableName Then
                        Return String.Concat(Me.ViewName, ".", whichField.ToString)
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            Private Function GetFields() As DBFieldCollection
                'initialize for any schema relationships needed
                Dim t As New WorkPackageFields

                m_DbFields = New DBFieldCollection

                ' GUID in this view carries WorkOrderPackageGUID, not the catalog row's own key.
                ' Request_Notes carries the stored Value.
                m_DbFields.Add(t(WorkPackageFields.Fields.WorkOrderPackageGUID), Fields.GUID.ToString, Nothing, Nothing, Nothing)
                m_DbFields.Add(t(WorkPackageFields.Fields.Value), Fields.Request_Notes.ToString, Nothing, Nothing, Nothing)

                Return m_DbFields
            End Function

            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If

                    Return m_DbFields
                End Get
            End Property

            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    'if it is nothing - this would happen if get scheme was not called
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            Public Enum Fields
                GUID
                Request_Notes
            End Enum
        End Class 'WorkPackageDescriptionField
#End Region

#Region "Configuration Package Detail View"
        Partial Public Class PackageItemDetailList
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' Unlike the Fn of the other views, this has no includeTableName option and always
            ''' returns the bare column name.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As PackageItemDetailList.Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property

            Private Function GetFields() As DBFieldCollection
                'initialize for any schema relationships needed
                Dim propertyGroup As New ConfigurationPackageItems

                Dim equipBase As New EquipmentServiceMain

                Dim typeProperty As New EquipmentServiceType

                m_DbFields = New DBFieldCollection

                ' GUID here is the package GUID from ConfigurationPackageItems. It repeats on
                ' every item row of the same package, so it is not unique in this view.
                m_DbFields.Add(propertyGroup(ConfigurationPackageItems.Fields.PackageGUID), Fields.GUID.ToString, Nothing, Nothing, Nothing)
                m_DbFields.Add(typeProperty(EquipmentServiceType.Fields.Is_Service_Type), Fields.Type.ToString, Nothing, Nothing, Nothing)
                m_DbFields.Add(typeProperty(EquipmentServiceType.Fields.Equipment_Or_Service_Type), Fields.Category.ToString, Nothing, Nothing, Nothing)
                m_DbFields.Add(equipBase(EquipmentServiceMain.Fields.Equipment_or_Service_Name), Fields.Name.ToString, Nothing, Nothing, Nothing)
                m_DbFields.Add(propertyGroup(ConfigurationPackageItems.Fields.Quantity_Needed), Fields.Quantity.ToString, Nothing, Nothing, Nothing)
                m_DbFields.Add(equipBase(EquipmentServiceMain.Fields.One_Time_Cost), Fields.One_Time_Cost.ToString, Nothing, Nothing, Nothing)
                m_DbFields.Add(equipBase(EquipmentServiceMain.Fields.Recurring_Cost), Fields.Recurring_Cost.ToString, Nothing, Nothing, Nothing)

                Return m_DbFields
            End Function

            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If

                    Return m_DbFields
                End Get
            End Property

            Public ReadOnly Property ViewFieldItem(ByVal whichField As PackageItemDetailList.Fields) As DBField
                Get
                    'if it is nothing - this would happen if get scheme was not called
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

        End Class
#End Region

    End Class

End Namespace
