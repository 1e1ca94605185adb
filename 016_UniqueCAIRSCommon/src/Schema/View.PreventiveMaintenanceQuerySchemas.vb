Imports Unique.DTO.Table
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.Utilities.DBField
Imports Unique.Cairs.CAIRSDatabaseReference
Imports Unique.DTO.Table.ActionItemEventRouteStep
Imports Unique.Utilities.DBField.DropdownManagerClass

Namespace Schema
Partial Public Class View

    ''' <summary>
    ''' This view will provide the ability to return the all of the individual cellular phones 
    ''' that belong to both directly to subscribers or via set assignments assigned to logical general orders 
    ''' with a pmj order type flagged to have a key management task of type cellular assignments.
    ''' </summary>
    ''' <remarks>The views also accounts for the current state of the cellular phone 
    ''' such that it only gets the current state of the most recently created order.</remarks>
    ''' <history>
    ''' 8/18/2016	Created
    ''' </history>
    Partial Public Class PreventiveMaintenanceJobCellPhones
        Implements IClsDatabaseView, IClsDataDefinition

#Region "Category Schema Definition"

        ''' <summary>
        ''' Unlike the other schema classes in this file, these four properties are declared without
        ''' New and there is no constructor. Each stays Nothing until something assigns it.
        ''' </summary>
        Private Class QuerySchema

            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schSite As Site


            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schOrg As OrgData


            ''' <summary>
            ''' The schema definition for the cellual types
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schCellType As CellPhoneType

            ''' <summary>
            ''' The schema definition for the cellual subscribers
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schSub As SubscriberMain

        End Class

#End Region


    End Class
    ''' <summary>
    ''' This view will provide the ability to return the all of the sets and cellphones, that belong to a general order, 
    ''' along with their connectivity information, extension, other attributes...
    ''' </summary>
    ''' <remarks>
    ''' *Since the standard set devices don't have extensions, the blank segment will workd and display a field that should
    ''' not be empty for phone mate workflows.
    ''' </remarks>
    ''' <history>
    ''' 08/24/2016	Created
    ''' </history>
    Partial Public Class PreventiveMaintenanceJobSetDevices
        Implements IClsDatabaseView, IClsDataDefinition


#Region "Category Schema Definition"

        ''' <summary>
        ''' Holds one instance of each table or view the set-device view joins. These are instance
        ''' members, so every QuerySchema gets its own objects rather than shared ones.
        ''' </summary>
        Private Class QuerySchema

            Public Sub New()

                ' schPrim already exists when this line runs. VB executes member initializers such
                ' as New View.PrimaryNumberOnSet before the statements of the constructor body. If
                ' that creation were moved into this constructor after this call, the array passed
                ' here would hold Nothing. Of the members in this class, schPrim is the only one
                ' passed.
                Utility.UpdateDbFieldsToReferenceCurrentTable({schPrim})

            End Sub

            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schSet As New SetMain

            ''' <summary>
            ''' Primary number on the set
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schPrim As New View.PrimaryNumberOnSet

            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schAssoc As New PreventiveMaintenanceJobSetDeviceAssoc

            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schSite As New Site

            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schOrg As New OrgData

            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schSetType As New SetType

            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schSwitch As New Switch

        End Class

#End Region

    End Class

    ''' <summary>
    ''' This view will provide the ability to return all of the accounts associated with the 
    ''' preventive maintenance job. This is done via the Preventive Maintenance Account Association
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 9/06/2016	Created
    ''' </history>
    Partial Public Class PreventiveMaintenanceJobAccounts
        Implements IClsDatabaseView, IClsDataDefinition


#Region "Category Schema Definition"

        ''' <summary>
        ''' The empty constructor leaves all setup to the initializers. Each QuerySchema builds its
        ''' own BillingAccount, association, fiscal year and exchange-rate-type objects.
        ''' </summary>
        Private Class QuerySchema

            Public Sub New()

            End Sub

            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schAcc As New BillingAccount

            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schAssoc As New PreventiveMaintenanceJobAccountAssoc

            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schFiscal As New BillingFiscalYear


            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schExch As New CurrencyExchangeRateType

        End Class

#End Region


    End Class

    ''' <summary>
    ''' This view will provide the ability to return all of the subscribers and the actions needed for the pmj
    ''' that are associated with it. This is done via the Preventive Maintenance Subscriber Association.
    ''' The Preventive Maintenance Subscriber Association Assignment flag determines whether to rearrange 
    ''' the assignments as well.
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 8/26/2016	Created
    ''' 	10/11/2016	CC-2164 Add preventive maintenance install datetime and inrs number to the view.
    ''' 	07/31/2017	CC-3258 Add management task details.
    ''' </history>
    Partial Public Class PreventiveMaintenanceJobSubscribers
        Implements IClsDatabaseView, IClsDataDefinition


#Region "Category Schema Definition"

        ''' <summary>
        ''' All six members are created by their initializers, so none is Nothing once construction
        ''' finishes.
        ''' </summary>
        Private Class QuerySchema

            Public Sub New()

            End Sub

            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schSub As New SubscriberMain

            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schAssoc As New PreventiveMaintenanceJobSubscriberAssoc


            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schSite As New Site


            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schOrg As New OrgData


            ''' <summary>
            ''' The schema definition for the profile
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schProf As New Profile

            ''' <summary>
            ''' The schema definition for the commanding officer
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schComm As New CommandingOfficer

        End Class

#End Region


    End Class

    ''' <summary>
    ''' This view will provide the ability to return all of hardware and the actions needed for the pmj that are associated with it.
    ''' This is done via the Preventive Maintenance Hardware Association.
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 8/27/2016	Created
    ''' </history>
    Partial Public Class PreventiveMaintenanceJobHardware
        Implements IClsDatabaseView, IClsDataDefinition


#Region "Category Schema Definition"

        ''' <summary>
        ''' Uses public fields rather than properties. OrgPath holds an OrgData, the same type the
        ''' other views keep under the name schOrg.
        ''' </summary>
        Private Class QuerySchema

            Public Sub New()

            End Sub

            Public Assoc As New PreventiveMaintenanceJobHardwareAssoc
            Public Hardware As New Hardware
            Public Type As New HardwareType
            Public Vendor As New Vendor
            Public OrgPath As New OrgData
            Public Site As New Site

        End Class

#End Region


    End Class
    ''' <summary>
    ''' This view will provide the ability to return the standard sets for each work package that are connected to a PMJ
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 9/7/2016	Created
    ''' </history>
    Partial Public Class PreventiveMaintenanceJobStandardSetDevice
        Implements IClsDatabaseView, IClsDataDefinition


