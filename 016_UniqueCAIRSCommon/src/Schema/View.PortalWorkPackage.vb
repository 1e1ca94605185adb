' Describes several database views for the schema layer, each as a nested partial class of View
' that supplies its column list, its name and, for some, its SELECT text and metadata.
' PortalWorkPackage assembles its columns from other table schemas and adds computed SQL CASE
' expressions for component type, component number, telephone number and status.
' WorkPackageSelectionList and WorkProjectApprovalList reuse the columns of the WorkPackageList
' view, repointing each field at that view before exposing it. Every class with columns caches
' them in its own m_DbFields, which is filled on the first ViewFields read, and the item lookups
' find entries by enum member name.
Option Strict On
Option Explicit On

Imports Unique.Utilities

Namespace Schema
Partial Public Class View

  Partial Public Class PortalWorkPackage : Implements IClsDatabaseView, Unique.Utilities.IClsDataDefinition

#Region "Fields"
    ''' <summary>
    ''' The member names are the keys that ViewFieldItem looks up with ToString, and GetFields
    ''' registers its columns under the names Fn gives for these members. The column order comes
    ''' from the order of the Add calls in GetFields, not from the order of this enum.
    ''' </summary>
    Public Enum Fields As Integer
      GUID
      Request_Number
      OrderGUID
      Description
      SiteGUID
      SubscriberGUID
      TCOGuid
      Contact_Name
      Contact_Phone
      Request_Notes
      Project_Close_Date
      Project_Open_Date
      OpenDateFormated
      Component_Type
      Package_Action
      Package_Name
      Package_Type
      Package_Component
      Requires_Approval
      Approval
      Requestor
      PackageGUID
      SetMainGUID
      Cell_Number
      Cancel_Date
      Completion_Date
      CircuitGUID
      AuthCodeGUID
      GeneralTaskGUID
      BuildingGUID
      CellPhoneGUID
      Telephone_Number
      Circuit
      cairs_order_number
      BillingCode
      Approval_Notes
      AS5300PhoneGUID
      CiscoPhoneGUID
      Status
      OrganizationGUID
      AccountGUID
    End Enum

    Public Enum AdditionalFields
      Selected
    End Enum
#End Region

#Region "Methods"

    ''' <summary>
    ''' Stays Nothing until ViewFields or ViewFieldItem first runs. GetFields then assigns it
    ''' directly as well as returning it.
    ''' </summary>
    Private m_DbFields As DBFieldCollection
    ''' <summary>
    ''' Each schema instance is indexed by its own Fields enum to get a DBField, which is added
    ''' under this view's column alias. Computed columns are built as new DBFields with an empty
    ''' table name and a SQL expression string.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
      Dim schWorkPackage As New Schema.WorkProject
      Dim schPackage As New Schema.WorkPackage
      Dim schOrder As New Schema.WorkOrderMain
      Dim schConfigurationPackage As New Schema.ConfigurationPackage
      Dim schCellPhone As New Schema.CellPhoneMain
      Dim schCircuit As New Schema.Circuit
      Dim schPrimaryNumberOnSet As New View.PrimaryNumberOnSet
      Dim schWorkPackageApproval As New Schema.WorkProjectRMApproval

      m_DbFields = New DBFieldCollection
      m_DbFields.Add(schWorkPackage(WorkProject.Fields.GUID), Fn(Fields.GUID))
      m_DbFields.Add(schWorkPackage(WorkProject.Fields.General_Order_Number), Fn(Fields.Request_Number))
      m_DbFields.Add(schWorkPackage(WorkProject.Fields.SiteGUID), Fn(Fields.SiteGUID))
      m_DbFields.Add(schWorkPackage(WorkProject.Fields.Description), Fn(Fields.Description))
      m_DbFields.Add(schWorkPackage(WorkProject.Fields.SubscriberGUID), Fn(Fields.SubscriberGUID))
      m_DbFields.Add(schWorkPackage(WorkProject.Fields.TCOGuid), Fn(Fields.TCOGuid))
      m_DbFields.Add(schWorkPackage(WorkProject.Fields.Contact_Name), Fn(Fields.Contact_Name))
      m_DbFields.Add(schWorkPackage(WorkProject.Fields.Contact_Phone), Fn(Fields.Contact_Phone))
      m_DbFields.Add(schPackage(WorkPackage.Fields.Request_Notes), Fn(Fields.Request_Notes))
      m_DbFields.Add(schWorkPackage(WorkProject.Fields.Project_Close_Date), Fn(Fields.Project_Close_Date))
      m_DbFields.Add(schWorkPackage(WorkProject.Fields.Project_Open_Date), Fn(Fields.Project_Open_Date))
      ' SQL Server style 109 renders the open date as text with a month name, the time and
      ' milliseconds, giving a display string next to the raw date column.
      m_DbFields.Add(New DBField(String.Empty, "CONVERT(varchar," & Fn(Fields.Project_Open_Date) & ", 109)", Fn(Fields.OpenDateFormated), GetType(String)))
      m_DbFields.Add(schConfigurationPackage(ConfigurationPackage.Fields.Package_Action), Fn(Fields.Package_Action))
      m_DbFields.Add(schConfigurationPackage(ConfigurationPackage.Fields.Package_Name), Fn(Fields.Package_Name))
      m_DbFields.Add(schConfigurationPackage(ConfigurationPackage.Fields.Package_Type), Fn(Fields.Package_Type))
      ' The expressions for Component_Type, Package_Component, Requestor and Telephone_Number come
      ' from the private builders below, typed as String.
      m_DbFields.Add(New DBField(String.Empty, GetComponentType(), Fn(Fields.Component_Type), GetType(String)))
      m_DbFields.Add(New DBField(String.Empty, GetPackageComponent(), Fn(Fields.Package_Component), GetType(String)))
      m_DbFields.Add(schConfigurationPackage(ConfigurationPackage.Fields.Requires_Resource_Approval), Fn(Fields.Requires_Approval))
      ' Under SQL Server's default null concatenation setting, a NULL first or last name makes the
      ' whole Requestor value NULL.
      m_DbFields.Add(New DBField(String.Empty, GetRequestor(), Fn(Fields.Requestor), GetType(String)))
      m_DbFields.Add(schPackage(WorkPackage.Fields.GUID), Fn(Fields.PackageGUID))
      m_DbFields.Add(schPackage(WorkPackage.Fields.OrderGUID), Fn(Fields.OrderGUID))
      m_DbFields.Add(schPackage(WorkPackage.Fields.SetMainGUID), Fn(Fields.SetMainGUID))
      m_DbFields.Add(schPackage(WorkPackage.Fields.CircuitGUID), Fn(Fields.CircuitGUID))
      m_DbFields.Add(schPackage(WorkPackage.Fields.CellPhoneGUID), Fn(Fields.CellPhoneGUID))
      m_DbFields.Add(schPackage(WorkPackage.Fields.Cancel_Date), Fn(Fields.Cancel_Date))
      m_DbFields.Add(schPackage(WorkPackage.Fields.Completion_Date), Fn(Fields.Completion_Date))
      m_DbFields.Add(schPackage(WorkPackage.Fields.BuildingGUID), Fn(Fields.BuildingGUID))
      m_DbFields.Add(schCellPhone(CellPhoneMain.Fields.Telephone_Number), Fn(Fields.Cell_Number))
      m_DbFields.Add(schCircuit(Circuit.Fields.Circuit_Name), Fn(Fields.Circuit))
      m_DbFields.Add(New DBField(String.Empty, GetTelephoneNumber(), Fn(Fields.Telephone_Number), GetType(String)))
      m_DbFields.Add(schOrder(WorkOrderMain.Fields.Order_Number), Fn(Fields.cairs_order_number))
      ' ISNULL turns a missing approval note into an empty string, so this column returns ''
      ' rather than NULL.
      m_DbFields.Add(New DBField(String.Empty, " ISNULL(" & schWorkPackageApproval.Fn(WorkProjectRMApproval.Fields.Notes, True) & ", '')", Fn(Fields.Approval_Notes), GetType(String)))
      ' The same schema instances created above are passed in, so the status CASE refers to the
      ' same tables as the plain columns.
      Dim statusCase As New DBField(String.Empty, GetStatusCase(schPackage, schOrder, schWorkPackage), Fn(Fields.Status), GetType(String))
      m_DbFields.Add(statusCase)
      m_DbFields.Add(schPackage(WorkPackage.Fields.AS5300PhoneGUID), Fn(Fields.AS5300PhoneGUID))
      m_DbFields.Add(schPackage(WorkPackage.Fields.CiscoPhoneGUID), Fn(Fields.CiscoPhoneGUID))
      ' These last two columns use the enum member name itself as the alias instead of going
      ' through Fn.
      m_DbFields.Add(schWorkPackage(WorkProject.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString())
      m_DbFields.Add(schWorkPackage(WorkProject.Fields.AccountGUID), Fields.AccountGUID.ToString())


      Return m_DbFields
    End Function


    ''' <summary>
    ''' Produces a CASE expression that prefers the Cisco directory number, then the AS5300 user
    ''' directory number. Any other row falls to the primary number on the set, and this fallback is
    ''' taken even when SetMainGUID is NULL.
    ''' </summary>
    Private Function GetTelephoneNumber() As String
      Dim schCiscoDirectory As Schema.CiscoDirectory = New Schema.CiscoDirectory()
      Dim schAS5300 As Schema.AS5300Phone = New Schema.AS5300Phone()
      Dim schPrimaryNumberOnSet As New View.PrimaryNumberOnSet
      Dim schPackage As New WorkPackage

      Dim sql As New System.Text.StringBuilder(1024)
      sql.Append(String.Format(" (CASE WHEN {0} IS NOT NULL THEN {1} ", schPackage.Fn(WorkPackage.Fields.CiscoPhoneGUID, True), schCiscoDirectory.Fn(CiscoDirectory.Fields.Directory_Number, True)))
      sql.Append(String.Format(" WHEN {0} IS NOT NULL THEN {1} ", schPackage.Fn(WorkPackage.Fields.AS5300PhoneGUID, True), schAS5300.Fn(AS5300Phone.Fields.User_Directory_Number, True)))
      sql.Append(String.Format(" ELSE {0} ", schPrimaryNumberOnSet.Fn(View.PrimaryNumberOnSet.Fields.Directory_Number, True)))
      sql.Append(" END) ")
      Return sql.ToString()
    End Function

    ''' <summary>
    ''' Classifies a package by which device GUID is set, and only when none is set does it fall
    ''' back to the numeric Package_Type. For example, with all three GUIDs NULL and Package_Type 2
    ''' the result is 'Auth Code'. With Package_Type 0 the earlier numeric tests fail and the
    ''' combined all-NULL test yields 'Set Device'. Any other type code yields 'None'.
    ''' </summary>
    Private Function GetComponentType() As String
      Dim schPackage As New WorkPackage
      Dim schConfigurationPackage As New ConfigurationPackage
      Dim sql As New System.Text.StringBuilder(1024)
      ' Branch order is the priority: a row with both a Cisco and an AS5300 GUID is reported as
      ' 'Cisco Phone'.
      sql.Append(String.Format(" (CASE WHEN {0} IS NOT NULL THEN 'Cisco Phone' ", schPackage.Fn(WorkPackage.Fields.CiscoPhoneGUID, True)))
      sql.Append(String.Format(" WHEN {0} IS NOT NULL THEN 'AS5300 Phone' ", schPackage.Fn(WorkPackage.Fields.AS5300PhoneGUID, True)))
      sql.Append(String.Format(" WHEN {0} IS NOT NULL THEN 'Set Device' ", schPackage.Fn(WorkPackage.Fields.SetMainGUID, True)))
      sql.Append(String.Format(" WHEN {0} = 1 THEN 'Circuit' ", schConfigurationPackage.Fn(ConfigurationPackage.Fields.Package_Type, True)))
      sql.Append(String.Format(" WHEN {0} = 2 THEN 'Auth Code' ", schConfigurationPackage.Fn(ConfigurationPackage.Fields.Package_Type, True)))
      sql.Append(String.Format(" WHEN {0} = 3 THEN 'Cell Phone' ", schConfigurationPackage.Fn(ConfigurationPackage.Fields.Package_Type, True)))
      sql.Append(String.Format(" WHEN {0} = 4 THEN 'General' ", schConfigurationPackage.Fn(ConfigurationPackage.Fields.Package_Type, True)))
      ' The NULL tests repeat conditions that are already false by this point, because any
      ' non-NULL GUID would have matched an earlier branch; in effect this branch just means
      ' Package_Type = 0.
      sql.Append(String.Format(" WHEN {0} IS NULL ", schPackage.Fn(WorkPackage.Fields.CiscoPhoneGUID, True)))
      sql.Append(String.Format(" AND {0} IS NULL ", schPackage.Fn(WorkPackage.Fields.AS5300PhoneGUID, True)))
      sql.Append(String.Format(" AND {0} IS NULL ", schPackage.Fn(WorkPackage.Fields.SetMainGUID, True)))
      sql.Append(String.Format(" AND {0} = 0 THEN 'Set Device' ", schConfigurationPackage.Fn(ConfigurationPackage.Fields.Package_Type, True)))
      sql.Append(" ELSE 'None' ")
      sql.Append(" END) ")
      Return sql.ToString()

    End Function

    ''' <summary>
    ''' Returns the displayable identifier of whichever component the package points at, checked in
    ''' a fixed priority order. Auth code, general task and unmatched packages all give an empty
    ''' string, never NULL from this CASE.
    ''' </summary>
    Private Function GetPackageComponent() As String
      Dim schPackage As New WorkPackage
      Dim schCiscoDirectory As New CiscoDirectory
      Dim schAS5300 As New AS5300Phone
      Dim schPrimaryNumberOnSet As New View.PrimaryNumberOnSet
      Dim schCircuit As New Circuit
      Dim schCellPhone As New CellPhoneMain

      'In progress case.  If a sets is tied to the package than we have to evaluate if
      'that package is empowering/disempowering a phone number.  If it is the we
      'want to display the number rather than the set device.
      Dim sql As New System.Text.StringBuilder(1024)
      sql.Append(String.Format(" (CASE WHEN {0} IS NOT NULL THEN {1} ", schPackage.Fn(WorkPackage.Fields.CiscoPhoneGUID, True), schCiscoDirectory.Fn(CiscoDirectory.Fields.Directory_Number, True)))
      sql.Append(String.Format(" WHEN {0} IS NOT NULL THEN {1} ", schPackage.Fn(WorkPackage.Fields.AS5300PhoneGUID, True), schAS5300.Fn(AS5300Phone.Fields.User_Directory_Number, True)))
      ' A set device shows its primary directory number from the PrimaryNumberOnSet view rather
      ' than any set identifier.
      sql.Append(String.Format(" WHEN {0} IS NOT NULL THEN {1} ", schPackage.Fn(WorkPackage.Fields.SetMainGUID, True), schPrimaryNumberOnSet.Fn(View.PrimaryNumberOnSet.Fields.Directory_Number, True)))
      sql.Append(String.Format(" WHEN {0} IS NOT NULL THEN {1} ", schPackage.Fn(WorkPackage.Fields.CircuitGUID, True), schCircuit.Fn(Circuit.Fields.Circuit_Name, True)))
      sql.Append(String.Format(" WHEN {0} IS NOT NULL THEN {1} ", schPackage.Fn(WorkPackage.Fields.CellPhoneGUID, True), schCellPhone.Fn(CellPhoneMain.Fields.Telephone_Number, True)))
      sql.Append(String.Format(" WHEN {0} IS NOT NULL THEN '' ", schPackage.Fn(WorkPackage.Fields.AuthCodeGUID, True)))
      sql.Append(String.Format(" WHEN {0} IS NOT NULL THEN '' ", schPackage.Fn(WorkPackage.Fields.GeneralTaskGUID, True)))
      sql.Append(" ELSE '' ")
      sql.Append(" END) ")
      Return sql.ToString()

    End Function

    ''' <summary>
    ''' Builds a plain expression, not a CASE, joining first and last name with a single space.
    ''' </summary>
    Private Function GetRequestor() As String
      Dim schSubscriber As New Schema.SubscriberMain
      Return String.Format(" {0} + ' ' + {1}", schSubscriber.Fn(SubscriberMain.Fields.First_Name, True), schSubscriber.Fn(SubscriberMain.Fields.Last_Name, True))
    End Function


    ''' <summary>
    ''' Status depends first on whether the package has an order. If it has one, only the order's
    ''' Current_Status decides: 0 gives 'In Progress', 1 or 5 gives 'Closed', 2 gives 'On Hold' and
    ''' 4 gives 'Cancelled in cairs'. Any other code, such as 3, gives NULL, because the inner CASE
    ''' has no ELSE and the outer CASE does not move on to its later branches. Without an order, a
    ''' Cancel_Date gives 'Cancelled', an approval status of 2 gives 'Rejected', and everything
    ''' else, including a NULL approval, gives 'Pending Approval'.
    ''' </summary>
    Private Function GetStatusCase(ByVal schPackage As Schema.WorkPackage, ByVal schOrder As Schema.WorkOrderMain, _
                                   ByVal schProject As Schema.WorkProject) As String
      Dim schCSCS As New ConfigurationPackage
      Dim schApproval As New WorkProjectRMApproval
      Dim sql As New System.Text.StringBuilder(1024)

      sql.Append("( CASE ")
      sql.Append(" WHEN " & schPackage.Fn(WorkPackage.Fields.OrderGUID, True) & " IS NOT NULL THEN ")
      sql.Append(" CASE ")
      sql.Append(" WHEN " & schOrder.Fn(WorkOrderMain.Fields.Current_Status, True) & " = 0 THEN 'In Progress' ")
      sql.Append(" WHEN " & schOrder.Fn(WorkOrderMain.Fields.Current_Status, True) & " = 1 THEN 'Closed' ")
      sql.Append(" WHEN " & schOrder.Fn(WorkOrderMain.Fields.Current_Status, True) & " = 2 THEN 'On Hold' ")
      sql.Append(" WHEN " & schOrder.Fn(WorkOrderMain.Fields.Current_Status, True) & " = 4 THEN 'Cancelled in cairs' ")
      sql.Append(" WHEN " & schOrder.Fn(WorkOrderMain.Fields.Current_Status, True) & " = 5 THEN 'Closed' ")
      sql.Append(" END ")

      ' This branch is reached only when OrderGUID is NULL, so an ordered package with a cancel
      ' date still shows its order status.
      sql.Append(" WHEN " & schPackage.Fn(WorkPackage.Fields.Cancel_Date, True) & " IS NOT NULL THEN 'Cancelled' ")

      sql.Append(" WHEN " & schApproval.Fn(WorkProjectRMApproval.Fields.Approval_Status, True) & " = 2 THEN 'Rejected' ")

      sql.Append(" ELSE 'Pending Approval'")
      sql.Append(" END)")

      Return sql.ToString()
    End Function

