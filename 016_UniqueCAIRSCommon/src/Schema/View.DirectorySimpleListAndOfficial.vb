' Describes the columns of two database views as nested classes of View. DirectorySimpleList
' builds a DBFieldCollection in which each column named after a Fields member is tied to a source
' table and column from other schema classes, with its .NET type and, for some columns, a GUID
' relationship or a dropdown enum. DirectoryOfficial turns Fields members into column names
' through Fn and ViewFieldItem. These fill the shared m_DbFields from ViewFields on first use and
' then look entries up by the member's name text. Because of this lookup, each member name must
' match the name its field was registered under.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities

Namespace Schema
Partial Public Class View
    Partial Public Class DirectorySimpleList
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' The text of each member becomes a column name of the view through Fields.X.ToString in
        ''' GetFields, so renaming a member renames the column that callers see.
        ''' </summary>
        Enum Fields
            GUID
            SwitchGUID
            Number
            Personnel
            Rank
            Last_Name
            First_Name
            Middle_Name
            Alt_Number
            Class_Of_Service
            Class_Of_Service_Name
            Class_Of_Restriction
            Class_Of_Restriction_Name
            Job_Description
            Office_Symbol
            Organization
            Organization_Path
            Organization_Description
            Organization_Abbreviation
            Site
            SiteGUID
            Building
            BuildingGUID
            Building_Description
            Floor
            Room
            Publishing
            Active_Or_Suspended
            Install_Date
            DirectoryLineGUID

            'set properties that aren't on the directory line
            Set_Misc_1
            Set_Misc_2
            Set_Misc_3
            Set_Misc_4

            'directory line properties that are not on the Directory Line itself
            Directory_Misc_1
            Directory_Misc_2
            Directory_Misc_3
            Directory_Misc_4
            Directory_Misc_5

            IsMultiLineHuntMember 'proposed 04.14.22 - gh #1256. not currently shown in a grid because it will be easier to implement with a form or filter
            IsMultiLineHuntPrimary 'proposed 04.14.22 - gh #1256 - may need it for reporting on line members
            IsSpeedDialGroup 'proposed 05.04.22 - gh #1256 - probably won't need it yet because there's not an easy way to implement it yet
        End Enum

        ''' <summary>
        ''' One property serves both the TableOrViewName and ViewName interface members. It returns
        ''' the shared ViewNameShared, so the instance and shared views of the name stay the same.
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return View.DirectorySimpleList.ViewNameShared
            End Get
        End Property

        ''' <summary>
        ''' Each schema object is created only to read its TableName and its Fn column names. Each
        ''' call assigns a new collection to m_DbFields, which replaces any collection built
        ''' earlier. Every DBField is given, in order, the source table, the source column, the
        ''' column name in the view and the value type.
        ''' </summary>
        Private Overloads Function GetFields() As Unique.Utilities.DBFieldCollection
            Dim [Set] As New SetMain
            Dim NPM As New NumberPlanListing
            Dim DL As New DirectoryLine
            Dim ST As New Site
            Dim Bldg As New Building
            Dim ORG As New OrgData
            Dim CNCT As New Connectivity
            Dim DLP As New DirectoryLineProperties
            Dim SPL As New AccountBalanceUnofficialComplete
            Dim SUB_M As New SubscriberMain
            Dim BA As New BillingAccount
            Dim LS As New AccountLastStatus
            Dim XC As New CrossConnect
            Dim BAA As New BilledAssignmentAccounts
            m_DbFields = New Unique.Utilities.DBFieldCollection
            ' The view's GUID column comes from the set table. The directory line's own GUID is
            ' exposed separately as DirectoryLineGUID.
            m_DbFields.Add(New DBField([Set].TableName, [Set].Fn(SetMain.Fields.GUID), Fields.GUID.ToString, GetType(Guid)))
            m_DbFields.Add(New DBField([Set].TableName, [Set].Fn(SetMain.Fields.SwitchGUID), Fields.SwitchGUID.ToString, GetType(Guid)))
            ' The view's Number column is taken from the Directory_Number column of the number
            ' plan listing.
            m_DbFields.Add(New DBField(NPM.TableName, NPM.Fn(NumberPlanListing.Fields.Directory_Number), Fields.Number.ToString, GetType(String)))
            m_DbFields.Add(New DBField(SUB_M.TableName, SUB_M.Fn(SubscriberMain.Fields.Last_Name), Fields.Last_Name.ToString, GetType(String)))
            m_DbFields.Add(New DBField(SUB_M.TableName, SUB_M.Fn(SubscriberMain.Fields.First_Name), Fields.First_Name.ToString, GetType(String)))
            m_DbFields.Add(New DBField(SUB_M.TableName, SUB_M.Fn(SubscriberMain.Fields.Middle_Name), Fields.Middle_Name.ToString, GetType(String)))
            ' Source and view names can differ: Alt_Sub_Number appears in the view as Alt_Number.
            m_DbFields.Add(New DBField(SUB_M.TableName, SUB_M.Fn(SubscriberMain.Fields.Alt_Sub_Number), Fields.Alt_Number.ToString, GetType(String)))
            m_DbFields.Add(New DBField(SUB_M.TableName, SUB_M.Fn(SubscriberMain.Fields.Rank), Fields.Rank.ToString, GetType(String)))
            ' Publishing is stored as a Byte. The two Nothing arguments skip the optional slots so
            ' that the dropdown manager can be passed, and it is built from the
            ' DirectoryLine.Publish_Options enum.
            m_DbFields.Add(New DBField(DL.TableName, DL.Fn(DirectoryLine.Fields.Publishing), Fields.Publishing.ToString, GetType(Byte), Nothing, Nothing, New DBField.DropdownManagerClass(GetType(DirectoryLine.Publish_Options))))
            m_DbFields.Add(New DBField(DL.TableName, DL.Fn(DirectoryLine.Fields.Personnel), Fields.Personnel.ToString, GetType(String)))
            m_DbFields.Add(New DBField(DL.TableName, DL.Fn(DirectoryLine.Fields.Job_Description), Fields.Job_Description.ToString, GetType(String)))
            m_DbFields.Add(New DBField(DL.TableName, DL.Fn(DirectoryLine.Fields.Office_Symbol), Fields.Office_Symbol.ToString, GetType(String)))
            m_DbFields.Add(New DBField(ORG.TableName, ORG.Fn(OrgData.Fields.Organization_Name), Fields.Organization.ToString, GetType(String)))
            m_DbFields.Add(New DBField(ORG.TableName, ORG.Fn(OrgData.Fields.Organization_Path), Fields.Organization_Path.ToString, GetType(String)))
            m_DbFields.Add(New DBField(ORG.TableName, ORG.Fn(OrgData.Fields.Abbreviation), Fields.Organization_Abbreviation.ToString, GetType(String)))
            ' Organization_Description is filled from the organization's Org_Misc_1 column, not
            ' from a column with a description name.
            m_DbFields.Add(New DBField(ORG.TableName, ORG.Fn(OrgData.Fields.Org_Misc_1), Fields.Organization_Description.ToString, GetType(String)))
            ' The four class-of-service and class-of-restriction GUID columns each take a
            ' relationship object as the fifth argument. The switch-level ones call
            ' GUIDRelationship with an argument, while the name ones call it with none.
            m_DbFields.Add(New DBField(DLP.TableName, DLP.Fn(DirectoryLineProperties.Fields.ClassOfServiceGUID), Fields.Class_Of_Service.ToString, GetType(Guid), SwitchClassOfService.GUIDRelationship("")))
            m_DbFields.Add(New DBField(DLP.TableName, DLP.Fn(DirectoryLineProperties.Fields.COSNameGUID), Fields.Class_Of_Service_Name.ToString, GetType(Guid), ClassOfServiceName.GUIDRelationship()))
            m_DbFields.Add(New DBField(DLP.TableName, DLP.Fn(DirectoryLineProperties.Fields.ClassOfRestrictionGUID), Fields.Class_Of_Restriction.ToString, GetType(Guid), SwitchClassOfRestriction.GUIDRelationship("")))
            m_DbFields.Add(New DBField(DLP.TableName, DLP.Fn(DirectoryLineProperties.Fields.CORNameGUID), Fields.Class_Of_Restriction_Name.ToString, GetType(Guid), ClassOfRestrictionName.GUIDRelationship()))
            m_DbFields.Add(New DBField(ST.TableName, ST.Fn(Site.Fields.GUID), Fields.SiteGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New DBField(ST.TableName, ST.Fn(Site.Fields.Site), Fields.Site.ToString, GetType(String)))
            m_DbFields.Add(New DBField(Bldg.TableName, Bldg.Fn(Building.Fields.Building_Name), Fields.Building.ToString, GetType(String)))
            m_DbFields.Add(New DBField(Bldg.TableName, Bldg.Fn(Building.Fields.GUID), Fields.BuildingGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New DBField(Bldg.TableName, Bldg.Fn(Building.Fields.Description), Fields.Building_Description.ToString, GetType(String)))
            ' Floor and Room come from the cross connect table, not the building table, so they
            ' follow whatever cross connect row the view joins.
            m_DbFields.Add(New DBField(XC.TableName, XC.Fn(CrossConnect.Fields.Floor), Fields.Floor.ToString, GetType(String)))
            m_DbFields.Add(New DBField(XC.TableName, XC.Fn(CrossConnect.Fields.Room), Fields.Room.ToString, GetType(String)))
            m_DbFields.Add(New DBField(DL.TableName, DL.Fn(DirectoryLine.Fields.Install_Date), Fields.Install_Date.ToString, GetType(Date)))
            m_DbFields.Add(New DBField(DL.TableName, DL.Fn(DirectoryLine.Fields.GUID), Fields.DirectoryLineGUID.ToString, GetType(Guid)))
            ' This dropdown draws on DTO.Table.DirectoryLine.Status, whereas Publishing uses
            ' DirectoryLine.Publish_Options.
            m_DbFields.Add(New DBField(DL.TableName, DL.Fn(DirectoryLine.Fields.Active_Or_Suspended), Fields.Active_Or_Suspended.ToString, GetType(Byte), Nothing, Nothing, New DBField.DropdownManagerClass(GetType(DTO.Table.DirectoryLine.Status))))

            ' The Set_Misc columns do not pass through SetMain.Fn. The enum member's name is used
            ' as both the source column and the view column on the set table, so the member must
            ' match the set table's column name exactly.
            m_DbFields.Add(New DBField([Set].TableName, Fields.Set_Misc_1.ToString, Fields.Set_Misc_1.ToString, GetType(String)))
            m_DbFields.Add(New DBField([Set].TableName, Fields.Set_Misc_2.ToString, Fields.Set_Misc_2.ToString, GetType(String)))
            m_DbFields.Add(New DBField([Set].TableName, Fields.Set_Misc_3.ToString, Fields.Set_Misc_3.ToString, GetType(String)))
            m_DbFields.Add(New DBField([Set].TableName, Fields.Set_Misc_4.ToString, Fields.Set_Misc_4.ToString, GetType(String)))

            ' These five come from DirectoryLine's own Directory_Misc columns through DL.Fn, so
            ' their source names may differ from the view names.
            m_DbFields.Add(New DBField(DL.TableName, DL.Fn(DirectoryLine.Fields.Directory_Misc_1), Fields.Directory_Misc_1.ToString, GetType(String)))
            m_DbFields.Add(New DBField(DL.TableName, DL.Fn(DirectoryLine.Fields.Directory_Misc_2), Fields.Directory_Misc_2.ToString, GetType(String)))
            m_DbFields.Add(New DBField(DL.TableName, DL.Fn(DirectoryLine.Fields.Directory_Misc_3), Fields.Directory_Misc_3.ToString, GetType(String)))
            m_DbFields.Add(New DBField(DL.TableName, DL.Fn(DirectoryLine.Fields.Directory_Misc_4), Fields.Directory_Misc_4.ToString, GetType(String)))
            m_DbFields.Add(New DBField(DL.TableName, DL.Fn(DirectoryLine.Fields.Directory_Misc_5), Fields.Directory_Misc_5.ToString, GetType(String)))

            ' These three flags take the view's own name as their table and use the same name as
            ' source and view column. They belong to the view itself rather than being copied from
            ' one of the joined tables.
            m_DbFields.Add(New DBField(ViewName, Fields.IsMultiLineHuntMember.ToString, Fields.IsMultiLineHuntMember.ToString, GetType(Boolean)))
            m_DbFields.Add(New DBField(ViewName, Fields.IsMultiLineHuntPrimary.ToString, Fields.IsMultiLineHuntPrimary.ToString, GetType(Boolean)))
            m_DbFields.Add(New DBField(ViewName, Fields.IsSpeedDialGroup.ToString, Fields.IsSpeedDialGroup.ToString, GetType(Boolean)))

            ' The collection returned is the same object now held in m_DbFields, so any change a
            ' caller makes to it also changes the cached copy.
            Return m_DbFields
        End Function

    End Class
    Partial Public Class DirectoryOfficial
        Implements IClsDatabaseView, IClsDataDefinition

        Sub New()

        End Sub

        ''' <summary>
        ''' A new properties object is built on each call, holding a single action class,
        ''' "SetManagement".
        ''' </summary>
        Public Overloads Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim p As New Unique.Meta.DBSchema.MetaSchemaProperties
            p.ActionClass.Add("SetManagement")
            Return p
        End Function

        ''' <summary>
        ''' Fn and ViewFieldItem look a member up by its name text, so each member used with them
        ''' needs a DBField registered under the same name. The block after the comment lists the
        ''' column names as GetFields builds them.
        ''' </summary>
        Enum Fields
            Set_Number
            Across_Set_Official_Directory
            Set_Entries_Multiple_Number
            Individual_Feature_Entries
            Priority_Service_Number
            Primary_Line
            Many_Sets_Share_Number
            Set_Number_Information
            GUID
            Station_Last_Name
            Station_First_Name
            Station_Middle_Name
            Rank
            Personnel
            Number
            Publishing
            Office_Symbol
            Organization
            Site
            Building
            Floor
            Room
            Class_Of_Service
            Class_Of_Restriction
            StartDate
            StopDate
            Number_Status

            'Factors needed for official directory
            ICNetwork 'cal sign
            EEINumber 'call sign v2
            RIPCD
            BaseAbbreviation 'base abbreviation
            ATSCode
            Provider
            AccountNumber
            Tax_Status
            InstallDate
            'other factors needed for official directory on a case by case basis
            ReceivingFMS_DAAS
            UnitIdentificationCode
            OrganizationGUID
            Charge_to_Organization
            LocationAbbreviation
            StandardizeClassOfService
            TaxExemptionNo
            CustomerGroup
            UnitIdentificationCodeAbbreviation
            DirectoryPhoneNumberAdditionalInfo
            Organization_Misc_7
            Organization_Misc_8
            BillingAccountGUID
            Account_Misc_2
            Account_Misc_3
            Account_Misc_4
            BuildingGUID
            BuildingAbbreviation
            Organization_Misc_1
            Organization_Misc_2
            SiteGUID
            SiteMisc_1
            FMS_ID
            SiteMisc_3
            SiteMisc_4
            EDN_Indicator
            SiteName
            UIC_Org_Misc_1
            UIC_Org_Misc_2
            CageCode
            ' The columns of the view as GetFields builds them.
            Account_Number
            Account_Status
            Alt_Number
            Billing_End_Date
            Billing_Start_Date
            Building_Description
            Class_Of_Restriction_Name
            Class_Of_Service_Name
            DirectoryLineGUID
            Directory_Misc_1
            Directory_Misc_2
            Directory_Misc_3
            Directory_Misc_4
            Directory_Misc_5
            First_Name
            Install_Date
            IsMultiLineHuntMember
            IsMultiLineHuntPrimary
            IsSpeedDialGroup
            Job_Description
            Last_Name
            Middle_Name
            Official
            Organization_Abbreviation
            Organization_Description
            Organization_Path
            Set_Misc_1
            Set_Misc_2
            Set_Misc_3
            Set_Misc_4
            SwitchGUID
        End Enum

        ''' <summary>
        ''' As a Default property, it allows indexing an instance directly, as in obj(Fields.Site).
        ''' It returns the field's NameInView, and if IncludeTableInName is True it prefixes the
        ''' view name with a dot. For example, a view named V whose field has NameInView Site gives
        ''' "Site", or "V.Site" with the flag set.
        ''' </summary>
        Default Public ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
            Get
                Dim ans = ViewFieldItem(WhichField).NameInView
                If IncludeTableInName Then
                    ans = ViewName & "." & ans
                End If
                Return ans
            End Get
        End Property

        ''' <summary>
        ''' Every Fn call passes through here, so the first one fills the cache.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
            Get
                ' m_DbFields is filled from ViewFields only while it is Nothing. Later calls reuse
                ' that collection until something assigns it again, for example GetFields, which
                ' replaces it.
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                ' The key is the enum member's text. For example, Fields.Account_Number looks up
                ' "Account_Number", so a member with no field registered under that exact name has
                ' no matching entry in the collection.
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property
    End Class
End Class
End Namespace
