' Reads billing system settings once, in the constructor, and exposes them as properties:
' billing-mode flags, default call and discrepancy accounts, and the phone billing cycle plan. The
' constructor order matters, because LoadBillingSettings sets UseFundedProgram before
' LoadDefaultAccountAndFundedProgram checks it.
Imports Unique.CAIRS.Common.Helpers.DAOCore.Setting.System
Imports Unique.CAIRS.Common.Helpers.Utility.Billing
Imports Unique.CAIRS.Common.SysSettings
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.DTO.Table

Namespace Helpers.DAOCore.Billing.DynamicBilling


Public Class BillingSettings

    Public Sub New()
        LoadBillingSettings()
        LoadDefaultAccountAndFundedProgram()
        LoadBillingCyclePlan()
    End Sub

    Private Sub LoadBillingSettings()

        Using settingManager As New LoadValueByName

            UpdateCallsFromPriorFiscalYear = settingManager.GetValueAsBoolean("Bill official calls from prior fiscal years", False)
            UseFundedProgram = settingManager.GetValueAsBoolean("Use Funded Program", False)

            Dim officialBillingSystemSetting As String = settingManager.GetValue("Official Billing System")
            Dim value As New ValueHelper.OfficialBillingSystem()
            ' When funded programs are on, dynamic billing is forced on whatever the Official
            ' Billing System value is; otherwise ValueHelper derives it from that value, and
            ' FullDynamicOn is always derived from it.
            If UseFundedProgram Then
                UseDynamicBilling = True
            Else
                UseDynamicBilling = value.ShowDynamicMenus(officialBillingSystemSetting)
            End If
            FullDynamicOn = value.FullDynamicSystemOn(officialBillingSystemSetting)

        End Using

    End Sub

    Private Sub LoadDefaultAccountAndFundedProgram()

        Using settingManager As New Framework.GUIDSetting.Data.LoadByKey()

            ' The GUID is nullable, and the account number is loaded only when it is present;
            ' otherwise DefaultCallAccountNumber stays Nothing.
            DefaultCallAccountGUID = settingManager.LoadSettingValue("DefaultCallAccount")

            If DefaultCallAccountGUID.HasValue Then

                Using loader As New StandardLoadSingle(Of BillingAccount.DTOBasic)()
                    Dim dto As BillingAccount.DTOBasic = loader.ForceLoadDataByGuid(DefaultCallAccountGUID.Value)
                    DefaultCallAccountNumber = dto.AccountNumber
                End Using

            End If

            DefaultDiscrepancyAccountGUID = settingManager.LoadSettingValue("DefaultDiscrepanciesAccount")

            ' The funded program is looked up only when a discrepancy account is set and funded
            ' programs are on; the first association found for that account is used, and with no
            ' match the property stays Nothing.
            If DefaultDiscrepancyAccountGUID.HasValue AndAlso UseFundedProgram Then

                Using query As New StandardLoadByRelatedGuid(Of BillingFundedProgramAccountAssoc.DTOBasic)()
                    query.SearchGuidFieldName = BillingFundedProgramAccountAssoc.SchemaDef.FdBillingAccountGUID
                    Dim dto As BillingFundedProgramAccountAssoc.DTOBasic = query.GetNullDTO()

                    If query.TryLoadFirst(DefaultDiscrepancyAccountGUID.Value, dto) Then
                        DefaultDiscrepancyFundedProgramGUID = dto.FundedProgramGUID
                    End If

                End Using
            End If

        End Using

    End Sub

    Private Sub LoadBillingCyclePlan()
        ' The plan is always loaded for the Phone account type.
        Dim planLoader = New CyclePlanLoader(Schema.BillingAccount.Account_Type.Phone)
        Plan = planLoader.Load()
    End Sub

    Public Property DefaultDiscrepancyFundedProgramGUID As Guid?
    Public Property DefaultDiscrepancyAccountGUID As Guid?
    Public Property DefaultCallAccountGUID As Guid?
    Public Property DefaultCallAccountNumber As String

    Public Property UpdateCallsFromPriorFiscalYear As Boolean
    Public Property UseFundedProgram As Boolean
    Public Property UseDynamicBilling As Boolean
    Public Property FullDynamicOn As Boolean
    Public Property Plan As Helpers.Utility.Billing.BillingCyclePlan

    ''' <summary>
    ''' Both branches return DefaultCallAccountGUID, so every charge type gives the same result, and
    ''' it is Nothing when the setting is missing.
    ''' </summary>
    Public Function GetDefaultAccountGUIDByChargeType(chargeType As BilledAssignmentAccounts.ChargeType) As Guid?
        Select Case chargeType
            Case BilledAssignmentAccounts.ChargeType.One_Time_Charges
                Return DefaultCallAccountGUID
            Case Else
                Return DefaultCallAccountGUID
        End Select
    End Function

End Class
End Namespace