#End Region

#Region "IClsDatabaseView"
    ''' <summary>
    ''' Serves both the DataFields and ViewFields interface members from one lazily built
    ''' collection. Later calls return the same instance.
    ''' </summary>
    Public ReadOnly Property ViewFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
      Get
        If m_DbFields Is Nothing Then
          m_DbFields = GetFields()
        End If
        Return m_DbFields
      End Get
    End Property

    ''' <summary>
    ''' Falls back to ViewFields when the cache is empty, so calling this first still builds the
    ''' collection. The key is the enum member name.
    ''' </summary>
    Public ReadOnly Property ViewFieldItem(ByVal whichField As PortalWorkPackage.Fields) As Unique.Utilities.DBField
      Get
        Dim tempResourceManagerWorkPackageViewFields As Unique.Utilities.DBFieldCollection = Me.m_DbFields
        If IsNothing(tempResourceManagerWorkPackageViewFields) Then
          tempResourceManagerWorkPackageViewFields = Me.ViewFields
        End If
        Return tempResourceManagerWorkPackageViewFields.Item(whichField.ToString)
      End Get
    End Property

    ''' <summary>
    ''' Both interface name members return the same shared name.
    ''' </summary>
    Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
      Get
        Return ViewNameShared
      End Get
    End Property

#End Region

  End Class

  Partial Public Class WorkPackageSelectionList : Implements IClsDatabaseView, Unique.Utilities.IClsDataDefinition
    ''' <summary>
    ''' Selected is a column this view adds on top of the WorkPackageList columns.
    ''' </summary>
    Enum AdditionalFields
      Selected
    End Enum

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Tags this view with the "WorkOrder" action class.
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
      Dim props As New Unique.Meta.DBSchema.MetaSchemaProperties
      props.ActionClass.Add("WorkOrder")
      Return props
    End Function


    ''' <summary>
    ''' Rows come straight from the WorkPackageList view with no join. Selected is passed in
    ''' includeColumns and then appended after a comma as a bit expression from
    ''' CreateViewFieldAsBit, rather than being read from any source table.
    ''' </summary>
    Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
      Get
        Dim dtoPackageList As New View.WorkPackageList
        Dim sql As New System.Text.StringBuilder(1024)
        Dim includeColumns As New Unique.Utilities.DBFieldCollection
        includeColumns.Add(Me.ViewFieldAdditionalItem(WorkPackageSelectionList.AdditionalFields.Selected))
        sql.Append(CreateSelectClause(Me.ViewFields, databaseType, includeColumns))
        sql.Append(",")
        sql.Append(CreateViewFieldAsBit(Me.FnAdditional(WorkPackageSelectionList.AdditionalFields.Selected), False))
        sql.Append(FROM)
        sql.Append(dtoPackageList.ViewName)
        Return sql.ToString
      End Get
    End Property

#Region "Fields"
    ''' <summary>
    ''' Takes WorkPackageList's enum but prefixes this view's own name. For example, Fn(x, True)
    ''' returns ViewName &amp; "." &amp; x's member name, and with False it returns the bare member
    ''' name.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal whichField As View.WorkPackageList.Fields, Optional ByVal includeTableName As Boolean = False) As String
      Get
        If includeTableName Then
          Return ViewName & "." & whichField.ToString()
        Else
          Return whichField.ToString()
        End If

      End Get
    End Property

    Public ReadOnly Property FnAdditional(ByVal whichField As View.WorkPackageSelectionList.AdditionalFields, Optional ByVal includeTableName As Boolean = False) As String
      Get
        If includeTableName Then
          Return ViewName & "." & whichField.ToString()
        Else
          Return whichField.ToString()
        End If

      End Get
    End Property

    ''' <summary>
    ''' Each WorkPackageList field gets its PermName set to its column name in that view and its
    ''' TableName set to that view. This makes every column read as a plain column of
    ''' WorkPackageList. Selected is then inserted at position 0 with no table or expression and a
    ''' Boolean type, so it becomes the first field.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
      Dim schTicket As New Schema.View.WorkPackageList
      m_DbFields = schTicket.ViewFields
      For Each fld As Unique.Utilities.DBField In m_DbFields
        fld.PermName = fld.NameInView
        fld.TableName = schTicket.ViewName
      Next
      m_DbFields.Insert(0, New DBField(String.Empty, String.Empty, WorkPackageSelectionList.AdditionalFields.Selected.ToString, GetType(Boolean)))
      Return m_DbFields
    End Function

    ''' <summary>
    ''' Cache for ViewFields; it stays Nothing until the first read.
    ''' </summary>
    Private m_DbFields As Unique.Utilities.DBFieldCollection
#End Region

#Region "IClsDatabaseView"
    ''' <summary>
    ''' Builds on first access and then returns the cached collection.
    ''' </summary>
    Public ReadOnly Property ViewFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
      Get
        If m_DbFields Is Nothing Then
          m_DbFields = GetFields()
        End If
        Return m_DbFields
      End Get
    End Property

    ''' <summary>
    ''' Looks up the Selected field and any other additional field by member name in the same cache
    ''' that holds the inherited columns.
    ''' </summary>
    Public ReadOnly Property ViewFieldAdditionalItem(ByVal whichField As WorkPackageSelectionList.AdditionalFields) As Unique.Utilities.DBField
      Get
        Dim tempViewFields As Unique.Utilities.DBFieldCollection = Me.m_DbFields
        If IsNothing(tempViewFields) Then
          tempViewFields = Me.ViewFields
        End If
        Return tempViewFields.Item(whichField.ToString)
      End Get
    End Property

    ''' <summary>
    ''' Uses WorkPackageList's enum names as keys, which works because GetFields keeps those fields
    ''' under their original names.
    ''' </summary>
    Public ReadOnly Property ViewFieldItem(ByVal whichField As View.WorkPackageList.Fields) As Unique.Utilities.DBField
      Get
        Dim tempViewFields As Unique.Utilities.DBFieldCollection = Me.m_DbFields
        If IsNothing(tempViewFields) Then
          tempViewFields = Me.ViewFields
        End If
        Return tempViewFields.Item(whichField.ToString)
      End Get
    End Property

    Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
      Get
        Return ViewNameShared
      End Get
    End Property


