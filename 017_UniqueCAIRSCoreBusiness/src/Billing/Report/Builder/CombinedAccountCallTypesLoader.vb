' Builds two text lists for one billing account: the call types left off its bill and the call
' types that are reimbursable. LoadExcludedTypeLists reads the account's exclusion rows, then its
' call-type-to-service overrides, then every call type. Each read goes through a loader that
' shares the constructor's command arguments and is disposed before the method returns.
Imports Unique.CoreBase
Imports Unique.CAIRS.Common.Schema

Namespace Global.Unique.CAIRS.Common.Helpers.DAOCore.Billing

    ''' <summary>
    ''' The call types of one billing account that the bill leaves out (set to be excluded from the
    ''' bill) and those that are reimbursable (their type of service, the account's own one where
    ''' the account sets it, else the call type's, is mission funded). Both lists hold call type
    ''' GUIDs as text.
    ''' </summary>
    Public Class CombinedAccountCallTypesLoader
        Inherits Unique.Utilities.BaseClass.DisposableBase

        Private m_args As Root.DAOCore.DAODataCommand.ArgsBaseDataCommand

        ''' <summary>
        ''' These are the same list instances for the object's whole life: each load clears and
        ''' refills them, so a caller holding a list sees the latest account's call types.
        ''' </summary>
        Public ReadOnly Property LstExcludedCallTypes As New List(Of String)
        Public ReadOnly Property LstReimbursableCallTypes As New List(Of String)

        Public Sub New(e As Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
            m_args = e
        End Sub

        Public Sub LoadExcludedTypeLists(p_billingAccountGuid As Guid)
            LstExcludedCallTypes.Clear()
            LstReimbursableCallTypes.Clear()

            Dim schExclude As New BillingAccountExcludeCallTypes
            Using excludedLoader As New AccountExcludedBillingReportCallTypeLoader(m_args)
                For Each row As DataRow In excludedLoader.LoadTable(p_billingAccountGuid).Rows
                    ' A row with Exclude_From_Bill false is skipped, so a call type is listed only
                    ' when the account excludes it.
                    If CBool(row(schExclude.Fn(BillingAccountExcludeCallTypes.Fields.Exclude_From_Bill))) Then
                        LstExcludedCallTypes.Add(row(schExclude.Fn(BillingAccountExcludeCallTypes.Fields.CallTypeGUID)).ToString)
                    End If
                Next
            End Using

            Dim schAccountType As New BillingAccountCallTypeReimbursableAssoc
            Dim schCallType As New UCE_CallTypes
            Using serviceLoader As New TypeOfServiceAllRecordLoader(m_args),
                  accountTypeLoader As New AccountReimbursableCallTypeLoader(m_args),
                  callTypeLoader As New CallTypeAllRecordLoader(m_args)

                ' Maps each call type to the account's own type of service. A row without a
                ' service is skipped, so that call type falls back to its own service, and a
                ' repeated call type keeps its last row.
                Dim accountServiceByCallType As New Dictionary(Of Guid, Guid)
                For Each row As DataRow In accountTypeLoader.LoadTable(p_billingAccountGuid).Rows
                    Dim serviceValue As Object = row(schAccountType.Fn(BillingAccountCallTypeReimbursableAssoc.Fields.TypeOfServiceGUID))
                    If serviceValue Is DBNull.Value Then Continue For
                    accountServiceByCallType(CType(row(schAccountType.Fn(BillingAccountCallTypeReimbursableAssoc.Fields.CallTypeGUID)), Guid)) = CType(serviceValue, Guid)
                Next

                Dim reimbursableServices As List(Of Guid) = serviceLoader.LstReimbursableTypes
                For Each row As DataRow In callTypeLoader.LoadTable().Rows
                    Dim callTypeGuid As Guid = CType(row(schCallType.Fn(UCE_CallTypes.Fields.GUID)), Guid)
                    Dim serviceGuid As Guid = Guid.Empty
                    ' The account's service takes precedence over the call type's, and with
                    ' neither, serviceGuid stays Guid.Empty. For example, a call type whose own
                    ' service is not reimbursable, but which the account maps to a reimbursable
                    ' service, is listed.
                    If Not accountServiceByCallType.TryGetValue(callTypeGuid, serviceGuid) Then
                        Dim serviceValue As Object = row(schCallType.Fn(UCE_CallTypes.Fields.TypeOfServiceGUID))
                        If serviceValue IsNot DBNull.Value Then serviceGuid = CType(serviceValue, Guid)
                    End If
                    If reimbursableServices.Contains(serviceGuid) Then LstReimbursableCallTypes.Add(callTypeGuid.ToString)
                Next
            End Using
        End Sub

        ''' <summary>
        ''' There is nothing to release: every loader is disposed inside LoadExcludedTypeLists, and
        ''' m_args is only passed on to them.
        ''' </summary>
        Protected Overrides Sub DoDispose()
        End Sub

    End Class

End Namespace