#Region "Category Schema Definition"

        ''' <summary>
        ''' All four members are created on construction, one per instance of this class.
        ''' </summary>
        Private Class QuerySchema

            Public Sub New()

            End Sub

            Public Assoc As New PreventiveMaintenanceJobStandardSetDeviceAssoc
            Public StandardSetDevice As New StandardSetDevice
            Public Type As New SetType
            ''' <summary>
            ''' The brackets only escape the identifier; the field's name is still Switch, and
            ''' removing them does not rename it.
            ''' </summary>
            Public [Switch] As New Switch

        End Class

#End Region


    End Class
    ''' <summary>
    ''' This view will provide the ability to return the projects along with associated project details that are connected to a PMJ
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 9/8/2016	Created
    ''' </history>
    Partial Public Class PreventiveMaintenanceJobStandardSetImportProject
        Implements IClsDatabaseView, IClsDataDefinition

#Region "Category Schema Definition"

        ''' <summary>
        ''' SetSpecificDefault is typed BulkImportProjectStandardSetDefault. All four members exist
        ''' once the empty constructor returns.
        ''' </summary>
        Private Class QuerySchema

            Public Sub New()

            End Sub

            Public Assoc As New PreventiveMaintenanceJobBulkImportProjectAssoc
            Public BulkImportProject As New BulkImportProject
            Public SetSpecificDefault As New BulkImportProjectStandardSetDefault
            Public [Switch] As New Switch


        End Class

#End Region


    End Class


    ''' <summary>
    ''' This view will provide the ability to return all of the subscriber authorization codes and their associated data. 
    ''' This is done via the Preventive Maintenance Auth Code Associations.
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 9/13/2016	Created
    ''' </history>
    Partial Public Class PreventiveMaintenanceJobAuthCodes
        Implements IClsDatabaseView, IClsDataDefinition


#Region "Category Schema Definition"

        ''' <summary>
        ''' Class of service and class of restriction each appear twice: once as a name table
        ''' (schCOS, schCOR) and once as a switch table (schSwitchCOS, schSwitchCOR).
        ''' </summary>
        Private Class QuerySchema

            Public Sub New()

            End Sub

            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schAssoc As New PreventiveMaintenanceJobAuthCodeAssoc


            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schAuth As New AuthorizationCode

            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schSwitch As New Switch


            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schAcc As New BillingAccount


            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schOrg As New OrgData

            ''' <summary>
            ''' Join to sub main
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schSub As New SubscriberMain

            ''' <summary>
            ''' Join to COS name
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schCOS As New ClassOfServiceName

            ''' <summary>
            ''' Join to COR name
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schCOR As New ClassOfRestrictionName

            ''' <summary>
            ''' Join to Switch COS table
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schSwitchCOS As New SwitchClassOfService

            ''' <summary>
            ''' Join to Switch COR table
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schSwitchCOR As New SwitchClassOfRestriction

        End Class

#End Region
    End Class


    ''' <summary>
    ''' This view will provide the ability to return the general tasks of a preventive main job order.  The general task view was
    ''' created from the general order view. The view needs the general task main and assoc. Also, any other information related to the general task main can be added ex. general task subscriber, general task attachment and/or appears on entry log...
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    ''' 5/15/2018	    CC-4149 - Update the join to get NULL GenTask Type info.
    Partial Public Class PreventiveMaintenanceJobGenTask
        Implements IClsDatabaseView, IClsDataDefinition


#Region "Category Schema Definition"

        ''' <summary>
        ''' All seven members are created on construction; the empty constructor adds nothing.
        ''' </summary>
        Private Class QuerySchema

            Public Sub New()

            End Sub


            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schAssoc As New PreventiveMaintenanceJobGeneralTaskAssoc


            ''' <summary>
            ''' Reference to a static query schema object for view on the table level.  Should be instantiated before 
            ''' being used on this view.
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schTask As New GeneralTaskMain

            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schOrg As New OrgData

            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schSite As New Site


            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schType As New GeneralTaskType


            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schStatus As New GeneralTaskStatus

            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schSub As New SubscriberMain

        End Class

#End Region


    End Class

    ''' <summary>
    ''' This view will provide the ability to return the land radio of a preventive main job order.  The land radio view was
    ''' created off the land radio base view, which is used to build the set list view and set detail view.
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	4/13/2017	Created
    ''' </history>
    Partial Public Class PreventiveMaintenanceJobLandRadio
        Implements IClsDatabaseView, IClsDataDefinition


