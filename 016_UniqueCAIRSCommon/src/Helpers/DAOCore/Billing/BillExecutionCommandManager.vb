' Groups the data commands used while executing billing so they share one set of command arguments
' and one connection. InitProperties builds most commands from Me.BaseDataCommandArgs,
' AfterConnectionSet gives each one Me.ConnectionManager, and DoDispose disposes them all; callers
' reach them through the read-only properties. The last-recurring-date command is not built at
' construction. It exists only after SetAccountType, so that call must come before
' CmdLastRecurringDate is used. The first-billed-recurring-charge command is supplied from outside
' through its settable property. Both stay Nothing until then, and AfterConnectionSet skips them
' while they are Nothing.
Imports Unique.CAIRS.Common.Schema.BillingAccount
Imports Unique.CoreBase.Root.DAOCore.DAOItems
Imports Unique.CoreBase.Root.DAOCore.DAOAppl
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DTOAppl
Imports Unique.CoreBase.Root.DTOItems
Imports Unique.DTO
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Helpers.DAOCore.Repair.Billing

Namespace Helpers.DAOCore.Billing


Partial Public Class BillExecutionCommandManager
    Inherits BaseCommandManager

#Region " variables "

    Private m_CmdDirectBillableItemRecurringHistory As CmdDirectBillableItemRecurringHistory
    Private m_CmdAccountManagementBillableItemRecurringHistory As CmdAccountManagementBillableItemRecurringHistory
    Private m_CmdOneTimeChargesNotBilled As CmdOneTimeChargesNotBilled
    Private m_cmdGetDependentChildBilledAssignmentList As GetDependentChildBilledAssignmentList
    Private m_cmdLoadBuildingByBilledAssnGuid As GetBuildingByBilledAssignmentGuid
    Private m_cmdLoadItems As LoadEquipmentServiceAssignedItemByBilledAssignment
    ''' <summary>
    ''' Nothing until SetAccountType runs. It then holds either the official fiscal-year variant or
    ''' the unofficial variant, typed as their shared base.
    ''' </summary>
    Private m_cmdLastRecurringDate As BaseGetLastChargeDateForRecurringItemByAccountAndFiscalYear
    Private m_cmdHasBilled As VerifyBilledAssignmentItemOneTimeHasBilled
    Private m_cmdGetEquipmentBillingInfo As GetEquipmentBillingInfoFromAssignedItemGUID
    Private m_cmdAccountInfo As LoadAccountManagementForAssignment
    Private m_cmdOrgLookup As Organization.PathLoader
    Private m_cmdSiteLookup As Site.SiteLoader
    Private m_cmdInsertRecurringCharge As InsertRecurringCharge
    Private m_cmdInsertOneTimeCharge As InsertOneTimeCharge
    Private m_cmdTypeOfService As TypeOfServiceAllRecordLoader
    Private m_cmdAccountTypeOfServiceOverride As BillingAccountEquipmentServiceReimbursableAssociationAllRecordLoader
    ''' <summary>
    ''' Unlike the other commands, this one is built without BaseDataCommandArgs, and
    ''' AfterConnectionSet never hands it the connection.
    ''' </summary>
    Private m_cmdManageInvalidAccountRange As TryFixOverlappingAccountManagement
    Private m_cmdGetExistsByBillingAccountGUIDBillingDatesForBilledAssignmentItemCredits As GetExistsByBillingAccountGUIDBillingDatesForBilledAssignmentItemCredits

    Private m_cmdGetRecordChargesByBillingAccountGUIDForBilledAssignmentItemCredits As GetRecordChargesByBillingAccountGUIDForBilledAssignmentItemCredits

    ''' <summary>
    ''' No instance is created in this class. It is filled only through the
    ''' CmdGetFirstBilledRecurringChargeByItemAccountAndFY setter, and DoDispose disposes whatever
    ''' instance that setter left here.
    ''' </summary>
    Private m_CmdGetFirstBilledRecurringChargeByItemAccountAndFY As BaseCommand

    Private m_cmdGetOrphanedAccountRecurringChargesNeedingRefund As GetOrphanedAccountRecurringChargesNeedingRefund

#End Region

#Region " constructors "
    ''' <summary>
    ''' Every constructor runs the base constructor first and then InitProperties, so the commands
    ''' are built from the arguments as the base class left them.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        Me.InitProperties()
    End Sub

    Public Sub New(ByVal e As ArgsBaseDataCommand)
        MyBase.New(e)

        Me.InitProperties()

    End Sub


    Public Sub New(ByVal cnx As IConnectionManager)
        MyBase.New(cnx)
        Me.InitProperties()
    End Sub

    Public Sub New(ByVal manager As IDAOManager)
        MyBase.New(manager)
        Me.InitProperties()
    End Sub

