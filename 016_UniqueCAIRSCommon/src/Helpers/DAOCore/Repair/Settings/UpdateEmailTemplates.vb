' Makes sure a fixed set of email templates exists and that each one carries the current set of
' variables. Every RunRepair overload leads to EmailTemplate.DoWork, which builds a private
' worker, and that worker passes each event name to InsertUpdateEmailTemplate. That method loads
' the template by its event name. If none is stored, it builds the template from the matching
' StandardTemplates form; if one exists, it keeps it and calls UpdateTemplate with that event's
' variable set. GetEmailTemplate is a separate read path that returns either the stored template
' or one built from the default form. Event names must match the Select Case literals exactly, and
' a name that matches nothing is silently ignored.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities.BaseClass.Progress
Imports Unique.Utilities

Namespace Helpers.DAOCore.Repair.Settings
    Public Class UpdateEmailTemplates
        Implements Base.IDatabaseRepair

        ''' <summary>
        ''' Set once by a constructor and passed on to every template load and update, so all
        ''' repairs run through the same DAO manager.
        ''' </summary>
        Private m_daoManager As IDAOManager

        Private ReadOnly Property DAOManager As IDAOManager
            Get
                Return m_daoManager
            End Get
        End Property

        ''' <summary>
        ''' Uses the DAO manager the caller supplies, so the repair works against the caller's data
        ''' access context.
        ''' </summary>
        Public Sub New(p_daoManager As IDAOManager)
            m_daoManager = p_daoManager
        End Sub

        ''' <summary>
        ''' With no manager given, a general DAO manager is taken from DAOFactory.
        ''' </summary>
        Public Sub New()
            m_daoManager = DAOFactory.CreateGeneralDAOManager()
        End Sub

        ''' <summary>
        ''' The interface entry point. The model state is not used, and only the progress sink is
        ''' passed on.
        ''' </summary>
        Public Sub RunRepair(p_modelState As ModelState, p_progress As IProgressMessage) Implements Base.IDatabaseRepair.RunRepair
            RunRepair(p_progress)
        End Sub

        ''' <summary>
        ''' p_progress is dereferenced before any work starts, so it must not be Nothing. Callers
        ''' without a progress sink should use the parameterless overload.
        ''' </summary>
        Public Sub RunRepair(p_progress As IProgressMessage)
            p_progress.UpdateProgressMessage("Updating email templates.")
            RunRepair()
        End Sub

        Public Sub RunRepair()
            EmailTemplate.DoWork(m_daoManager)
        End Sub

        ''' <summary>
        ''' The constructor is private, so the only way to get an instance is through DoWork, which
        ''' holds the manager for InsertUpdateTemplates.
        ''' </summary>
        Public Class EmailTemplate
            Private m_daoManager As IDAOManager

            Private Sub New(daoManager As IDAOManager)
                m_daoManager = daoManager
            End Sub

            Public Shared Sub DoWork(daoManager As IDAOManager)
                Dim emailTemplateRepair As New EmailTemplate(daoManager)

                emailTemplateRepair.InsertUpdateTemplates()
            End Sub

            ''' <summary>
            ''' Each call stands alone, so one template's state does not affect another's.
            ''' "Cancelled Work Order Email to User" is not in this list; its cases below run only
            ''' when a caller passes that name straight to InsertUpdateEmailTemplate or
            ''' GetEmailTemplate.
            ''' </summary>
            Private Sub InsertUpdateTemplates()
                InsertUpdateEmailTemplate("New Work Order Email Notification to User", m_daoManager)
                InsertUpdateEmailTemplate("Work Center Notification To Users", m_daoManager)
                InsertUpdateEmailTemplate("Subscriber Work Order Status Update (Open, close, etc)", m_daoManager)
                InsertUpdateEmailTemplate("Work Order is Assigned to a user", m_daoManager)
                InsertUpdateEmailTemplate("Approved Work Order Email to User", m_daoManager)
                InsertUpdateEmailTemplate("Rejected Work Order Email to User", m_daoManager)
                InsertUpdateEmailTemplate("Pending Requests email for TCOs", m_daoManager)
                InsertUpdateEmailTemplate("New Portal User Authorized Email", m_daoManager)
            End Sub

            ''' <summary>
            ''' Loads the template for eventName through daoManager, then either creates it from a
            ''' default form or refreshes its variables. The branch depends only on whether a stored
            ''' DTO was found.
            ''' </summary>
            Public Shared Sub InsertUpdateEmailTemplate(eventName As String, daoManager As IDAOManager)
                Dim mailTemplate As New DAOEMailTemplate.EmailTemplate(eventName, daoManager)
                Dim defaultTemplate As New DAOEMailTemplate.StandardTemplates

                ' A DTO of Nothing means no stored template has this event name. The form methods
                ' fill in mailTemplate, and Call throws away whatever they return.
                If mailTemplate.DTO Is Nothing Then
                    Select Case eventName
                        Case "New Work Order Email Notification to User"
                            Call defaultTemplate.NewWorkOrderToUserForm(mailTemplate)

                        Case "Work Center Notification To Users"
                            Call defaultTemplate.WorkCenterChangeUserNotificationForm(mailTemplate)

                        Case "Subscriber Work Order Status Update (Open, close, etc)"
                            Call defaultTemplate.SubscriberWorkOrderStatusUpdateForm(mailTemplate)

                        Case "Work Order is Assigned to a user"
                            Call defaultTemplate.WorkOrderAssignedToAUserNotificationForm(mailTemplate)

                        Case "Approved Work Order Email to User"
                            Call defaultTemplate.ApprovedWorkOrderToSubscriberForm(mailTemplate)

                        Case "Rejected Work Order Email to User"
                            ' The Rejected and Cancelled events share one form method and differ
                            ' only in the approval status text passed in.
                            Call defaultTemplate.RejectedWorkOrderToSubscriberForm(mailTemplate, WorkProjectRMApproval.ApprovalStatus.Rejected.ToString)

                        Case "Cancelled Work Order Email to User"
                            Call defaultTemplate.RejectedWorkOrderToSubscriberForm(mailTemplate, WorkProjectRMApproval.ApprovalStatus.Cancelled.ToString)

                        Case "Pending Requests email for TCOs"
                            Call defaultTemplate.PendingRequestsForTcosForm(mailTemplate)

                        Case "New Portal User Authorized Email"
                            Call defaultTemplate.NewPortalUserAuthorizedForm(mailTemplate)

                    End Select
                Else
                    ' For an existing template, the stored DTO is passed back together with a
                    ' fresh variable list. Several events share a list: the first two both use
                    ' StandardFormVariables, and Rejected and Cancelled both use
                    ' RejectionEmailFormVariables.
                    Select Case eventName
                        Case "New Work Order Email Notification to User"
                            Call mailTemplate.UpdateTemplate(mailTemplate.DTO, defaultTemplate.StandardFormVariables())

                        Case "Work Center Notification To Users"
                            Call mailTemplate.UpdateTemplate(mailTemplate.DTO, defaultTemplate.StandardFormVariables())

                        Case "Subscriber Work Order Status Update (Open, close, etc)"
                            Call mailTemplate.UpdateTemplate(mailTemplate.DTO, defaultTemplate.SubscriberUpdateFormVariables())

                        Case "Work Order is Assigned to a user"
                            Call mailTemplate.UpdateTemplate(mailTemplate.DTO, defaultTemplate.UserFormVariables())

                        Case "Approved Work Order Email to User"
                            Call mailTemplate.UpdateTemplate(mailTemplate.DTO, defaultTemplate.SubscriberFormVariables())

                        Case "Rejected Work Order Email to User"
                            Call mailTemplate.UpdateTemplate(mailTemplate.DTO, defaultTemplate.RejectionEmailFormVariables)

                        Case "Cancelled Work Order Email to User"
                            Call mailTemplate.UpdateTemplate(mailTemplate.DTO, defaultTemplate.RejectionEmailFormVariables)

                        Case "Pending Requests email for TCOs"
                            Call mailTemplate.UpdateTemplate(mailTemplate.DTO, defaultTemplate.PendingRequestsVariables)

                        Case "New Portal User Authorized Email"
                            Call mailTemplate.UpdateTemplate(mailTemplate.DTO, defaultTemplate.NewPortalUserVariables)

                    End Select
                End If
            End Sub

            ''' <summary>
            ''' Loads through the single-argument EmailTemplate constructor, with no DAO manager
            ''' passed in. Unlike InsertUpdateEmailTemplate, this keeps the object each form method
            ''' returns. If no template is stored and the name matches no case, the loaded object is
            ''' returned with its DTO still Nothing.
            ''' </summary>
            Public Shared Function GetEmailTemplate(eventName As String) As DAOEMailTemplate.EmailTemplate
                Dim mailTemplate As New DAOEMailTemplate.EmailTemplate(eventName)
                Dim defaultTemplate As New DAOEMailTemplate.StandardTemplates

                If mailTemplate.DTO Is Nothing Then
                    Select Case eventName
                        Case "New Work Order Email Notification to User"
                            mailTemplate = defaultTemplate.NewWorkOrderToUserForm(mailTemplate)

                        Case "Work Center Notification To Users"
                            mailTemplate = defaultTemplate.WorkCenterChangeUserNotificationForm(mailTemplate)

                        Case "Subscriber Work Order Status Update (Open, close, etc)"
                            mailTemplate = defaultTemplate.SubscriberWorkOrderStatusUpdateForm(mailTemplate)

                        Case "Work Order is Assigned to a user"
                            mailTemplate = defaultTemplate.WorkOrderAssignedToAUserNotificationForm(mailTemplate)

                        Case "Approved Work Order Email to User"
                            mailTemplate = defaultTemplate.ApprovedWorkOrderToSubscriberForm(mailTemplate)

                        Case "Rejected Work Order Email to User"
                            mailTemplate = defaultTemplate.RejectedWorkOrderToSubscriberForm(mailTemplate, WorkProjectRMApproval.ApprovalStatus.Rejected.ToString)

                        Case "Cancelled Work Order Email to User"
                            mailTemplate = defaultTemplate.RejectedWorkOrderToSubscriberForm(mailTemplate, WorkProjectRMApproval.ApprovalStatus.Cancelled.ToString)

                        Case "Pending Requests email for TCOs"
                            mailTemplate = defaultTemplate.PendingRequestsForTcosForm(mailTemplate)

                        Case "New Portal User Authorized Email"
                            mailTemplate = defaultTemplate.NewPortalUserAuthorizedForm(mailTemplate)

                    End Select
                End If

                Return mailTemplate
            End Function

        End Class
    End Class
End Namespace