#Region "Category Schema Definition"

        ''' <summary>
        ''' Five members, each built by its initializer before the empty constructor body runs.
        ''' </summary>
        Private Class QuerySchema

            Public Sub New()

            End Sub


            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schAssoc As New PreventiveMaintenanceJobLandRadioAssoc


            ''' <summary>
            ''' Reference to a static query schema object for view on the table level.  Should be instantiated before 
            ''' being used on this view.
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schRadio As New LandRadio

            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schOrg As New OrgData

            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schType As New LandRadioType


            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schBuild As New Building

        End Class

#End Region


    End Class

    ''' <summary>
    ''' This view will provide the ability to return the AS5300 phone data of a preventive main job order.
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 9/13/2016	Created
    ''' </history>
    Partial Public Class PreventiveMaintenanceJobAS5300
        Implements IClsDatabaseView, IClsDataDefinition

#Region "Category Schema Definition"

        ''' <summary>
        ''' Six members, each built by its initializer; schNum is a NumberPlanListing.
        ''' </summary>
        Private Class QuerySchema

            Public Sub New()

            End Sub

            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schAssoc As New PreventiveMaintenanceJobAS5300Assoc


            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schAS5300 As New AS5300Phone

            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schSwitch As New Switch


            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schSite As New Site

            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schOrg As New OrgData


            ''' <summary>
            ''' Join to number plan listing
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schNum As New NumberPlanListing

        End Class

#End Region
    End Class

    ''' <summary>
    ''' This view will provide the ability to return Cisco Phone data of a preventive main job order.
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 9/8/2016	Created
    ''' 1/7/2020    Add Phone Template to PM Job Cisco Phone
    ''' </history>
    Partial Public Class PreventiveMaintenanceJobCisco
        Implements IClsDatabaseView, IClsDataDefinition

#Region "Category Schema Definition"

        ''' <summary>
        ''' Seven members, each built by its initializer; schPhoneTemp and schPhoneMod hold the
        ''' template and model types.
        ''' </summary>
        Private Class QuerySchema

            Public Sub New()

            End Sub

            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schAssoc As New PreventiveMaintenanceJobCiscoAssoc

            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schCisco As New CiscoPhone


            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schSite As New Site

            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schOrg As New OrgData


            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schSwitch As New Switch

            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schPhoneTemp As New CiscoPhoneTemplate

            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schPhoneMod As New CiscoPhoneModel

        End Class

#End Region


    End Class


    ''' <summary>
    ''' This view will provide the ability to return the information for the organization/account dropdown.
    ''' Only used for the NCR&BR/JIAG Account/TCOA dropdowns. ECB Account edits via Physical Address.
    ''' </summary>
    ''' <remarks>
    ''' Was created a while ago, was unused since 10/13/2015 till NOW. (2/17/2017)
    ''' </remarks>
    ''' <history>
    ''' 	9/14/2015	Created
    ''' 	4/6/2017	Kept it till enhancement is planned.
    ''' 	7/8/2017	CC-3127 Modify to ensure Billing Account to Subscriber Mapping is still functional
    '''   3/12/2019 Added a join to subscriber assoc
    ''' </history>
    Partial Public Class OrganizationAccountDropdownView
        Implements IClsDatabaseView, IClsDataDefinition

#Region "Category Schema Definition"

        ''' <summary>
        ''' Holds two association tables: OrgAssoc is typed BillingAccountOrgAssoc and SubAssoc is
        ''' typed BillingAccountSubscriberAssoc, alongside the three tables they relate.
        ''' </summary>
        Private Class QuerySchema

            ''' <summary>
            ''' Construct a new instance of the schema class. 
            ''' </summary>
            ''' <remarks></remarks>
            Public Sub New()

            End Sub

            ''' <summary>
            ''' Reference to a static query schema object for the OrgData table.  Should be instantiated before 
            ''' being used on this view.
            ''' </summary>
            ''' <remarks></remarks>
            Public OrgData As New OrgData

            ''' <summary>
            ''' Reference to a static query schema object for the OrgData table.  Should be instantiated before 
            ''' being used on this view.
            ''' </summary>
            ''' <remarks></remarks>
            Public BillingAccount As New BillingAccount

            ''' <summary>
            ''' Reference to a static query schema object for the OrgData table.  Should be instantiated before 
            ''' being used on this view.
            ''' </summary>
            ''' <remarks></remarks>
            Public SubscriberMain As New SubscriberMain


            ''' <summary>
            ''' Assoc table of Billing Account to Org for the org billing acct relationship
            ''' </summary>
            ''' <remarks></remarks>
            Public OrgAssoc As New BillingAccountOrgAssoc

            ''' <summary>
            ''' Assoc table of Billing Account to Sub for the billing account to sub relationship
            ''' </summary>
            ''' <remarks></remarks>
            Public SubAssoc As New BillingAccountSubscriberAssoc

        End Class