#End Region

    ''' <summary>
    ''' Builds every command except the last-recurring-date and first-billed-recurring-charge
    ''' commands. Each command receives the same Me.BaseDataCommandArgs, but no connection is
    ''' attached here; AfterConnectionSet does that step.
    ''' </summary>
    Private Sub InitProperties()
        Me.m_cmdAccountInfo = New LoadAccountManagementForAssignment(Me.BaseDataCommandArgs)
        Me.m_cmdLoadItems = New LoadEquipmentServiceAssignedItemByBilledAssignment(Me.BaseDataCommandArgs)
        Me.m_cmdHasBilled = New VerifyBilledAssignmentItemOneTimeHasBilled(Me.BaseDataCommandArgs)
        Me.m_cmdOrgLookup = New Organization.PathLoader(Me.BaseDataCommandArgs)
        Me.m_cmdSiteLookup = New Site.SiteLoader(Me.BaseDataCommandArgs)
        Me.m_cmdGetEquipmentBillingInfo = New GetEquipmentBillingInfoFromAssignedItemGUID(Me.BaseDataCommandArgs)
        Me.m_cmdInsertRecurringCharge = New InsertRecurringCharge(Me.BaseDataCommandArgs)
        Me.m_cmdInsertOneTimeCharge = New InsertOneTimeCharge(Me.BaseDataCommandArgs)
        Me.m_cmdLoadBuildingByBilledAssnGuid = New GetBuildingByBilledAssignmentGuid(Me.BaseDataCommandArgs)
        m_cmdGetDependentChildBilledAssignmentList = New GetDependentChildBilledAssignmentList(Me.BaseDataCommandArgs)
        Me.m_cmdTypeOfService = New TypeOfServiceAllRecordLoader(Me.BaseDataCommandArgs)
        Me.m_cmdAccountTypeOfServiceOverride = New BillingAccountEquipmentServiceReimbursableAssociationAllRecordLoader(Me.BaseDataCommandArgs)

        Me.m_cmdGetRecordChargesByBillingAccountGUIDForBilledAssignmentItemCredits = New GetRecordChargesByBillingAccountGUIDForBilledAssignmentItemCredits(Me.BaseDataCommandArgs)
        Me.m_cmdGetExistsByBillingAccountGUIDBillingDatesForBilledAssignmentItemCredits = New GetExistsByBillingAccountGUIDBillingDatesForBilledAssignmentItemCredits(Me.BaseDataCommandArgs)
        Me.m_cmdGetOrphanedAccountRecurringChargesNeedingRefund = New GetOrphanedAccountRecurringChargesNeedingRefund(Me.BaseDataCommandArgs)

        ' Constructed with no arguments, so it does not share BaseDataCommandArgs with its
        ' siblings.
        Me.m_cmdManageInvalidAccountRange = New TryFixOverlappingAccountManagement()

        Me.m_CmdOneTimeChargesNotBilled = New CmdOneTimeChargesNotBilled(Me.BaseDataCommandArgs)
        Me.m_CmdAccountManagementBillableItemRecurringHistory = New CmdAccountManagementBillableItemRecurringHistory(Me.BaseDataCommandArgs)
        Me.m_CmdDirectBillableItemRecurringHistory = New CmdDirectBillableItemRecurringHistory(Me.BaseDataCommandArgs)

    End Sub

    ''' <summary>
    ''' Replaces the last-recurring-date command with the variant for the given account type.
    ''' Official accounts get the fiscal-year variant; every other account type gets the variant
    ''' named as ignoring the fiscal year. Like the
    ''' CmdGetFirstBilledRecurringChargeByItemAccountAndFY setter, this assigns
    ''' Me.ConnectionManager to the new command when it is already set; otherwise a later AfterConnectionSet call does that.
    ''' </summary>
    Public Sub SetAccountType(accountType As Schema.BillingAccount.Account_Type)
        ' The previous variant is disposed before it is replaced. Calling SetAccountType again,
        ' for example when moving from an official to an unofficial account, therefore does not
        ' leave the old command undisposed.
        ObjectHelper.DisposeExistingObject(m_cmdLastRecurringDate)
        ' Cleared at once, so that if either constructor below throws, the field does not keep a
        ' reference to the command that was just disposed.
        m_cmdLastRecurringDate = Nothing
        If accountType = Schema.BillingAccount.Account_Type.Official Then
            m_cmdLastRecurringDate = New OfficialAccountGetLastChargeDateForRecurringItemAndFiscalYear(Me.BaseDataCommandArgs)
        Else
            m_cmdLastRecurringDate = New UnOfficialAccountGetLastChargeDateForRecurringItemIgnoreFiscalYear(Me.BaseDataCommandArgs)
        End If
        If Me.ConnectionManager IsNot Nothing Then
            m_cmdLastRecurringDate.ConnectionManager = Me.ConnectionManager
        End If

    End Sub

    ''' <summary>
    ''' Copies Me.ConnectionManager onto every owned command so that they all run on the same
    ''' connection. The overloaded-argument command (m_cmdManageInvalidAccountRange) is left out of
    ''' this step.
    ''' </summary>
    Protected Overrides Sub AfterConnectionSet()

        Me.m_cmdAccountInfo.ConnectionManager = Me.ConnectionManager
        Me.m_cmdLoadItems.ConnectionManager = Me.ConnectionManager
        Me.m_cmdHasBilled.ConnectionManager = Me.ConnectionManager

        Me.m_cmdOrgLookup.ConnectionManager = Me.ConnectionManager
        Me.m_cmdSiteLookup.ConnectionManager = Me.ConnectionManager
        Me.m_cmdGetEquipmentBillingInfo.ConnectionManager = Me.ConnectionManager
        Me.m_cmdInsertRecurringCharge.ConnectionManager = Me.ConnectionManager
        Me.m_cmdInsertOneTimeCharge.ConnectionManager = Me.ConnectionManager
        Me.m_cmdLoadBuildingByBilledAssnGuid.ConnectionManager = Me.ConnectionManager
        m_cmdGetDependentChildBilledAssignmentList.ConnectionManager = Me.ConnectionManager()
        Me.m_cmdTypeOfService.ConnectionManager = Me.ConnectionManager
        Me.m_cmdAccountTypeOfServiceOverride.ConnectionManager = Me.ConnectionManager

        Me.m_cmdGetRecordChargesByBillingAccountGUIDForBilledAssignmentItemCredits.ConnectionManager = Me.ConnectionManager
        Me.m_cmdGetExistsByBillingAccountGUIDBillingDatesForBilledAssignmentItemCredits.ConnectionManager = Me.ConnectionManager
        Me.m_cmdGetOrphanedAccountRecurringChargesNeedingRefund.ConnectionManager = Me.ConnectionManager
        ' May still be Nothing because a caller has not assigned it yet. If it is assigned later,
        ' its setter attaches the connection instead.
        If CmdGetFirstBilledRecurringChargeByItemAccountAndFY IsNot Nothing Then
            CmdGetFirstBilledRecurringChargeByItemAccountAndFY.ConnectionManager = Me.ConnectionManager
        End If

        ' Nothing until SetAccountType has been called.
        If Me.m_cmdLastRecurringDate IsNot Nothing Then
            Me.m_cmdLastRecurringDate.ConnectionManager = Me.ConnectionManager
        End If

        Me.m_CmdOneTimeChargesNotBilled.ConnectionManager = Me.ConnectionManager
        Me.m_CmdAccountManagementBillableItemRecurringHistory.ConnectionManager = Me.ConnectionManager
        Me.m_CmdDirectBillableItemRecurringHistory.ConnectionManager = Me.ConnectionManager

    End Sub

    ''' <summary>
    ''' On Error Resume Next makes a failure while disposing one command fall through to the next
    ''' statement. Every field is still visited, and any error is silently dropped.
    ''' </summary>
    Protected Overrides Sub DoDispose()
        On Error Resume Next
        ObjectHelper.DisposeExistingObject(Me.m_cmdAccountInfo)
        Me.m_cmdAccountInfo = Nothing
        ObjectHelper.DisposeExistingObject(Me.m_cmdLoadItems)
        Me.m_cmdLoadItems = Nothing
        ' Nothing when SetAccountType was never called.
        ObjectHelper.DisposeExistingObject(Me.m_cmdLastRecurringDate)
        Me.m_cmdLastRecurringDate = Nothing
        ObjectHelper.DisposeExistingObject(Me.m_cmdHasBilled)
        Me.m_cmdHasBilled = Nothing
        ObjectHelper.DisposeExistingObject(Me.m_cmdOrgLookup)
        Me.m_cmdOrgLookup = Nothing
        ObjectHelper.DisposeExistingObject(Me.m_cmdSiteLookup)
        Me.m_cmdSiteLookup = Nothing
        ObjectHelper.DisposeExistingObject(Me.m_cmdGetEquipmentBillingInfo)
        Me.m_cmdGetEquipmentBillingInfo = Nothing
        ObjectHelper.DisposeExistingObject(Me.m_cmdInsertRecurringCharge)
        Me.m_cmdInsertRecurringCharge = Nothing
        ObjectHelper.DisposeExistingObject(Me.m_cmdInsertOneTimeCharge)
        Me.m_cmdInsertOneTimeCharge = Nothing
        ObjectHelper.DisposeExistingObject(Me.m_cmdLoadBuildingByBilledAssnGuid)
        Me.m_cmdLoadBuildingByBilledAssnGuid = Nothing
        ObjectHelper.DisposeExistingObject(Me.m_cmdGetDependentChildBilledAssignmentList)
        Me.m_cmdGetDependentChildBilledAssignmentList = Nothing
        ObjectHelper.DisposeExistingObject(Me.m_cmdTypeOfService)
        Me.m_cmdTypeOfService = Nothing
        ObjectHelper.DisposeExistingObject(Me.m_cmdAccountTypeOfServiceOverride)
        Me.m_cmdAccountTypeOfServiceOverride = Nothing

        ObjectHelper.DisposeExistingObject(Me.m_cmdGetExistsByBillingAccountGUIDBillingDatesForBilledAssignmentItemCredits)
        Me.m_cmdGetExistsByBillingAccountGUIDBillingDatesForBilledAssignmentItemCredits = Nothing
        ObjectHelper.DisposeExistingObject(Me.m_cmdGetRecordChargesByBillingAccountGUIDForBilledAssignmentItemCredits)
        Me.m_cmdGetRecordChargesByBillingAccountGUIDForBilledAssignmentItemCredits = Nothing
        ObjectHelper.DisposeExistingObject(Me.m_cmdGetOrphanedAccountRecurringChargesNeedingRefund)
        Me.m_cmdGetOrphanedAccountRecurringChargesNeedingRefund = Nothing
        ObjectHelper.DisposeExistingObject(Me.m_cmdManageInvalidAccountRange)
        Me.m_cmdManageInvalidAccountRange = Nothing

        ' Disposes the externally supplied command as well, so once it is assigned, this manager
        ' owns it. Clearing it through the property runs the setter with Nothing, which skips the
        ' connection assignment.
        ObjectHelper.DisposeExistingObject(Me.CmdGetFirstBilledRecurringChargeByItemAccountAndFY)
        Me.CmdGetFirstBilledRecurringChargeByItemAccountAndFY = Nothing
        ObjectHelper.DisposeExistingObject(Me.m_CmdOneTimeChargesNotBilled)
        Me.m_CmdOneTimeChargesNotBilled = Nothing
        ObjectHelper.DisposeExistingObject(Me.m_CmdAccountManagementBillableItemRecurringHistory)
        Me.m_CmdAccountManagementBillableItemRecurringHistory = Nothing
        ObjectHelper.DisposeExistingObject(Me.m_CmdDirectBillableItemRecurringHistory)
        Me.m_CmdDirectBillableItemRecurringHistory = Nothing

    End Sub


#Region " properties "

    Public ReadOnly Property CmdDirectBillableItemRecurringHistory As CmdDirectBillableItemRecurringHistory
        Get
            Return m_CmdDirectBillableItemRecurringHistory
        End Get
    End Property

    Public ReadOnly Property CmdAccountManagementBillableItemRecurringHistory As CmdAccountManagementBillableItemRecurringHistory
        Get
            Return m_CmdAccountManagementBillableItemRecurringHistory
        End Get
    End Property

    Public ReadOnly Property CmdOneTimeChargesNotBilled As CmdOneTimeChargesNotBilled
        Get
            Return m_CmdOneTimeChargesNotBilled
        End Get
    End Property
    Public ReadOnly Property CmdGetDependentChildBilledAssignmentList As GetDependentChildBilledAssignmentList
        Get
            Return m_cmdGetDependentChildBilledAssignmentList
        End Get
    End Property

    Public ReadOnly Property CmdLoadBuildingByBilledAssnGuid As GetBuildingByBilledAssignmentGuid
        Get
            Return m_cmdLoadBuildingByBilledAssnGuid
        End Get
    End Property

    Public ReadOnly Property CmdAccountInfo As LoadAccountManagementForAssignment
        Get
            Return m_cmdAccountInfo
        End Get
    End Property

    Public ReadOnly Property CmdLoadItems As LoadEquipmentServiceAssignedItemByBilledAssignment
        Get
            Return m_cmdLoadItems
        End Get
    End Property
    ''' <summary>
    ''' Returns Nothing until SetAccountType has chosen a variant. The returned type is the shared
    ''' base, so callers do not need to know which variant is active.
    ''' </summary>
    Public ReadOnly Property CmdLastRecurringDate As BaseGetLastChargeDateForRecurringItemByAccountAndFiscalYear
        Get
            Return m_cmdLastRecurringDate
        End Get
    End Property
    Public ReadOnly Property CmdHasBilled As VerifyBilledAssignmentItemOneTimeHasBilled
        Get
            Return m_cmdHasBilled
        End Get
    End Property
    Public ReadOnly Property CmdOrgLookup As Organization.PathLoader
        Get
            Return Me.m_cmdOrgLookup
        End Get
    End Property
    Public ReadOnly Property CmdSiteLookup As Site.SiteLoader
        Get
            Return Me.m_cmdSiteLookup
        End Get
    End Property

    Public ReadOnly Property CmdGetEquipmentBillingInfo As GetEquipmentBillingInfoFromAssignedItemGUID
        Get
            Return Me.m_cmdGetEquipmentBillingInfo
        End Get
    End Property
    Public ReadOnly Property CmdInsertRecurringCharge As InsertRecurringCharge
        Get
            Return Me.m_cmdInsertRecurringCharge
        End Get
    End Property

    Public ReadOnly Property CmdInsertOneTimeCharge As InsertOneTimeCharge
        Get
            Return Me.m_cmdInsertOneTimeCharge
        End Get
    End Property
    ''' <summary>
    ''' This command never receives Me.ConnectionManager from this class.
    ''' </summary>
    Public ReadOnly Property CmdManageInvalidAccountRange As TryFixOverlappingAccountManagement
        Get
            Return Me.m_cmdManageInvalidAccountRange
        End Get
    End Property
    Public ReadOnly Property CmdTypeOfService As TypeOfServiceAllRecordLoader
        Get
            Return Me.m_cmdTypeOfService
        End Get
    End Property
    Public ReadOnly Property CmdAccountTypeOfServiceOverride As BillingAccountEquipmentServiceReimbursableAssociationAllRecordLoader
        Get
            Return Me.m_cmdAccountTypeOfServiceOverride
        End Get
    End Property


    Public ReadOnly Property CmdGetExistsByBillingAccountGUIDBillingDatesForBilledAssignmentItemCredits As GetExistsByBillingAccountGUIDBillingDatesForBilledAssignmentItemCredits
        Get
            Return Me.m_cmdGetExistsByBillingAccountGUIDBillingDatesForBilledAssignmentItemCredits
        End Get
    End Property

    Public ReadOnly Property CmdGetRecordChargesByBillingAccountGUIDForBilledAssignmentItemCredits As GetRecordChargesByBillingAccountGUIDForBilledAssignmentItemCredits
        Get
            Return Me.m_cmdGetRecordChargesByBillingAccountGUIDForBilledAssignmentItemCredits
        End Get
    End Property
    Public ReadOnly Property CmdGetOrphanedAccountRecurringChargesNeedingRefund As GetOrphanedAccountRecurringChargesNeedingRefund
        Get
            Return Me.m_cmdGetOrphanedAccountRecurringChargesNeedingRefund
        End Get
    End Property

    ''' <summary>
    ''' This is the only command that callers may replace; all the others are read-only.
    ''' </summary>
    Public Property CmdGetFirstBilledRecurringChargeByItemAccountAndFY As BaseCommand
        Get
            Return Me.m_CmdGetFirstBilledRecurringChargeByItemAccountAndFY
        End Get
        Set(value As BaseCommand)
            ' Replacing the reference does not dispose the previous command. Only the instance
            ' held when DoDispose runs is disposed by this class.
            m_CmdGetFirstBilledRecurringChargeByItemAccountAndFY = value
            If m_CmdGetFirstBilledRecurringChargeByItemAccountAndFY IsNot Nothing Then
                ' If the connection is not set yet, AfterConnectionSet attaches it later through
                ' its null-checked branch.
                If Me.ConnectionManager IsNot Nothing Then
                    m_CmdGetFirstBilledRecurringChargeByItemAccountAndFY.ConnectionManager = Me.ConnectionManager
                End If
            End If
        End Set
    End Property

#End Region

End Class

End Namespace
