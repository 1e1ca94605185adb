' Applies each funded program's remaining balance to the negative-balance transfers recorded
' against its billing accounts. Fully covered transfers are deleted, partly covered ones are
' updated, and each one gets a resolution detail. GetFundedProgramsByBalance builds a map from
' funded program GUID to a FundingReference holding its accounts and remaining allotment.
' PartiallyResolveTransfersWithAvailableFunding walks that map program by program and account by
' account, passing each loaded transfer to one shared TransferBalanceHelper that draws down the
' program's allotment. ResolveCommandHelpers keeps a read connection for loading transfers and an
' update connection for all writes, which are committed together only when at least one transfer
' was resolved.
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.DTO.Table
Imports Unique.Utilities.BaseClass
Imports Unique.DTO.View
Imports Unique.Utilities

Namespace Helpers.DAOCore.Billing.FundedProgram
    Public Class FundedProgramTransferResolutionManager

        ''' <summary>
        ''' Stateful calculator reused for the whole run. Funding, AccountRef, DTOTransfer and
        ''' ResolveMainGuid must be set before each TransferPartialBalance call, and
        ''' Funding.AvailableAllotment is lowered in place so later transfers in the same program
        ''' see only what is left.
        ''' </summary>
        Private Class TransferBalanceHelper
            Public Enum ReturnValue
                NoTransfer
                PartialTransfer
                FullTransfer
            End Enum
            Public Class TransferResult
                Public Property Value As ReturnValue
                Public Property ResolveDetail As BillingFundedProgramPartialTransferResolutionDetail.DTOBasic
            End Class

            Public Property Funding As FundingReference
            Public Property AccountRef As AccountReference
            Public Property DTOTransfer As BillingFundedProgramNegativeBalanceTransfer.DTOBasic
            Public Property ResolveMainGuid As Guid

            ''' <summary>
            ''' Takes the current transfer's cost out of the funding allotment and returns a detail
            ''' record describing what was covered. With allotment 100 and cost 40 the result is
            ''' FullTransfer, resolved cost 40 and allotment 60 left; with allotment 30 and cost 40
            ''' it is PartialTransfer, resolved cost 30 and allotment 0.
            ''' </summary>
            Public Function TransferPartialBalance() As TransferResult
                Dim l_return = New TransferResult
                ' An exhausted program yields NoTransfer with no ResolveDetail, which the caller
                ' treats as the signal to stop processing the account's remaining transfers.
                If Funding.AvailableAllotment <= 0 Then
                    l_return.Value = ReturnValue.NoTransfer
                    Return l_return
                End If
                l_return.ResolveDetail = New BillingFundedProgramPartialTransferResolutionDetail.DTOBasic
                l_return.ResolveDetail.GUID = Guid.NewGuid
                ' The Historical fields copy the account and program identifiers as they are at
                ' resolution time.
                l_return.ResolveDetail.HistoricalBillingAccountGUID = DTOTransfer.BillingAccountGUID
                l_return.ResolveDetail.HistoricalAccountNumber = AccountRef.AccountNumber
                l_return.ResolveDetail.HistoricalBillingFundedProgramGUID = Funding.GuidFundedProgram
                l_return.ResolveDetail.HistoricalFundedProgram = Funding.FundedProgram
                l_return.ResolveDetail.TransferResolutionMainGUID = ResolveMainGuid
                ' The test is strictly greater, so an allotment equal to the cost (40 and 40)
                ' takes the partial branch: resolved cost 40, allotment 0, PartialTransfer, and
                ' the transfer is updated rather than deleted.
                If Funding.AvailableAllotment > DTOTransfer.TransferredCost Then
                    Funding.AvailableAllotment -= DTOTransfer.TransferredCost
                    l_return.ResolveDetail.TotalAccountResolvedCost = DTOTransfer.TransferredCost
                    l_return.ResolveDetail.TotalAccountForeignCurrencyResolvedCost = DTOTransfer.ForeignCurrencyTransferredCost
                    l_return.Value = ReturnValue.FullTransfer
                Else
                    l_return.ResolveDetail.TotalAccountResolvedCost = Funding.AvailableAllotment 'only transferred a portion
                    Funding.AvailableAllotment = 0
                    ' Only this branch changes the transfer DTO itself, and the caller then saves
                    ' it through UpdateTransfer. The foreign amount is multiplied by the ratio
                    ' TransferredCost / ForeignCurrencyTransferredCost from DetermineExchangeRate.
                    If DTOTransfer.ForeignCurrencyTransferredCost.HasValue Then
                        Dim l_Exchange = DetermineExchangeRate()
                        DTOTransfer.ForeignCurrencyTransferredCost = DTOTransfer.ForeignCurrencyTransferredCost.Value * l_Exchange
                    End If
                    l_return.Value = ReturnValue.PartialTransfer
                End If
                Return l_return
            End Function
            ''' <summary>
            ''' Ratio of the local cost to the foreign cost. It is called only when the foreign
            ''' amount has a value, and a zero foreign amount throws on Decimal division.
            ''' </summary>
            Private Function DetermineExchangeRate() As Decimal
                Return DTOTransfer.TransferredCost / DTOTransfer.ForeignCurrencyTransferredCost.Value
            End Function

        End Class

        ''' <summary>
        ''' Owns the two connections and the data commands for one resolution run. Reads go through
        ''' CnxRead, while the main insert, detail inserts, updates and deletes all share CnxUpdate,
        ''' so CommitTransaction on it covers every write.
        ''' </summary>
        Private Class ResolveCommandHelpers
            Inherits DisposableBase
            Public Sub New()
                Dim l_generalMngr As IDAOManager = DAOFactory.CreateGeneralDAOManager()
                CnxRead = l_generalMngr.CreateConnectionManager(ConnectionInitializationBehavior.InitializeForQueryUsage)
                ' If opening the update connection fails, the read connection already opened is
                ' disposed before the exception propagates, because the constructor never
                ' completes and Dispose would not be reached.
                Try
                    CnxUpdate = l_generalMngr.CreateConnectionManager(ConnectionInitializationBehavior.InitializeForUpdateUsage)
                Catch ex As Exception
                    CnxRead.Dispose()
                    Throw
                End Try


                LoadTransfer = New DAODataCommand.StandardLoadByRelatedGuid(Of BillingFundedProgramNegativeBalanceTransfer.DTOBasic)(CnxRead)
                ' Transfers are looked up by their BillingAccountGUID column, so
                ' LoadAll(accountGuid) returns every transfer of one account.
                LoadTransfer.SearchGuidFieldName = "BillingAccountGUID"

                CreateMainResolve = New DAODataCommand.StandardInsert(Of BillingFundedProgramPartialTransferResolutionMain.DTOBasic)(CnxUpdate)
                CreateDetailResolve = New DAODataCommand.StandardInsert(Of BillingFundedProgramPartialTransferResolutionDetail.DTOBasic)(CnxUpdate)
                UpdateTransfer = New DAODataCommand.StandardUpdate(Of BillingFundedProgramNegativeBalanceTransfer.DTOBasic)(CnxUpdate)
                DeleteTransfer = New DAODataCommand.StandardDelete(Of BillingFundedProgramNegativeBalanceTransfer.DTOBasic)(CnxUpdate)
            End Sub

            Private Property CnxRead As IConnectionManager
            Public Property LoadTransfer As DAODataCommand.StandardLoadByRelatedGuid(Of BillingFundedProgramNegativeBalanceTransfer.DTOBasic)

            Public Property CnxUpdate As IConnectionManager
            Public Property CreateMainResolve As DAODataCommand.StandardInsert(Of BillingFundedProgramPartialTransferResolutionMain.DTOBasic)
            Public Property CreateDetailResolve As DAODataCommand.StandardInsert(Of BillingFundedProgramPartialTransferResolutionDetail.DTOBasic)
            Public Property UpdateTransfer As DAODataCommand.StandardUpdate(Of BillingFundedProgramNegativeBalanceTransfer.DTOBasic)
            Public Property DeleteTransfer As DAODataCommand.StandardDelete(Of BillingFundedProgramNegativeBalanceTransfer.DTOBasic)

            Protected Overrides Sub DoDispose()
                ' On Error Resume Next lets each remaining disposal run even if an earlier one
                ' throws; commands are released before the connection they were created on.
                On Error Resume Next
                ObjectHelper.DisposeExistingObject(CreateMainResolve)
                CreateMainResolve = Nothing
                ObjectHelper.DisposeExistingObject(CreateDetailResolve)
                CreateDetailResolve = Nothing
                ObjectHelper.DisposeExistingObject(CnxUpdate)
                CnxUpdate = Nothing
                ObjectHelper.DisposeExistingObject(LoadTransfer)
                LoadTransfer = Nothing
                ObjectHelper.DisposeExistingObject(CnxRead)
                CnxRead = Nothing
            End Sub
        End Class

        ''' <summary>
        ''' Working state for one program. AvailableAllotment starts as the program's remaining
        ''' balance and is used up as transfers are resolved.
        ''' </summary>
        Private Class FundingReference
            Public Property AvailableAllotment As Decimal
            Public Property FundedProgram As String
            Public Property GuidFundedProgram As Guid
            ''' <summary>
            ''' Keyed by BillingAccountGUID, so Dictionary.Add throws if the same account is
            ''' associated twice with one program.
            ''' </summary>
            Public Property AccountRef As New Dictionary(Of Guid, AccountReference)
        End Class
        Private Class AccountReference
            Public Property AccountNumber As String
            Public Property BillingAccountGUID As Guid

            Public Property FundsCenter As String
            Public Property Fund As String
            Public Property FunctionalArea As String
            Public Property FundedProgram As String
            Public Property AdditionalFundInformation As String
        End Class
        Public Sub New(p_modelState As ModelState)
            ModelState = p_modelState
        End Sub
        Private Property ModelState As ModelState
        ''' <summary>
        ''' An account linked to several funded programs has its transfers loaded once for each of
        ''' those programs, in map order.
        ''' </summary>
        Public Sub PartiallyResolveTransfersWithAvailableFunding()
            'need to collect enough information to compare it between the funded program because available allotment is per funded program on funds center code or multiple funds center code
            'account, available balance, Need Resolve, Fund Center code, fund, functional area , foreign currency
            'bycostcenter
            Dim l_FundingByBalance = GetFundedProgramsByBalance()
            Dim l_resolveCount = 0
            Dim l_mngr As IDAOManager = DAOFactory.CreateGeneralDAOManager
            Using ResolveCommands As New ResolveCommandHelpers
                Dim l_resultCheckTransfer As New TransferBalanceHelper
                Dim l_distinctBillingAccountGUIDs = New HashSet(Of Guid)
                ' The main record is inserted before any detail so each detail can carry its GUID.
                ' It is written even when nothing gets resolved, but then no commit follows.
                l_resultCheckTransfer.ResolveMainGuid = CreateResolveMain(ResolveCommands)
                'accounts with 0 in the same orders
                For Each l_fundedprogram In l_FundingByBalance 'by order then account then DTO
                    ' Funding points at the map entry itself, so allotment decrements carry across
                    ' all accounts of that program.
                    l_resultCheckTransfer.Funding = l_fundedprogram.Value
                    For Each l_account In l_fundedprogram.Value.AccountRef
                        If Not l_distinctBillingAccountGUIDs.Add(l_account.Value.BillingAccountGUID) Then
                            Dim l_checkheredebug = 1
                        End If
                        Dim l_TransferList = ResolveCommands.LoadTransfer.LoadAll(l_account.Value.BillingAccountGUID)

                        For Each l_transfer In l_TransferList
                            l_resultCheckTransfer.DTOTransfer = l_transfer
                            l_resultCheckTransfer.AccountRef = l_account.Value
                            Dim l_result = l_resultCheckTransfer.TransferPartialBalance()
                            Select Case l_result.Value
                                Case TransferBalanceHelper.ReturnValue.PartialTransfer
                                    ResolveCommands.UpdateTransfer.Update(l_transfer)
                                Case TransferBalanceHelper.ReturnValue.FullTransfer
                                    ResolveCommands.DeleteTransfer.Delete(l_transfer)
                                Case Else
                                    ' Exit For leaves only the transfer loop, and the outer loop
                                    ' moves to the next account. There the first transfer again
                                    ' gives NoTransfer, because the allotment is already 0.
                                    Exit For
                            End Select
                            ' Counts both partial and full resolutions; each gets its detail row
                            ' inserted after the transfer row is updated or deleted.
                            l_resolveCount += 1
                            ResolveCommands.CreateDetailResolve.Insert(l_result.ResolveDetail)
                        Next
                    Next
                Next
                ' Writes are committed only when something was resolved, and only then is the main
                ' GUID stored in ModelState.HashTable under "GUID".
                If l_resolveCount > 0 Then
                    ResolveCommands.CnxUpdate.CommitTransaction()
                    ModelState.HashTable("GUID") = l_resultCheckTransfer.ResolveMainGuid
                End If
            End Using
        End Sub

        ''' <summary>
        ''' Inserts a resolution main row stamped with the local current time and a fresh GUID, and
        ''' returns that GUID.
        ''' </summary>
        Private Function CreateResolveMain(cmd As ResolveCommandHelpers) As Guid
            Dim l_newMain = cmd.CreateMainResolve.NewDTO
            l_newMain.GUID = Guid.NewGuid
            l_newMain.ResolutionDate = DateTime.Now
            cmd.CreateMainResolve.Insert(l_newMain)
            Return l_newMain.GUID
        End Function

        ''' <summary>
        ''' Returns funded programs keyed by GUID, each with its associated accounts and remaining
        ''' balance, leaving out programs whose call total row shows no positive balance.
        ''' </summary>
        Private Function GetFundedProgramsByBalance() As Dictionary(Of Guid, FundingReference)
            Dim l_dict As New Dictionary(Of Guid, FundingReference)
            Dim l_HasFundingSet As New HashSet(Of Guid)
            'hashset to determine which funded program with account has sufficient funding because it is per funded program on the account and therefore repeating requires taking the whole account...
            Using l_DAO As New DAODataCommand.StandardLoadByCriteria(Of BillingFundedProgramAccountAssoc.DTOBasic)
                Dim l_loadAll = l_DAO.LoadAll
                For Each l_assocfunded In l_loadAll
                    If l_assocfunded.AvailableAllotment > 0 Then
                    Else

                    End If
                Next
            End Using
            ' Every funded program gets an entry first; allotments are filled in later from the
            ' call total view.
            Using l_DAO As New DAODataCommand.StandardLoadByCriteria(Of BillingFundedProgram.DTOBasic)
                Dim l_loadAll = l_DAO.LoadAll
                For Each l_fundedprogram In l_loadAll
                    Dim l_item As New FundingReference
                    l_item.FundedProgram = l_fundedprogram.FundedProgram
                    l_item.GuidFundedProgram = l_fundedprogram.GUID
                    l_dict.Add(l_item.GuidFundedProgram, l_item)
                Next
            End Using
            Using l_DAO As New DAODataCommand.StandardLoadByRelatedGuid(Of BillingFundedProgramAccountAssoc.DTOBasic)
                l_DAO.SearchGuidFieldName = "FundedProgramGUID"
                Using l_DAOAccountLoad As New DAODataCommand.StandardLoadSingle(Of BillingAccount.DTOBasic)
                    ' For each program, loads its account associations and fetches each billing
                    ' account. The account number is copied alongside the fund, funds center and
                    ' functional area from the association.
                    For Each l_fundedprogram In l_dict
                        Dim l_loadAll = l_DAO.LoadAll(l_fundedprogram.Key)
                        'with multiple Accounts on it...
                        For Each l_account In l_loadAll
                            Dim l_accRef = New AccountReference
                            Dim l_loadaccount = l_DAOAccountLoad.ForceLoadDataByGuid(l_account.BillingAccountGUID)
                            l_accRef.AccountNumber = l_loadaccount.AccountNumber
                            l_accRef.AdditionalFundInformation = l_account.AdditionalFundInformation
                            l_accRef.BillingAccountGUID = l_account.BillingAccountGUID
                            l_accRef.FunctionalArea = l_account.FunctionalArea
                            l_accRef.Fund = l_account.Fund
                            l_accRef.FundsCenter = l_account.FundsCenter
                            l_fundedprogram.Value.AccountRef.Add(l_accRef.BillingAccountGUID, l_accRef)
                            If Not l_HasFundingSet.Add(l_accRef.BillingAccountGUID) Then
                                Dim l_test = 1
                            End If
                        Next
                    Next
                End Using
            End Using
            'remove funded programs with no remaining balance.
            Dim l_HasNoFundingSet As New HashSet(Of Guid)
            Using l_DAO As New DAODataCommand.StandardLoadByCriteria(Of FundedProgramCallTotal.DTOBasic)
                Dim l_loadAll = l_DAO.LoadAll
                For Each l_loadedViewItem In l_loadAll
                    Dim l_dictItem As FundingReference = Nothing
                    ' View rows for unknown programs are skipped. A program with no view row keeps
                    ' AvailableAllotment 0 and stays in the map, so it only ever produces
                    ' NoTransfer.
                    If Not l_dict.TryGetValue(l_loadedViewItem.GUID, l_dictItem) Then
                        Continue For
                    End If
                    ' A missing RemainingBalance counts as 0, so that program is collected for
                    ' removal.
                    l_dictItem.AvailableAllotment = l_loadedViewItem.RemainingBalance.GetValueOrDefault(0)
                    If l_dictItem.AvailableAllotment <= 0 Then
                        l_HasNoFundingSet.Add(l_dictItem.GuidFundedProgram)
                    End If
                Next
            End Using
            ' Removal happens after the whole view has been read, using the GUIDs collected above.
            For Each l_guid In l_HasNoFundingSet
                l_dict.Remove(l_guid)
            Next
            Return l_dict
        End Function
    End Class
End Namespace