#End Region

    End Class

    ''' <summary>
    ''' This view will provide the ability to return the information for a public organization.
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 7/26/18	Created
    ''' </history>
    Partial Public Class PublicOrganizationAccountView
        Implements IClsDatabaseView, IClsDataDefinition

#Region "Category Schema Definition"

        ''' <summary>
        ''' Named ViewSchema rather than QuerySchema. Being Private, it is usable only inside
        ''' PublicOrganizationAccountView, including that class's other partial declarations.
        ''' </summary>
        Private Class ViewSchema

            ''' <summary>
            ''' Construct a new instance of the schema class.
            ''' </summary>
            ''' <remarks></remarks>
            Public Sub New()

            End Sub

            ''' <summary>
            ''' Reference to a static query schema object for bse view on the table level.  Should be instantiated before
            ''' being used on this view.
            ''' </summary>
            ''' <remarks></remarks>
            Public PublicOrganization As New PublicOrganization

            ''' <summary>
            ''' Reference to a static query schema object for the table that stores accounts assigned to orgs that are designated as public organizations.
            ''' </summary>
            ''' <remarks></remarks>
            Public BilledAssignmentAccounts As New BilledAssignmentAccounts

            ''' <summary>
            ''' Reference to a static query schema object for the OrgData for the public organization table.  Should be instantiated before
            ''' being used on this view.
            ''' </summary>
            ''' <remarks></remarks>
            Public OrgData As New OrgData

            ''' <summary>
            ''' Reference to a static query schema object for the OrgData table.  Should be instantiated before
            ''' being used on this view.
            ''' </summary>
            ''' <remarks></remarks>
            Public BillingAccount As New BillingAccount

            ''' <summary>
            ''' Reference to a static query schema object for the site tied table that the billing account is tied to.  Should be instantiated before
            ''' being used on this view.
            ''' </summary>
            ''' <remarks></remarks>
            Public Site As New Site

            ''' <summary>
            ''' Assoc table of Billing Account to Org for the org billing acct relationship
            ''' </summary>
            ''' <remarks></remarks>
            Public Assoc As New BilledAssignmentPublicOrganizationAssoc

        End Class

#End Region

    End Class

    ''' <summary>
    ''' This view will provide the ability to return the OrgData joined to the billing account.
    ''' NOTE: View is being used in Group Auth Code Addfrom, Rem Virt Addfrom.
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	6/9/2016	Created
    ''' </history>
    Partial Public Class OrganizationPathWithAccountAssoc
        Implements IClsDatabaseView, IClsDataDefinition

#Region "Category Schema Definition"

        ''' <summary>
        ''' Six members are created per instance. OrgTCOAssoc sits alongside OrgData and TCOMain,
        ''' and Assoc sits alongside OrgData and BillingAccount.
        ''' </summary>
        Private Class ViewSchema

            ''' <summary>
            ''' Construct a new instance of the schema class. 
            ''' </summary>
            ''' <remarks></remarks>
            Public Sub New()

            End Sub

            ''' <summary>
            ''' Reference to a static query schema object for the OrgData table.  Should be instantiated before 
            ''' being used on this view.
            ''' </summary>
            ''' <remarks></remarks>
            Public OrgData As New OrgData

            ''' <summary>
            ''' Assoc table of Billing Account to Org for the org billing acct relationship
            ''' </summary>
            ''' <remarks></remarks>
            Public Assoc As New BillingAccountOrgAssoc()

            ''' <summary>
            ''' Reference to a static query schema object for the OrgData table.  Should be instantiated before 
            ''' being used on this view.
            ''' </summary>
            ''' <remarks></remarks>
            Public BillingAccount As New BillingAccount

            ''' <summary>
            ''' CC-1859 Add join to get TCO data
            ''' </summary>
            ''' <remarks></remarks>
            Public TCO As New TCOMain

            ''' <summary>
            ''' Dummy field to provide reference between TCO/Org
            ''' </summary>
            ''' <remarks></remarks>
            Public OrgTCOAssoc As New OrgTCOAssoc

            ''' <summary>
            ''' CC-1859 Add join to get Org Level
            ''' </summary>
            ''' <remarks></remarks>
            Public Level As New OrgLevel

        End Class

#End Region

    End Class

    ''' <summary>
    ''' This view will provide the ability to return the feature name and feature code data for non-CALL and non-SERVICE features allowed on a switch
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' 	1/21/2019	Created
    ''' 8/20/2019 CC -5402 Updated filters to use correct field name in MergeDropdownClauses.
    ''' </history>
    Partial Public Class FeatureKeyMapFeaturesDetailed
        Implements IClsDatabaseView, IClsDataDefinition

#Region "Custom Dropdown Manager Class Definitions"

        ''' <summary>
        ''' Derivation custom class of a dropdown manager that will produce attribute data for the manufacturer feature names
        ''' </summary>
        Private Class ManufacturerFeatureNameDropdownManager
            Inherits DropdownManagerClass

            Public Sub New()

                ' The flag is inherited from DropdownManagerClass and is set for every instance on
                ' construction. The table this manager returns is built by CustomDropdown below,
                ' which is the only method this class overrides.
                m_hasCustomDropdown = True

            End Sub

            ''' <summary>
            ''' Creates a datatable of values to be used as code or service features
            ''' </summary>
            ''' <param name="dropArgs"></param>
            ''' <returns></returns>
            Public Overrides Function CustomDropdown(dropArgs As CustomDropdownArgs) As DataTable

                'Get the value for the parent feature code (in this DD, parent is switch type).
                Dim cSwitchType = IsItDBNull.GetInteger(dropArgs.ModelState.HashTable("SwitchType"))

                ' This instance supplies names only. Its field names feed the filter, the SELECT
                ' list and the ORDER BY, and its MainTable feeds the FROM. No row data is read
                ' from it.
                Dim schFeatCode = New SwitchFeatureCode

                ' This single group holds both filter items added below: switch type equal to
                ' cSwitchType, and feature category equal to User_Feature.
                Dim srchGroup As New Unique.Utilities.Search.Group

                'Create a search item for the switch type
                srchGroup.AddItemToSearch(New Item(schFeatCode.Fields.Switch_Type.ToString(), "=", cSwitchType, DbType.Int32))

                'Create a search item for the feature category
                srchGroup.AddItemToSearch(New Item(schFeatCode.Fields.Feature_Category.ToString(), "=", DTO.Table.SwitchFeatureCode.FeatureCategory.User_Feature, DbType.Int32))


                ' Only schema names go into this text; cSwitchType and the feature category travel
                ' in srchGroup as Int32 items. With columns A, B, C and table T, the result reads
                ' SELECT [A], [B], [C] FROM T. The table name gets no brackets, so MainTable must
                ' already be in a form the SQL accepts.
                Dim selectFrom = String.Format("SELECT [{0}], [{1}], [{2}] FROM {3}",
                                               schFeatCode.Index_of.ToString(),
                                               schFeatCode.Fields.Manufacturer_Feature_Name.ToString(),
                                               schFeatCode.Fields.Feature_GUID.ToString,
                                               schFeatCode.MainTable)

                ' The sort column is appended without brackets, unlike the three SELECT columns,
                ' so the text is View.ORDERBY followed directly by the bare field name.
                ' View.ORDERBY therefore has to carry the keyword and any spacing in front of the
                ' name.
                Dim fillTableArgs = New FillTableArgs() With {.SearchGroup = srchGroup,
                                                              .SelectFromClause = selectFrom,
                                                              .OrderByClause = View.ORDERBY + schFeatCode.Fields.Manufacturer_Feature_Name.ToString}

                'Get the datatable from the SP
                Dim returnVal = dropArgs.FillTablePointer(fillTableArgs)

                ' The returned table must contain a column named exactly "GUID". This line looks
                ' the column up by that literal, not by Feature_GUID.ToString() as used in the
                ' SELECT. The DataColumnCollection indexer returns Nothing for an unknown name, so
                ' if the column is absent, setting ColumnName throws a NullReferenceException.
                returnVal.Columns("GUID").ColumnName = "ValueKEY"
                ' The column must exist under the Manufacturer_Feature_Name field name. The new
                ' name must not already be taken in the table, or the ColumnName setter throws a
                ' DuplicateNameException; the same holds for ValueKEY on the line above. The
                ' Index_of column keeps its original name.
                returnVal.Columns(schFeatCode.Fields.Manufacturer_Feature_Name.ToString()).ColumnName = "DataVALUE"

                ' The table has three columns: the Index_of column under its own name, ValueKEY
                ' for the GUID, and DataVALUE for the feature name. Rows are ordered by
                ' manufacturer feature name. This assumes FillTablePointer returned a table; a
                ' Nothing result would already have failed on the renames.
                Return returnVal

            End Function

        End Class


#End Region

    End Class

    ''' <summary>
    ''' CloneCORUs each row for Work packages
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	9/7/2018	Created
    ''' </history>
    Partial Public Class WorkPackageList
        Implements IClsDatabaseView, IClsDataDefinition


