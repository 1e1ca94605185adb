Imports Unique.CAIRS.Common
Imports Unique.CAIRS.DAO

Namespace Global.Unique.Framework.ClassicBilling.LatePayment.Data
    ''' <summary>
    ''' Walks the overdue accounts through the late-payment actions (LatePaymentActions.ManageOverdueAccounts):
    ''' late-payment management is in use when actions are defined; each account of the view
    ''' AccountOverdueBalance gets the step its days past due call for (notices, work order, history).
    ''' </summary>
    Public Class ManageOverDueAccounts
        Implements IDisposable

        Private m_actions As New LatePaymentActions
        Private m_docLatePayment As New Document.LatePayment
        Private m_dtLateActions As DataTable

        Public Sub New()
            m_actions.m_UserPrivs = Privileges.CurrentCAIRSPrivileges()
        End Sub

        ''' <summary>True when late-payment actions are defined (read ordered by days past due).</summary>
        Public ReadOnly Property UsingLatePaymentManagement As Boolean
            Get
                If m_dtLateActions Is Nothing Then
                    Dim schLates As New Schema.LatePaymentActions
                    m_dtLateActions = m_actions.DoSelectWithoutDisplay(schLates.TableName, , "ORDER BY " & schLates.Fn(Schema.LatePaymentActions.Fields.Days_Past_Due))
                End If
                Return Unique.Utilities.ADOMod.IsDataTableWithRows(m_dtLateActions)
            End Get
        End Property

        ''' <summary>The accounts of the view AccountOverdueBalance.</summary>
        Public Function LoadAllAccounts() As IEnumerable(Of Unique.DTO.View.AccountOverdueBalance.DTOBasic)
            Return CoreBase.Root.DAOCore.DAODataCommand.CommonQuery(Of Unique.DTO.View.AccountOverdueBalance.DTOBasic).List()
        End Function

        ''' <summary>Takes the late-payment step due for one account.</summary>
        Public Sub ProcessAccount(ByVal p_account As Unique.DTO.View.AccountOverdueBalance.DTOBasic)
            Dim schAccountOverdue As Schema.View.AccountOverdueBalance = m_docLatePayment.FieldAccount.SchAccount
            Dim dt As DataTable = m_actions.DoSelectWithoutDisplay(schAccountOverdue.ViewName, New Unique.Utilities.Search.Item(schAccountOverdue.Fn(Schema.View.AccountDaysPastDue.Fields.GUID), "=", p_account.GUID, DbType.Guid))
            If Not Unique.Utilities.ADOMod.IsDataTableWithRows(dt) Then
                Exit Sub
            End If
            m_actions.ManageOverdueAccounts_ProcessAccount(dt.Rows(0), m_dtLateActions, m_docLatePayment, Nothing)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            m_dtLateActions = Nothing
        End Sub
    End Class
End Namespace