#End Region
  End Class


  Partial Public Class WorkProjectApprovalList : Implements IClsDatabaseView, Unique.Utilities.IClsDataDefinition, IClsDependentViews

    Public Sub New()

    End Sub

#Region "Meta"

    ''' <summary>
    ''' Tags this view with the "WorkOrder" action class.
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
      Dim props As New Unique.Meta.DBSchema.MetaSchemaProperties
      props.ActionClass.Add("WorkOrder")
      Return props
    End Function

#End Region

#Region "Methods"

    ''' <summary>
    ''' The select list comes from ViewFields. The FROM text is a multi-line literal, so its
    ''' embedded line break goes into the SQL. A LEFT OUTER JOIN on OrderGUID keeps packages that
    ''' have no related record, leaving their component columns NULL. A package whose order has
    ''' several related records appears once per match.
    ''' </summary>
    Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
      Get
        Dim schWorkPackage As New Unique.DTO.View.WorkPackageList.SchemaName
        Dim schCircuit As New Unique.DTO.Table.Circuit.SchemaName
        Dim schPrimaryNumber As New Unique.DTO.View.PrimaryNumberOnSet.SchemaName
        Dim schAS5300 As New Unique.DTO.Table.AS5300Phone.SchemaName
        Dim schCiscoPhone As New Unique.DTO.Table.CiscoPhone.SchemaName
        Dim schCiscoButton As New Unique.DTO.Table.CiscoButton.SchemaName
        Dim schCiscoDirectory As New Unique.DTO.Table.CiscoDirectory.SchemaName
        Dim strSql As New System.Text.StringBuilder(1024)

        strSql.Append(CreateSelectClause(Me.ViewFields, databaseType))
        strSql.Append(" FROM dbo.WorkPackageList LEFT OUTER JOIN
                                     dbo.WorkOrderRelatedRecords ON dbo.WorkPackageList.OrderGUID = dbo.WorkOrderRelatedRecords.OrderGUID")

        Return strSql.ToString()

      End Get
    End Property
#End Region

#Region "Fields"
    ''' <summary>
    ''' Member names double as column aliases in GetFields and as lookup keys in ViewFieldItem.
    ''' </summary>
    Public Enum Fields As Integer
      OrderGUID
      Order_Number
      ProjectGUID
      Order_Status
      ComponentType
      Component_Number_or_Name
    End Enum

    ''' <summary>
    ''' With includeTableName True it prefixes this view's name, giving ViewName &amp; ".OrderGUID"
    ''' for OrderGUID; otherwise it returns the bare member name.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal whichField As WorkProjectApprovalList.Fields, Optional ByVal includeTableName As Boolean = False) As String
      Get
        If includeTableName Then
          Return ViewName & "." & whichField.ToString()
        Else
          Return whichField.ToString()
        End If
      End Get
    End Property

    Private m_DbFields As DBFieldCollection
    ''' <summary>
    ''' The repointing loop runs before the four picks, so the fields it selects carry
    ''' WorkPackageList as their table and their view column name as their PermName. Each pick is
    ''' re-added under this class's own member name. The two component columns come from the
    ''' WorkOrderRelatedRecords table schema, matching the joined table in the FROM clause.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
      Dim schWorkPackageList As New View.WorkPackageList
      Dim schComponent As New Schema.WorkOrderRelatedRecords


      For Each fld As Unique.Utilities.DBField In schWorkPackageList.ViewFields
        fld.PermName = fld.NameInView
        fld.TableName = schWorkPackageList.ViewName
      Next

      m_DbFields = New DBFieldCollection
      m_DbFields.Add(schWorkPackageList.ViewFieldItem(WorkPackageList.Fields.ProjectGUID), WorkProjectApprovalList.Fields.ProjectGUID.ToString)
      m_DbFields.Add(schWorkPackageList.ViewFieldItem(WorkPackageList.Fields.OrderGUID), WorkProjectApprovalList.Fields.OrderGUID.ToString)
      m_DbFields.Add(schWorkPackageList.ViewFieldItem(WorkPackageList.Fields.Order_Status), WorkProjectApprovalList.Fields.Order_Status.ToString)
      m_DbFields.Add(schWorkPackageList.ViewFieldItem(WorkPackageList.Fields.Order_Number), WorkProjectApprovalList.Fields.Order_Number.ToString)
      m_DbFields.Add(schComponent(WorkOrderRelatedRecords.Fields.ComponentType), Fields.ComponentType.ToString())
      m_DbFields.Add(schComponent(WorkOrderRelatedRecords.Fields.Component_Number_or_Name), Fields.Component_Number_or_Name.ToString())
      Return m_DbFields
    End Function

    ''' <summary>
    ''' Lists WorkPackageList because this view's FROM clause reads from it.
    ''' </summary>
    Public Function DependentViews() As System.Collections.Generic.List(Of IClsDatabaseView) Implements IClsDependentViews.DependentViews
      Dim views As New List(Of Schema.IClsDatabaseView)
      views.Add(New Schema.View.WorkPackageList())
      Return views
    End Function