#Region "Category Schema Definition"

        ''' <summary>
        ''' Five members are created by initializers before the constructor body; only Totals is
        ''' handed on in the constructor.
        ''' </summary>
        Private Class QuerySchema

            Public Sub New()

                ' Totals is declared below this constructor, but its initializer still runs before
                ' this body, so the array holds a constructed View.ConfigurationPackageListTotals.
                ' None of the other four members are passed.
                Utility.UpdateDbFieldsToReferenceCurrentTable({Totals})

            End Sub

            Public WorkPackage As New WorkPackage
            Public Order As New WorkOrderMain
            Public Totals As New View.ConfigurationPackageListTotals
            Public RMApproval As New WorkProjectRMApproval
            Public RMAssocApproval As New WorkProjectRMApprovalAssoc

        End Class

#End Region

    End Class

    Partial Public Class WorkProjectRMPendingApproval
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Overrides four String properties of WorkProjectPendingApprovalFields so that they
        ''' resolve through the owning WorkProjectRMPendingApproval instance rather than through the
        ''' base class.
        ''' </summary>
        Partial Friend Class RMPendingApprovalFields
            Inherits WorkProjectPendingApprovalFields

            ''' <summary>
            ''' Only the constructor assigns this field. If the constructor receives Nothing, every
            ''' override below throws a NullReferenceException on first access.
            ''' </summary>
            Private m_schRMPending As WorkProjectRMPendingApproval

            ''' <summary>
            ''' Friend, so only code in this assembly can create the object. The view is kept by
            ''' reference, not copied, and is read on every property get, so later changes to that
            ''' view instance show through.
            ''' </summary>
            Friend Sub New(p_schRMPending As WorkProjectRMPendingApproval)

                m_schRMPending = p_schRMPending

            End Sub

            Public Overrides ReadOnly Property FnBuildingName As String
                Get
                    ' Each override passes its own AdditionalFields member and the same False
                    ' argument to FnAdditional on the owning view.
                    Return m_schRMPending.FnAdditional(AdditionalFields.Building_Name, False)
                End Get
            End Property

            Public Overrides ReadOnly Property FnOrganizationName As String
                Get
                    Return m_schRMPending.FnAdditional(AdditionalFields.Organization_Name, False)
                End Get
            End Property

            Public Overrides ReadOnly Property FnSite As String
                Get
                    Return m_schRMPending.FnAdditional(AdditionalFields.Site, False)
                End Get
            End Property

            Public Overrides ReadOnly Property FnTotalPendingApproval As String
                Get
                    ' Returned as a String like the other three; the total is not converted to a
                    ' number at this point.
                    Return m_schRMPending.FnAdditional(AdditionalFields.Total_Pending_Resource_Approval, False)
                End Get
            End Property

        End Class

    End Class

    ''' <summary>
    ''' Inherits from Note List, and just needs additional access to Work Project and User Look.
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	8/22/2013	Created
    ''' </history>
    Partial Public Class WorkProjectNoteList
        Implements IClsDatabaseView, IClsDataDefinition


#Region "Category Schema Definition"

        ''' <summary>
        ''' Ten members, each created per instance. The member named GeneralOrder holds a
        ''' WorkProject.
        ''' </summary>
        Private Class QuerySchema

            ''' <summary>
            ''' Construct a new instance of the schema class. 
            ''' </summary>
            ''' <remarks></remarks>
            Public Sub New()

            End Sub

            ''' <summary>
            ''' Reference to a static schema
            ''' </summary>
            ''' <remarks></remarks>
            Public GeneralOrder As New WorkProject

            ''' <summary>
            ''' Reference to a static  schema
            ''' </summary>
            ''' <remarks></remarks>
            Public Site As New Site


            ''' <summary>
            ''' Reference to a static  schema
            ''' </summary>
            ''' <remarks></remarks>
            Public User As New UserLookup

            ''' <summary>
            ''' Reference to a static  schema
            ''' </summary>
            ''' <remarks></remarks>
            Public Building As New Building

            ''' <summary>
            ''' Reference to a static  schema
            ''' </summary>
            ''' <remarks></remarks>
            Public [Switch] As New Switch

            ''' <summary>
            ''' Reference to a static  schema
            ''' </summary>
            ''' <remarks></remarks>
            Public [Org] As New OrgData

            ''' <summary>
            ''' Reference to a static  schema
            ''' </summary>
            ''' <remarks></remarks>
            Public Subscriber As New SubscriberMain

            ''' <summary>
            ''' Reference to a static  schema
            ''' </summary>
            ''' <remarks></remarks>
            Public Account As New BillingAccount

            ''' <summary>
            ''' Reference to a filled note
            ''' </summary>
            ''' <remarks></remarks>
            Public Notes As New Note

            ''' <summary>
            ''' Reference to a static  schema
            ''' </summary>
            ''' <remarks></remarks>
            Public Category As New NoteCategory

        End Class

#End Region


    End Class

    Partial Public Class SwitchScriptHistory
        Implements IClsDatabaseView, IClsDataDefinition


#Region "Category Schema Definition"

        ''' <summary>
        ''' Five members built on construction; the empty constructor adds nothing to them.
        ''' </summary>
        Private Class QuerySchema

            Public Sub New()

            End Sub

            Public SwitchRequest As New SwitchRequest
            Public UserLookup As New UserLookup
            Public WorkOrderMain As New WorkOrderMain
            Public SwitchRequestReturnValue As New SwitchRequestReturnValue
            Public SwitchScriptMain As New SwitchScriptMain
        End Class

