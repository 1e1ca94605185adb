' Two partial view classes define the columns of database views for reports and produce the SQL
' that selects them. SetManagementList gathers its column definitions mostly from the
' SetManagement view, adds lookup columns from the class-of-service, class-of-restriction and TCO
' classes, and adds billing columns declared against its own TempView. SetDevice caches its column
' collection in m_DbFields on first use. Every member that needs that collection goes through
' ViewFields. That collection drives the generated SELECT, which reads from the SetType table
' joined to SetTypeBySwitchType. Enum member names double as the column names in each view.
Option Strict On
Imports Unique.Utilities
Imports Unique.Meta.DBSchema
Imports Unique.CAIRS.APIBase
Imports Unique.UtilityBase
Namespace Schema
Partial Public Class View
#Region "Views with Multiple Inheritance from Db Tables"
    '====================================================================================================
    ''' <summary>
    ''' For report display, Join SetMisc to SetManagement to display "Set Misc" fields in Reports explorer
    ''' </summary>
    '====================================================================================================
    Partial Public Class SetManagementList
        Implements IClsDatabaseView, Unique.Utilities.IClsDataDefinition 'Section That create m_DbFields Collection

        ''' <summary>
        ''' Builds the column collection for this view, each entry pairing a source field definition
        ''' with the view column named by this class's Fields enum. Most columns come straight from
        ''' SetManagement. Some come from lookup classes or are declared by hand. The order of the
        ''' Add calls is the order of the entries in the collection.
        ''' </summary>
        Private Function GetFields() As Unique.Utilities.DBFieldCollection
            'This function is called if the member variable m_DbFields is Nothing
            '  (in the property ViewFields())
            Dim objSetManagement As New SetManagement
            ' These instances exist only to hand out their own field definitions through
            ' DBFieldItem for the lookup columns added further down.
            Dim objSwitchCOS As New SwitchClassOfService
            Dim objSwitchCOR As New SwitchClassOfRestriction
            Dim objCOS As New ClassOfServiceName
            Dim objCOR As New ClassOfRestrictionName
            Dim objTCOMain As New TCOMain
            Dim objBillingAccount As New BillingAccount
            ' Update all DB Fields that belongs to base table views
            Utility.UpdateDbFieldsToReferenceCurrentTable(CType(objSetManagement, Unique.Utilities.IClsDataDefinition))

            ' A new collection replaces any earlier one, so a repeat call rebuilds the full set
            ' rather than appending duplicates. The same object is stored in m_DbFields and
            ' returned, so a caller that assigns the result to m_DbFields again changes nothing.
            m_DbFields = New DBFieldCollection

            ' Add Fields in the base view SetManagement(not check for intersection for the base table)

            m_DbFields.Add(New Unique.Utilities.DBField(objSetManagement.ViewName, objSetManagement.Fn(SetManagement.Fields.GUID), SetManagementList.Fields.GUID.ToString, GetType(Guid)))


            ' ViewFieldItem supplies SetManagement's own definition of the column. The second
            ' argument is the name the column takes in this view, taken from this class's enum.
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.SiteGUID), SetManagementList.Fields.SiteGUID.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Site), SetManagementList.Fields.Site.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Building), SetManagementList.Fields.Building.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Directory_Building_Name), SetManagementList.Fields.Directory_Building_Name.ToString)

            ' Primary_Number and Number are both carried through unchanged from SetManagement, so
            ' a report can show either of them.
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Primary_Number), SetManagementList.Fields.Primary_Number.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Number), SetManagementList.Fields.Number.ToString)

            '' Need TelCo Building info
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.BuildingGUID), SetManagementList.Fields.BuildingGUID.ToString)
            ' The names passed here keep the spelling declared in this class's enum. For example,
            ' at the Alternate_Location entry below, SetManagement.Fields.Alternate_Location
            ' becomes the view column "Alternate_location".
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Floor), SetManagementList.Fields.Floor.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Room), SetManagementList.Fields.Room.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Jack), SetManagementList.Fields.Jack.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Connectivity_Misc_1), SetManagementList.Fields.Connectivity_Misc_1.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Connectivity_Misc_2), SetManagementList.Fields.Connectivity_Misc_2.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Connectivity_Misc_3), SetManagementList.Fields.Connectivity_Misc_3.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Alternate_Location), SetManagementList.Fields.Alternate_location.ToString)

            '' For Organization Info
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Organization), SetManagementList.Fields.Organization.ToString)
            ' Organization_Path and OrganizationGUID sit beside the display name, so reports can
            ' filter or group by key as well as by name.
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Organization_Path), SetManagementList.Fields.Organization_Path.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.OrganizationGUID), SetManagementList.Fields.OrganizationGUID.ToString)


            ' Subscriber is added here, but SubscriberGUID and SubscriberTCOGUID come later in the
            ' list, so the position of an entry in the collection does not follow topic.
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Subscriber), SetManagementList.Fields.Subscriber.ToString)

            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Job_Description), SetManagementList.Fields.Job_Description.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.LineClassCodeGUID), SetManagementList.Fields.LineClassCodeGUID.ToString)

            'From Lookup table:
            m_DbFields.Add(objSwitchCOS.DBFieldItem(SwitchClassOfService.Fields.Class_Of_Service), SetManagementList.Fields.Class_Of_Service.ToString)
            ' These four columns come from the lookup classes' DBFieldItem rather than from
            ' SetManagement. Their definitions therefore carry those classes' tables, not the
            ' SetManagement view.
            m_DbFields.Add(objCOS.DBFieldItem(ClassOfServiceName.Fields.Class_Of_Service_Name), SetManagementList.Fields.Class_Of_Service_Name.ToString)
            m_DbFields.Add(objSwitchCOR.DBFieldItem(SwitchClassOfRestriction.Fields.Class_Of_Restriction), SetManagementList.Fields.Class_Of_Restriction.ToString)
            m_DbFields.Add(objCOR.DBFieldItem(ClassOfRestrictionName.Fields.Class_Of_Restriction_Name), SetManagementList.Fields.Class_Of_Restriction_Name.ToString)

            ' The GUID columns that link to the lookup tables come from SetManagement itself, next
            ' to the names resolved just above.
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.SwitchClassOfServiceGUID), SetManagementList.Fields.SwitchClassOfServiceGUID.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.SwitchClassOfRestrictionGUID), SetManagementList.Fields.SwitchClassOfRestrictionGUID.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.COSNameGUID), SetManagementList.Fields.COSNameGUID.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.CORNameGUID), SetManagementList.Fields.CORNameGUID.ToString)

            ' Trouble_Restoration_Priority and Office_Symbol are copied as they are, under
            ' identical names in this view.
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Trouble_Restoration_Priority), SetManagementList.Fields.Trouble_Restoration_Priority.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Office_Symbol), SetManagementList.Fields.Office_Symbol.ToString)

            ' Port, button and device columns describe the physical set. All three are taken from
            ' SetManagement without change.
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Port_Number), SetManagementList.Fields.Port_Number.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Button_Number), SetManagementList.Fields.Button_Number.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Set_Device), SetManagementList.Fields.Set_Device.ToString)

            ' Identifier names in Visual Basic ignore case, so SetManagementList.Fields.SwitchType
            ' resolves to the member declared as SwitchTYpe. Its ToString then yields
            ' "SwitchTYpe", and that spelling becomes the view column name.
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.SwitchGUID), SetManagementList.Fields.SwitchGUID.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Switch), SetManagementList.Fields.Switch.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Manufacturer), SetManagementList.Fields.Manufacturer.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Device_Type), SetManagementList.Fields.Device_Type.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.SwitchType), SetManagementList.Fields.SwitchType.ToString)

            ' Install_Date and Publishing are added from SetManagement, and so are the three flag
            ' columns after them.
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Install_Date), SetManagementList.Fields.Install_Date.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Publishing), SetManagementList.Fields.Publishing.ToString)
            ' SetManagementList.Fields.IsMultiLineHuntMember binds to the member declared as
            ' IsMultilineHuntMember. The resulting column name is therefore
            ' "IsMultilineHuntMember", not the SetManagement spelling.
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.IsMultiLineHuntMember), SetManagementList.Fields.IsMultiLineHuntMember.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.IsMultiLineHuntPrimary), SetManagementList.Fields.IsMultiLineHuntPrimary.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.IsSpeedDialGroup), SetManagementList.Fields.IsSpeedDialGroup.ToString)

            ' SubscriberTCOGUID is kept separate from TCOGuidResolved, which is added just below
            ' with an explicit Guid type.
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.SubscriberGUID), SetManagementList.Fields.SubscriberGUID.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.SubscriberTCOGUID), SetManagementList.Fields.SubscriberTCOGUID.ToString)

            '' For Group Info
            m_DbFields.Add(New Unique.Utilities.DBField(objSetManagement.ViewName, objSetManagement.Fn(SetManagement.Fields.TCOGuidResolved), SetManagementList.Fields.TCOGuidResolved.ToString, GetType(Guid)))
            ' The group name is taken from TCOMain's definition. TCOGuidResolved is declared just
            ' above directly as a Guid column on the SetManagement view rather than through
            ' ViewFieldItem.
            m_DbFields.Add(objTCOMain.DBFieldItem(TCOMain.Fields.Telephone_Control_Officer_Group), SetManagementList.Fields.Telephone_Control_Officer_Group.ToString)


            '' For Billing Info
            m_DbFields.Add(New Unique.Utilities.DBField(Me.TempView, SetManagementList.Fields.Account_Number.ToString, SetManagementList.Fields.Account_Number.ToString, GetType(String)))
            ' The billing columns are declared by hand against Me.TempView, with the enum name as
            ' both source column and view column. Their .NET types are fixed here: Guid, String
            ' and DateTime, and Byte for Account_Type.
            m_DbFields.Add(New Unique.Utilities.DBField(Me.TempView, SetManagementList.Fields.AccountGUID.ToString, SetManagementList.Fields.AccountGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New Unique.Utilities.DBField(Me.TempView, SetManagementList.Fields.ChargeType.ToString, SetManagementList.Fields.ChargeType.ToString, GetType(String)))
            m_DbFields.Add(New Unique.Utilities.DBField(Me.TempView, SetManagementList.Fields.Billing_Start_Date.ToString, SetManagementList.Fields.Billing_Start_Date.ToString, GetType(DateTime)))
            ' Account_Type is declared as Byte. A column read from TempView with a wider numeric
            ' type would not match this definition.
            m_DbFields.Add(New Unique.Utilities.DBField(Me.TempView, SetManagementList.Fields.Account_Type.ToString, SetManagementList.Fields.Account_Type.ToString, GetType(Byte)))

            '' For Misc Info
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Set_Misc_1), SetManagementList.Fields.Set_Misc_1.ToString)
            ' The twenty Set_Misc columns map one to one from SetManagement under identical names,
            ' so adding one means extending both enums and this list.
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Set_Misc_2), SetManagementList.Fields.Set_Misc_2.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Set_Misc_3), SetManagementList.Fields.Set_Misc_3.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Set_Misc_4), SetManagementList.Fields.Set_Misc_4.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Set_Misc_5), SetManagementList.Fields.Set_Misc_5.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Set_Misc_6), SetManagementList.Fields.Set_Misc_6.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Set_Misc_7), SetManagementList.Fields.Set_Misc_7.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Set_Misc_8), SetManagementList.Fields.Set_Misc_8.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Set_Misc_9), SetManagementList.Fields.Set_Misc_9.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Set_Misc_10), SetManagementList.Fields.Set_Misc_10.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Set_Misc_11), SetManagementList.Fields.Set_Misc_11.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Set_Misc_12), SetManagementList.Fields.Set_Misc_12.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Set_Misc_13), SetManagementList.Fields.Set_Misc_13.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Set_Misc_14), SetManagementList.Fields.Set_Misc_14.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Set_Misc_15), SetManagementList.Fields.Set_Misc_15.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Set_Misc_16), SetManagementList.Fields.Set_Misc_16.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Set_Misc_17), SetManagementList.Fields.Set_Misc_17.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Set_Misc_18), SetManagementList.Fields.Set_Misc_18.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Set_Misc_19), SetManagementList.Fields.Set_Misc_19.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Set_Misc_20), SetManagementList.Fields.Set_Misc_20.ToString)

            ' ResourceManagerGUID and Personnel follow the miscellaneous block and are copied
            ' under the same names.
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.ResourceManagerGUID), SetManagementList.Fields.ResourceManagerGUID.ToString)

            '' For Personel
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Personnel), SetManagementList.Fields.Personnel.ToString)

            ' For Directory Info
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Directory_Misc_1), SetManagementList.Fields.Directory_Misc_1.ToString)
            ' The ten Directory_Misc columns are mapped one to one under identical names, like the
            ' Set_Misc block.
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Directory_Misc_2), SetManagementList.Fields.Directory_Misc_2.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Directory_Misc_3), SetManagementList.Fields.Directory_Misc_3.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Directory_Misc_4), SetManagementList.Fields.Directory_Misc_4.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Directory_Misc_5), SetManagementList.Fields.Directory_Misc_5.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Directory_Misc_6), SetManagementList.Fields.Directory_Misc_6.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Directory_Misc_7), SetManagementList.Fields.Directory_Misc_7.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Directory_Misc_8), SetManagementList.Fields.Directory_Misc_8.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Directory_Misc_9), SetManagementList.Fields.Directory_Misc_9.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Directory_Misc_10), SetManagementList.Fields.Directory_Misc_10.ToString)
            ' The four emergency-location columns close the list, so they appear last in the
            ' collection.
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Emergency_Location_Extension), SetManagementList.Fields.Emergency_Location_Extension.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Emergency_Location_Building), SetManagementList.Fields.Emergency_Location_Building.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Emergency_Location_Floor), SetManagementList.Fields.Emergency_Location_Floor.ToString)
            m_DbFields.Add(objSetManagement.ViewFieldItem(SetManagement.Fields.Emergency_Location_Room), SetManagementList.Fields.Emergency_Location_Room.ToString)

            Return m_DbFields

        End Function
        ''' <summary>
        ''' Returns a SQL CASE expression, built by Utility.GetEnumSQLCaseExpression from the
        ''' BilledAssignmentAccounts ChargeType enum, applied to this view's ChargeType column name.
        ''' </summary>
        Private Function GetFields_ChargeType() As String
            Return Utility.GetEnumSQLCaseExpression(GetType(Unique.DTO.Table.BilledAssignmentAccounts.ChargeType), Me.Fn(Fields.ChargeType), Nothing)

        End Function

        ''' <summary>
        ''' A single property serves both the table-or-view name of IClsDataDefinition and the view
        ''' name of IClsDatabaseView, so both interfaces always report the same name.
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

        ''' <summary>
        ''' Each member's declared spelling, through ToString, is the column name in this view.
        ''' Renaming or recasing a member changes the generated column name. The enum has more
        ''' members than GetFields adds, and only the added ones have entries in the collection
        ''' built there.
        ''' </summary>
        Public Enum Fields
            ChargeType
            ''' <summary>
            ''' The spelling here, not the one used in GetFields, decides the column name, because
            ''' Visual Basic resolves enum names without regard to case.
            ''' </summary>
            IsMultilineHuntMember
            IsMultilineHuntPrimary
            IsSpeedDialGroup
            HasHuntGroup
            HasMultipleRecords
            HasSpdialGroups
            FkFldSwitchTypeID
            Address_Guid
            Ordinal0
            SwitchGUID
            DeviceType
            GUID
            IsMultiLineHunt
            IsOnRoad
            IsOnAuxillary
            ''' <summary>
            ''' Declared as SwitchTYpe, so the view column built from
            ''' SetManagementList.Fields.SwitchType is named "SwitchTYpe".
            ''' </summary>
            SwitchTYpe
            DirLinePropGUID
            PhoneNumber
            Building
            NumberType
            Number
            CostCode
            LocationName
            ResaleNumber
            Set_Misc_1
            Set_Misc_2
            Set_Misc_3
            Set_Misc_4
            Set_Misc_5
            Set_Misc_6
            Set_Misc_7
            Set_Misc_8
            Set_Misc_9
            Set_Misc_10
            Set_Misc_11
            Set_Misc_12
            Set_Misc_13
            Set_Misc_14
            Set_Misc_15
            Set_Misc_16
            Set_Misc_17
            Set_Misc_18
            Set_Misc_19
            Set_Misc_20
            Primary_Number
            Port_Number
            LineClassCodeGUID
            SubscriberGUID
            TCOGuidResolved
            OrganizationGUID
            AccountGUID
            Button_Number
            Set_Device
            SiteGUID
            Site
            Switch
            Manufacturer
            Device_Type
            Directory_Building_Name
            BuildingGUID
            Floor
            Room
            Jack
            Connectivity_Misc_1
            Connectivity_Misc_2
            Connectivity_Misc_3
            ''' <summary>
            ''' Lower-case "location" here means the view column is "Alternate_location", while its
            ''' source in SetManagement is Alternate_Location.
            ''' </summary>
            Alternate_location
            Organization
            Organization_Path
            Subscriber
            Job_Description
            Class_Of_Service
            Class_Of_Service_Name
            Class_Of_Restriction
            Class_Of_Restriction_Name
            SwitchClassOfServiceGUID
            SwitchClassOfRestrictionGUID
            COSNameGUID
            CORNameGUID
            Trouble_Restoration_Priority
            Office_Symbol
            Install_Date
            Publishing
            SubscriberTCOGUID
            Telephone_Control_Officer_Group
            ''' <summary>
            ''' Account_Number, Billing_Start_Date, Account_Type, AccountGUID and ChargeType all
            ''' name columns read from TempView in GetFields.
            ''' </summary>
            Account_Number
            Billing_Start_Date
            Account_Type
            ResourceManagerGUID
            Personnel
            Directory_Misc_1
            Directory_Misc_2
            Directory_Misc_3
            Directory_Misc_4
            Directory_Misc_5
            Directory_Misc_6
            Directory_Misc_7
            Directory_Misc_8
            Directory_Misc_9
            Directory_Misc_10
            Emergency_Location_Extension
            Emergency_Location_Building
            Emergency_Location_Floor
            Emergency_Location_Room
        End Enum
    End Class
    '====================================================================================================
    ''' <summary>
    ''' Set Device Data
    ''' </summary>
    '====================================================================================================
    Partial Public Class SetDevice
        Implements IClsDatabaseView, Unique.Utilities.IClsDataDefinition 'Section That create m_DbFields Collection
        ''' <summary>
        ''' Returns fresh metadata each call, with "SetManagement" registered as the only action
        ''' class for this view.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim objMetaSchemaProp As New MetaSchemaProperties
            objMetaSchemaProp.ActionClass.Add("SetManagement")
            Return objMetaSchemaProp
        End Function

        ''' <summary>
        ''' Looks up one column definition by the enum member's name. It fills m_DbFields through
        ''' ViewFields first, so a lookup before any other use still finds the collection.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Unique.Utilities.DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                ' The key is the enum name as declared, so it must match the name each entry was
                ' stored under in GetFields.
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Default property that turns an enum member into its column name. With includeViewName
        ''' True the name is prefixed by the view name and a dot: for a view named V,
        ''' Fn(Fields.GUID, True) gives "V.GUID".
        ''' </summary>
        Default Public Overloads ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return String.Concat(Me.ViewName, "."c) + whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property

        ''' <summary>
        ''' Builds the view's SELECT text. Every cached column except Name_In_Switch is listed, then
        ''' Name_In_Switch is computed from the set type hierarchy. The rows come from SetType,
        ''' aliased "a", inner-joined to SetTypeBySwitchType.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim objF As Unique.Utilities.DBField
                Dim bIsFieldAdded As Boolean
                Dim strBuilder As New System.Text.StringBuilder(1500)
                Dim objSetType As New SetType
                Dim objSetTypeBySwitchType As New SetTypeBySwitchType

                strBuilder.Append("Select ")

                ' ViewFields fills the cache on first use, so this loop always iterates the
                ' collection that GetFields produced.
                For Each objF In Me.ViewFields
                    ' Name_In_Switch is skipped here because a CASE expression after the loop
                    ' produces it instead.
                    If objF.PermName = Me.Fn(Fields.Name_In_Switch) Then
                        ' Name_In_Switch is added after the loop from the SetType Table
                    Else
                        ' Process Normally
                        If bIsFieldAdded Then
                            ' The flag makes a comma precede every column except the first one
                            ' written, since the skipped column must not leave a stray separator.
                            strBuilder.Append(",")
                        End If

                        ' Now add this field to the select 'csv' Query...
                        If objF.TableName = objSetType.TableName Then
                            ' SetType columns are qualified with the alias "a" that the FROM
                            ' clause gives SetType. They are written as "a.PermName As
                            ' NameInView".
                            strBuilder.Append(String.Format("a.{0} As {1}", objF.PermName, objF.NameInView))

                        Else
                            ' Columns from any other table use the field's own SQL rendering for
                            ' the given database type.
                            strBuilder.Append(objF.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        End If

                        bIsFieldAdded = True
                    End If
                Next

                '- After Select Part added, Insert Set Type Name from SetType Table into Name_In_Switch Column
                strBuilder.Append(String.Concat(",Case When ", String.Format("a.{0}", objSetType.Fn(SetType.Fields.Base_Set_Type)), " Is NULL "))
                ' Name_In_Switch is the row's own Set_Type_Name when Base_Set_Type is NULL.
                ' Otherwise the subquery takes the name of the SetType row whose GUID equals
                ' Base_Set_Type, so a derived type shows its base type's name.
                strBuilder.Append(String.Concat("Then ", objSetType.Fn(SetType.Fields.Set_Type_Name), " Else (Select ", objSetType.Fn(SetType.Fields.Set_Type_Name, True), FROM, objSetType.TableName))
                ' Inside the subquery the unaliased SetType table is a separate copy from alias
                ' "a", and a.Base_Set_Type ties it to the outer row.
                strBuilder.Append(String.Concat(WHERE, objSetType.Fn(SetType.Fields.GUID), EQUAL, String.Format("a.{0}", objSetType.Fn(SetType.Fields.Base_Set_Type)), ")"))
                ' Appended after the loop, Name_In_Switch is always the last column of the SELECT,
                ' and its leading comma relies on the loop having written at least one column.
                strBuilder.Append(String.Concat(" End As ", (Me.Fn(Fields.Name_In_Switch))))

                ' Append From Clause
                strBuilder.Append(FROM)
                ' The alias "a" is the one the column list and CASE expression already refer to,
                ' so it must stay in step with them.
                strBuilder.Append(objSetType.TableName & " a ")

                ' Join Set Type By Switch Type to Set Type
                strBuilder.Append(INNERJOIN)
                ' Because this is an inner join, a set type with no SetTypeBySwitchType row is
                ' left out. A set type linked to several switch types appears once per link.
                strBuilder.Append(objSetTypeBySwitchType.TableName)
                strBuilder.Append([ON])
                strBuilder.Append(String.Format("a.{0}", objSetType.Fn(SetType.Fields.GUID)))
                strBuilder.Append("=")
                ' The join condition compares a.GUID with the join table's SetTypeGUID, qualified
                ' by passing True to its Fn.
                strBuilder.Append(objSetTypeBySwitchType.Fn(SetTypeBySwitchType.Fields.SetTypeGUID, True))
                Return strBuilder.ToString
            End Get
        End Property

        ''' <summary>
        ''' Lazily builds the column collection once per instance through GetFields and returns the
        ''' cached object on later calls. ViewFieldItem and CreateViewSelectQueryText both rely on
        ''' this property.
        ''' </summary>
        Public ReadOnly Property ViewFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

    End Class

#End Region


End Class
End Namespace