#End Region

#Region "IClsDatabaseView"
    ''' <summary>
    ''' Builds on first access and then returns the cached collection for both interface members.
    ''' </summary>
    Public ReadOnly Property ViewFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
      Get
        If m_DbFields Is Nothing Then
          m_DbFields = GetFields()
        End If
        Return m_DbFields
      End Get
    End Property

    ''' <summary>
    ''' Builds the cache through ViewFields when it is empty, then looks the field up by member
    ''' name.
    ''' </summary>
    Public ReadOnly Property ViewFieldItem(ByVal whichField As WorkProjectApprovalList.Fields) As Unique.Utilities.DBField
      Get
        Dim tempResourceManagerWorkPackageViewFields As Unique.Utilities.DBFieldCollection = Me.m_DbFields
        If IsNothing(tempResourceManagerWorkPackageViewFields) Then
          tempResourceManagerWorkPackageViewFields = Me.ViewFields
        End If
        Return tempResourceManagerWorkPackageViewFields.Item(whichField.ToString)
      End Get
    End Property

    ''' <summary>
    ''' Both interface name members return the same shared name.
    ''' </summary>
    Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
      Get
        Return ViewNameShared
      End Get
    End Property


#End Region
  End Class



  Partial Public Class WorkProjectRMApprovalList : Implements IClsDatabaseView, Unique.Utilities.IClsDataDefinition

    Public Sub New()

    End Sub

#Region "IClsDatabaseView"


    ''' <summary>
    ''' Returns the information about this view
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
      ' Tags this view with the "WorkOrder" action class, as the other views here do.
      Dim props As New Unique.Meta.DBSchema.MetaSchemaProperties
      props.ActionClass.Add("WorkOrder")
      Return props
    End Function

#End Region

  End Class



End Class
End Namespace