#End Region

    End Class

    ''' <summary>
    ''' This view will provide the ability to services and retrieve the fields and information stored in the service 
    ''' manager configuartion table along with the next scheduled start time. 
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	11/13/2017	Created
    ''' </history>
    Partial Public Class ServiceManagerStatusView
        Implements IClsDatabaseView, IClsDataDefinition


#Region "Category Schema Definition"

        ''' <summary>
        ''' Auto-implemented properties with New initializers, so both are set before any code can
        ''' read them, and no explicit constructor is needed.
        ''' </summary>
        Private Class ViewSchema

            ''' <summary>
            ''' Dummy field to provide reference between tables
            ''' </summary>
            ''' <remarks></remarks>
            Public Property ServiceManagerConfiguration As New ServiceManagerConfiguration

            ''' <summary>
            ''' Dummy field to provide reference between tables
            ''' </summary>
            ''' <remarks></remarks>
            Public Property ServiceManagerStatus As New ServiceManagerStatus

        End Class

#End Region


    End Class

    ''' <summary>
    ''' 	This view is used to get all the services that need to be run.
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	11/13/2017	Created
    ''' </history>
    Partial Public Class ServiceManagerPendingRunRequests
        Implements IClsDatabaseView, IClsDataDefinition
#Region "Category Schema Definition"

        ''' <summary>
        ''' Two members, Config and Runtime, each built by its initializer.
        ''' </summary>
        Private Class ViewSchema

            Public Sub New()

            End Sub

            ''' <summary>
            ''' Dummy field to provide reference 
            ''' </summary>
            ''' <remarks></remarks>
            Public Config As New ServiceManagerConfiguration

            ''' <summary>
            ''' Dummy field to provide reference 
            ''' </summary>
            ''' <remarks></remarks>
            Public Runtime As New ServiceManagerRunTime

        End Class

#End Region


    End Class


    ''' <summary>
    ''' This view will provide the ability to return the Active CAIRS Users.
    ''' This is done via the User Certificate Table.
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 5/30/2018	Created
    ''' </history>
    Partial Public Class ActiveCairsUsers
        Implements IClsDatabaseView, IClsDataDefinition

#Region "Category Schema Definition"

        ''' <summary>
        ''' No constructor is declared, so VB's default one runs the three property initializers.
        ''' </summary>
        Private Class QuerySchema

            ''' <summary>
            ''' Reference to a static schema object for a view on the table level. Should be instantiated before
            ''' being used on this view.
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schUserLook As New UserLookup

            ''' <summary>
            ''' Reference to a static schema object for a view on the table level. Should be instantiated before
            ''' being used on this view.
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schUserMain As New User

            ''' <summary>
            ''' Reference to a static schema object for a view on the table level. Should be instantiated before
            ''' being used on this view.
            ''' </summary>
            ''' <remarks></remarks>
            Public Property schUserCert As New UserCertificate

        End Class

#End Region

    End Class


    ''' <summary>
    ''' Update WUC Security to use AdQuery instead of RunSpecificQuery
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	7/18/2018	Created
    ''' 	3/30/2020	CC-6797 Remove WUCSecurty site restriction from the metadata level security profile constraint validation.
    ''' </history>
    Partial Public Class UserProfileSiteMetadataSecurityLimit
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Has no constructor and sits outside any region; VB's default constructor creates both
        ''' association objects.
        ''' </summary>
        Private Class QuerySchema

            Public UserProfileAssoc As New UserProfileAssociation

            Public UserSiteAssoc As New UserSiteAssociation

        End Class


    End Class

    ''' <summary>
    ''' This view is used for Set Management feature.
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 5/28/2018	Created.
    '''   10/31/2018      CC-4692 Added a join to get the Terminal Number
    '''   1/23/2019 CC-4423 Add a join to TCO Main table
    '''   1/30/2020 CC-6735 Add a join to Port Detail table and Extension Number
    ''' </history>
    Partial Public Class SetManagement
        Implements IClsDatabaseView, IClsDataDefinition

#Region "Category Schema Definition"

        ''' <summary>
        ''' Twenty members. Three of them are passed on in the constructor; the rest are used as
        ''' declared. ERLBuildingTableAltName is Friend and fixed at "ERLBuilding".
        ''' </summary>
        Private Class QuerySchema

            Public Sub New()


                ' PrimaryNumberOnSet, SubscribersTCOResolved and Connectivity are each passed in
                ' their own one-element array. All three are declared further down, yet their
                ' initializers have run before this body, so none of them is Nothing here.
                Utility.UpdateDbFieldsToReferenceCurrentTable({PrimaryNumberOnSet})
                Utility.UpdateDbFieldsToReferenceCurrentTable({SubscribersTCOResolved})
                Utility.UpdateDbFieldsToReferenceCurrentTable({Connectivity})

            End Sub

            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public SetMain As New SetMain()

            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public SetButton As New SetButton()

            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public NumberPlanListing As New NumberPlanListing()

            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public DirectoryLine As New DirectoryLine

            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public SetType As New SetType

            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public PortDetail As New PortDetail


            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Switch As New Switch

            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Site As New Site

            ''' <summary>
            ''' Provides the Switch Type from the Switch that is tied to the Set Main User/Subscriber field
            ''' </summary>
            ''' <remarks></remarks>
            Public SetTypeBySwitchType As New SetTypeBySwitchType

            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Building As New Building

            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public OrgData As New OrgData

            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public OrgTCOAssoc As New OrgTCOAssoc

            ''' <summary>
            ''' Provides the CTR Spec Text for the Set Main User/Subscriber field
            ''' </summary>
            ''' <remarks></remarks>
            Public SubscribersTCOResolved As New SubscribersTCOResolved

            ''' <summary>
            ''' Provides the Terminal Number
            ''' </summary>
            ''' <remarks></remarks>
            Public Connectivity As New Connectivity

            ''' <summary>
            ''' Provides the Directory Line Properties
            ''' </summary>
            ''' <remarks></remarks>
            Public DirectoryLineProperties As New DirectoryLineProperties

            ''' <summary>
            ''' Primary number on the set
            ''' </summary>
            ''' <remarks></remarks>
            Public PrimaryNumberOnSet As New PrimaryNumberOnSet

            ''' <summary>
            ''' Join to the ERL table
            ''' </summary>
            ''' <remarks></remarks>
            Public ERL As New BuildingEmergencyResponseLocation()

            ''' <summary>
            ''' Alt table string for ERL Building join
            ''' </summary>
            ''' <remarks></remarks>
            Friend ERLBuildingTableAltName As String = "ERLBuilding"

            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public Assignment As New Assignment

            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public SwitchHuntGroupMember As New SwitchHuntGroupMember

            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public SpeedDialGroup As New SpeedDialGroup

            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public SwitchHuntGroup As New SwitchHuntGroup

        End Class

#End Region

    End Class

    ''' <summary>
    ''' Configured Set Button details
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	04/28/2020	Created
    '''   5/27/2020 Add Configured DL and DL Property to details
    ''' </history>
    Partial Public Class ConfiguredSetButtonDetails
        Implements IClsDatabaseView, IClsDataDefinition, IClsDependentViews

#Region "Category Schema Definition"
        ''' <summary>
        ''' Public, unlike every other schema class in this file, so it can be reached from outside
        ''' ConfiguredSetButtonDetails; making it Private would break any code that names it. This
        ''' is also the only view here that implements IClsDependentViews.
        ''' </summary>
        Public Class QuerySchema

            Public Sub New()

            End Sub


            ''' <summary>
            ''' Dummy field to provide reference throughout dependent views
            ''' </summary>
            ''' <remarks></remarks>
            Public main As SetMain = New SetMain

            Public button As SetButton = New SetButton
            Public dl As DirectoryLine = New DirectoryLine
            Public dirProps As DirectoryLineProperties = New DirectoryLineProperties
            Public cpu As CallPickUpGroupMember = New CallPickUpGroupMember
            ''' <summary>
            ''' int is not a reserved word in VB, so this field name needs no brackets, whereas a
            ''' field named Integer would.
            ''' </summary>
            Public int As IntercomGroupMember = New IntercomGroupMember
            Public feats As SetButtonFeaturesDetailed = New SetButtonFeaturesDetailed
            Public setSwitch As SetTypeBySwitchType = New SetTypeBySwitchType
            Public switch As Switch = New Switch
            Public acd As AutomaticCallDistributionMember = New AutomaticCallDistributionMember
            Public assgn As Assignment = New Assignment
            Public crossCon As CrossConnect = New CrossConnect
            Public crossJack As CrossJack = New CrossJack
            Public schBFTNMergeView As View.BFTNMerge = New View.BFTNMerge
            Public portDetail As PortDetail = New PortDetail
            Public extension As View.PrimaryNumberOnSet = New View.PrimaryNumberOnSet()

        End Class
#End Region

    End Class

    ''' <summary>
    ''' For Configured Sets Main Window 
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	1/25/2019	Created - TFS ID: 31969
    ''' </history>
    Partial Public Class ConfiguredSetsLocation
        Implements IClsDatabaseView, IClsDataDefinition

#Region "Category Schema Definition"

        ''' <summary>
        ''' Seventeen members plus the Friend ERLBuildingTableAltName string. The constructor is
        ''' placed last but still runs after all initializers.
        ''' </summary>
        Private Class QuerySchema

            ''' <summary>
            ''' Reference to a static query schema object for view on the table level.  Should be instantiated before 
            ''' being used on this view.
            ''' </summary>
            ''' <remarks></remarks>
            Public PrimaryNumberOnSet As New PrimaryNumberOnSet()


            ''' <summary>
            ''' Reference to a static query schema object for view on the table level.  Should be instantiated before 
            ''' being used on this view.
            ''' </summary>
            ''' <remarks></remarks>
            Public PortDetail As New PortDetail()

            ''' <summary>
            ''' Reference to a static query schema object for view on the table level.  Should be instantiated before 
            ''' being used on this view.
            ''' </summary>
            ''' <remarks></remarks>
            Public Connectivity As New Connectivity()

            ''' <summary>
            ''' Reference to a static query schema object for view on the table level.  Should be instantiated before 
            ''' being used on this view.
            ''' </summary>
            ''' <remarks></remarks>
            Public Building As New Building()

            ''' <summary>
            ''' Reference to a static query schema object for view on the table level.  Should be instantiated before 
            ''' being used on this view.
            ''' </summary>
            ''' <remarks></remarks>
            Public Assignment As New Assignment()

            ''' <summary>
            ''' Reference to a static query schema object for view on the table level.  Should be instantiated before 
            ''' being used on this view.
            ''' </summary>
            ''' <remarks></remarks>
            Public SetMain As New SetMain()

            ''' <summary>
            ''' Reference to a static query schema object for view on the table level.  Should be instantiated before 
            ''' being used on this view.
            ''' </summary>
            ''' <remarks></remarks>
            Public Site As New Site()

            ''' <summary>
            ''' Reference to a static query schema object for view on the table level.  Should be instantiated before 
            ''' being used on this view.
            ''' </summary>
            ''' <remarks></remarks>
            Public OrgData As New OrgData()

            ''' <summary>
            ''' Reference to a static query schema object for view on the table level.  Should be instantiated before 
            ''' being used on this view.
            ''' </summary>
            ''' <remarks></remarks>
            Public [Switch] As New [Switch]()

            ''' <summary>
            ''' Reference to a static query schema object for view on the table level.  Should be instantiated before 
            ''' being used on this view.
            ''' </summary>
            ''' <remarks></remarks>
            Public CrossPath As New CrossPath()

            ''' <summary>
            ''' Reference to a static query schema object for view on the table level.  Should be instantiated before 
            ''' being used on this view.
            ''' </summary>
            ''' <remarks></remarks>
            Public CrossConnect As New CrossConnect()

            ''' <summary>
            ''' Reference to a static query schema object for view on the table level.  Should be instantiated before 
            ''' being used on this view.
            ''' </summary>
            ''' <remarks></remarks>
            Public ConnectionGroup As New ConnectionGroup()

            ''' <summary>
            ''' Reference to a static query schema object for view on the table level.  Should be instantiated before 
            ''' being used on this view.
            ''' </summary>
            ''' <remarks></remarks>
            Public ConnectionPath As New ConnectionPath()

            ''' <summary>
            ''' Reference to a static query schema object for view on the table level.  Should be instantiated before 
            ''' being used on this view.
            ''' </summary>
            ''' <remarks></remarks>
            Public CrossTerminal As New CrossTerminal()

            ''' <summary>
            ''' Reference to a static query schema object for view on the table level.  Should be instantiated before 
            ''' being used on this view.
            ''' </summary>
            ''' <remarks></remarks>
            Public Terminal As New Terminal()

            ''' <summary>
            ''' Join to the ERL table
            ''' </summary>
            ''' <remarks></remarks>
            Public ERL As New BuildingEmergencyResponseLocation()

            ''' <summary>
            ''' Alt table string for ERL Building join
            ''' </summary>
            ''' <remarks></remarks>
            Friend ERLBuildingTableAltName As String = "ERLBuilding"

            Public Sub New()

                ' The constructor sits after the members, but member initializers run before this
                ' body regardless of textual position. Connectivity and PrimaryNumberOnSet are
                ' each passed alone; the other fourteen members are not passed.
                Utility.UpdateDbFieldsToReferenceCurrentTable({Connectivity})
                Utility.UpdateDbFieldsToReferenceCurrentTable({PrimaryNumberOnSet})

            End Sub

        End Class

#End Region


    End Class

End Class
End Namespace
