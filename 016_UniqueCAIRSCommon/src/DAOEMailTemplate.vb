' Stores e-mail templates as DTOBasic rows keyed by their Event name and seeds the predefined
' ones. EmailTemplate binds one template name to a DAO manager. CreateTemplate inserts a new row
' under that name, DTO lazily loads the matching row and keeps it, and UpdateTemplate rewrites the
' variables text of a row it is handed. StandardTemplates composes subject and body text holding
' underscore-delimited placeholders such as _AppUrl_ and pairs it with a comma-separated list
' describing those placeholders. It passes both to the caller's EmailTemplate, so the stored row
' takes that instance's name.
Imports Unique.DTO.Table
Imports Unique.DTO.Table.EmailTemplate
Imports Unique.Utilities
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.DTO

Public Class DAOEMailTemplate

	''' <summary>
	''' Handle on one named template; every database call it makes goes through the manager given at
	''' construction.
	''' </summary>
	Public Class EmailTemplate

#Region "Properties & Constructors"

		''' <summary>
		''' Written to the Event column on insert and used as the lookup key when loading.
		''' </summary>
		Private _templateName As String
		Private m_daoManager As IDAOManager

        ''' <summary>
        ''' Chains to the two-argument constructor with a general DAO manager obtained from
        ''' DAOFactory.
        ''' </summary>
        Public Sub New(ByVal templateName As String)
            MyClass.New(templateName, DAOFactory.CreateGeneralDAOManager(Nothing))
        End Sub

        Public Sub New(ByVal templateName As String, daoManager As IDAOManager)
            _templateName = templateName
            m_daoManager = daoManager
        End Sub

		''' <summary>
		''' Builds a DTO with a fresh GUID and Event set to this instance's template name, inserts
		''' it, and returns Me so the predefined-template methods can hand back the same handle. No
		''' check for an existing row with that Event is made, so calling it twice stores two rows,
		''' and the DTO cache is left untouched.
		''' </summary>
		Public Function CreateTemplate(ByVal subject As String, ByVal body As String, ByVal variables As String, ByVal enabled As Boolean) As EmailTemplate
			Dim emailTemplateDTO As New DTOBasic
			emailTemplateDTO.GUID = Guid.NewGuid
			emailTemplateDTO.Event = _templateName
			emailTemplateDTO.Subject = subject
			emailTemplateDTO.Body = body
			emailTemplateDTO.Variables = variables
			emailTemplateDTO.Enabled = enabled

            ' The Using block disposes the command as soon as the insert returns, whether or not
            ' it throws.
            Using insert As DAODataCommand.StandardInsert(Of DTOBasic) = New DAODataCommand.StandardInsert(Of DTOBasic)(m_daoManager)
                insert.Insert(emailTemplateDTO)
            End Using

			Return Me
		End Function

		''' <summary>
		''' Overwrites Variables on the caller's DTO object, then writes that object back. Which row
		''' is updated follows from the DTO passed in; this instance's template name plays no part.
		''' </summary>
		Public Sub UpdateTemplate(ByVal emailTemplateDTO As DTOBasic, ByVal variables As String)
			emailTemplateDTO.Variables = variables
			'update email template
            Using updateCommand As DAODataCommand.StandardUpdate(Of DTOBasic) = New DAODataCommand.StandardUpdate(Of DTOBasic)(m_daoManager)
                updateCommand.Update(emailTemplateDTO)
            End Using
        End Sub


		''' <summary>
		''' Cache for the DTO property; it stays Nothing until a load returns a row.
		''' </summary>
		Private _emailTemplate As DTOBasic = Nothing

		''' <summary>
		''' Loads on the first read and afterwards returns the cached row without querying. If the
		''' load leaves the cache Nothing, every later read queries again, so a row inserted after
		''' an empty read is picked up. A cached row is not refreshed by CreateTemplate or
		''' UpdateTemplate.
		''' </summary>
		Public ReadOnly Property DTO As DTOBasic
			Get
				Dim argBaseQueryInfo As DAODataCommand.ArgsBaseQueryInfo = DAODataCommand.ArgsBaseQueryInfo.NewWithLists()
				' Matches rows whose Event column equals the template name; the criteria are built
				' on each read but only used when nothing is cached.
				argBaseQueryInfo.SearchGroup.AddItemToSearch(New Search.Item("Event", "=", _templateName, DbType.String, "", Search.SimpleSqlFunctionType.None))

				If _emailTemplate Is Nothing Then
                    Using loadByCriteria As DAODataCommand.StandardLoadByCriteria(Of DTOBasic) = New DAODataCommand.StandardLoadByCriteria(Of DTOBasic)(m_daoManager, argBaseQueryInfo)
                        ' Only the first matching row is kept, so with duplicate Event rows the
                        ' cached one is whichever TryLoadFirst yields.
                        _emailTemplate = loadByCriteria.TryLoadFirst
                    End Using
                End If

				Return _emailTemplate
			End Get
		End Property

#End Region

	End Class

	''' <summary>
	''' Factory methods for the built-in templates; each inserts an enabled template through the
	''' EmailTemplate it receives and returns that same instance.
	''' </summary>
	Public Class StandardTemplates

#Region "Predefined Email Templates"

		''' <summary>
		''' Body lines are separated with vbCrLf, and tokens like _AppUrl_ are stored literally, not
		''' filled in here.
		''' </summary>
		Public Function NewWorkOrderToUserForm(ByVal emailTemplate As EmailTemplate) As EmailTemplate
			Dim subject As String = "New Work Order from Portal"
			Dim body As String = "Hello, " & vbCrLf
			body &= "A new work order has been added through the portal." & vbCrLf & vbCrLf
			body &= "You can view the work order by clicking here: _AppUrl_"
            Dim emailVars As String = StandardFormVariables()

			Return emailTemplate.CreateTemplate(subject, body, emailVars, True)
		End Function

		Public Function WorkCenterChangeUserNotificationForm(ByVal emailTemplate As EmailTemplate) As EmailTemplate
			Dim subject As String = "Work Center Change Notification"
			Dim body As String = "Hello, " & vbCrLf
			body &= "A work order has been moved into the _WorkCenterName_ work center." & vbCrLf & vbCrLf
			body &= "You can view the work order by clicking here: _AppUrl_"
            Dim emailVars As String = StandardFormVariables()

			Return emailTemplate.CreateTemplate(subject, body, emailVars, True)
		End Function

		Public Function SubscriberWorkOrderStatusUpdateForm(ByVal emailTemplate As EmailTemplate) As EmailTemplate
			' The same _OrderStatus_ token appears in both the subject and the body.
			Dim subject As String = "Work Order _OrderStatus_"
			Dim body As String = "Hello _SubscriberFirstName_ _SubscriberLastName_," & vbCrLf
			body &= "Your work order status has changed it is now _OrderStatus_." & vbCrLf
			body &= "_UpdateReason_" & vbCrLf
			body &= "_WebUrl_"
            Dim emailVars As String = SubscriberUpdateFormVariables()

            Return emailTemplate.CreateTemplate(subject, body, emailVars, True)
		End Function

		Public Function WorkOrderAssignedToAUserNotificationForm(ByVal emailTemplate As EmailTemplate) As EmailTemplate
			Dim subject As String = "Work Order Assigned to You"
			Dim body As String = "Hello _UserFirstName_ _UserLastName_," & vbCrLf
			body &= "A work order has been assigned to you." & vbCrLf
			body &= "It is in the _WorkCenterName_ work center and is _OrderStatus_." & vbCrLf & vbCrLf
			body &= "_UserNotes_" & vbCrLf & vbCrLf
			body &= "You can view the work order by clicking here: _AppUrl_"
            Dim emailVars As String = UserFormVariables()

			Return emailTemplate.CreateTemplate(subject, body, emailVars, True)
		End Function

		Public Function ApprovedWorkOrderToSubscriberForm(ByVal emailTemplate As EmailTemplate) As EmailTemplate
			Dim subject As String = "Work Order Approved"
			Dim body As String = "Hello, _SubscriberFirstName_ _SubscriberLastName_" & vbCrLf
			body &= "Your work order has been approved and is now in process in cairs." & vbCrLf & vbCrLf
			body &= "_AppUrl_"
            Dim emailVars As String = SubscriberFormVariables()

            Return emailTemplate.CreateTemplate(subject, body, emailVars, True)
		End Function

		''' <summary>
		''' approval_status is written into the stored subject and body at creation rather than left
		''' as a placeholder. Passing "Denied" stores the subject "Work Order Denied" and the line
		''' "Your work order has been Denied.".
		''' </summary>
		Public Function RejectedWorkOrderToSubscriberForm(ByVal emailTemplate As EmailTemplate, ByVal approval_status As String) As EmailTemplate
			Dim subject As String = String.Format("Work Order {0}", approval_status)
			Dim body As String = "Hello, _SubscriberFirstName_ _SubscriberLastName_" & vbCrLf
			body &= String.Format("Your work order has been {0}.", approval_status) & vbCrLf & vbCrLf
			body &= "Resource Notes: _ResourceNotes_" & vbCrLf
			body &= "Request Notes: _RequestNotes_" & vbCrLf
			body &= "Package Name: _PackageName_" & vbCrLf
			body &= "Component Number: _ComponentNumber_" & vbCrLf
			body &= "Open Date: _OpenDate_" & vbCrLf
			body &= "Attachments: _Attachments_" & vbCrLf & vbCrLf
			body &= "_WebUrl_"
            Dim emailVars As String = RejectionEmailFormVariables()

            Return emailTemplate.CreateTemplate(subject, body, emailVars, True)
		End Function

		''' <summary>
		''' Unlike the other bodies, this one ends after the attachments line with no link token.
		''' </summary>
		Public Function PendingRequestsForTcosForm(ByVal emailTemplate As EmailTemplate) As EmailTemplate
			Dim subject As String = "Pending Work Orders"
			Dim body As String = "Hello," & vbCrLf
			body &= "A work order has come in that needs your attention." & vbCrLf & vbCrLf
			body &= "Request Notes: _RequestNotes_" & vbCrLf
			body &= "Package Name: _PackageName_" & vbCrLf
			body &= "Component Number: _ComponentNumber_" & vbCrLf
			body &= "Open Date: _OpenDate_" & vbCrLf
			body &= "Attachments: _Attachments_" & vbCrLf & vbCrLf
            Dim emailVars As String = PendingRequestsVariables()

            Return emailTemplate.CreateTemplate(subject, body, emailVars, True)
		End Function

		Public Function NewPortalUserAuthorizedForm(ByVal emailTemplate As EmailTemplate) As EmailTemplate
			Dim subject As String = "Portal Registration Authorized"
			Dim body As String = "Hello, _SubscriberFirstName_ _SubscriberLastName_" & vbCrLf
			body &= "Your Subscriber Portal account has been authorized." & vbCrLf & vbCrLf
			body &= "User Name: _UserName_" & vbCrLf
			body &= "Certificate User Name: _CertificateUserName_" & vbCrLf
			body &= "Telephone Control Officer Group: _TCOGroup_" & vbCrLf
            Dim emailVars As String = NewPortalUserVariables()

            Return emailTemplate.CreateTemplate(subject, body, emailVars, True)
		End Function

#End Region

#Region "Email Variables for documentation purposes"

        ''' <summary>
        ''' Each variables method returns entries of the form "_Token_ (description)" joined by
        ''' commas and stored in the template's Variables field. Some descriptions themselves
        ''' contain commas.
        ''' </summary>
        Public Function StandardFormVariables() As String
            Dim variables As String = "_AppUrl_ (The application link that will open a work order in cairs),"
            variables &= "_OpenDate_ (The date the work order was opened),"
            variables &= "_OrderNumber_ (The work order number),"
            variables &= "_OrderStatus_ (The current work order status),"
            variables &= "_WorkCenterName_ (The current work center)"
            Return variables
        End Function

		''' <summary>
		''' Uses _WebUrl_ for the portal link where the standard list uses _AppUrl_, and adds the
		''' subscriber name and _UpdateReason_ tokens.
		''' </summary>
		Public Function SubscriberUpdateFormVariables() As String
			Dim variables As String = "_WebUrl_ (The subscriber portal link that will open a work order in the browser),"
			variables &= "_OpenDate_ (The date the work order was opened),"
			variables &= "_OrderNumber_ (The work order number),"
			variables &= "_OrderStatus_ (The current work order status),"
			variables &= "_WorkCenterName_ (The current work center),"
			variables &= "_SubscriberFirstName_ (The subscribers first name),"
			variables &= "_SubscriberLastName_ (The subscribers last name),"
			variables &= "_UpdateReason_ (The reason why the work order is updated, added by the work order clerk)"
			Return variables
		End Function

		''' <summary>
		''' Same tokens as the update list minus _UpdateReason_, except the link token is _AppUrl_
		''' described as the portal link.
		''' </summary>
		Public Function SubscriberFormVariables() As String
			Dim variables As String = "_AppUrl_ (The subscriber portal link that will open a work order in the browser),"
			variables &= "_OpenDate_ (The date the work order was opened),"
			variables &= "_OrderNumber_ (The work order number),"
			variables &= "_OrderStatus_ (The current work order status),"
			variables &= "_WorkCenterName_ (The current work center),"
			variables &= "_SubscriberFirstName_ (The subscribers first name),"
			variables &= "_SubscriberLastName_ (The subscribers last name)"
			Return variables
		End Function

		Public Function UserFormVariables() As String
			Dim variables As String = "_AppUrl_ (The application link that will open a work order in cairs),"
			variables &= "_OpenDate_ (The date the work order was opened),"
			variables &= "_UserNotes_ (The notes added by the cairs user when sending the work order),"
			variables &= "_OrderNumber_ (The work order number),"
			variables &= "_OrderStatus_ (The current work order status),"
			variables &= "_WorkCenterName_ (The current work center),"
			variables &= "_UserFirstName_ (The users first name),"
			variables &= "_UserLastName_ (The users last name)"
			Return variables
		End Function

		''' <summary>
		''' Shares the order-detail tokens with PendingRequestsVariables and adds the portal link,
		''' resource notes and subscriber name.
		''' </summary>
		Public Function RejectionEmailFormVariables() As String
			Dim variables As String = "_WebUrl_ (The subscriber portal link that will open a work order in the browser),"
			variables &= "_GeneralOrderNumber_ (The general order number),"
			variables &= "_ResourceNotes_ (Resource Notes),"
			variables &= "_RequestNotes_ (Request Notes),"
			variables &= "_PackageName_ (Package Name),"
			variables &= "_ComponentNumber_ (Component Number.),"
			variables &= "_OpenDate_ (Date the general order was created),"
			variables &= "_Attachments_ (Files attached to the order),"
			variables &= "_SubscriberFirstName_ (The subscribers first name),"
			variables &= "_SubscriberLastName_ (The subscribers last name)"
			Return variables
		End Function

		Public Function PendingRequestsVariables() As String
			Dim variables As String = "_GeneralOrderNumber_ (The general order number),"
			variables &= "_RequestNotes_ (Request Notes),"
			variables &= "_PackageName_ (Package Name),"
			variables &= "_ComponentNumber_ (Component Number.),"
			variables &= "_OpenDate_ (Date the general order was created),"
			variables &= "_Attachments_ (Files attached to the order)"
			Return variables
		End Function

		Public Function NewPortalUserVariables() As String
			Dim variables As String = "_TCOGroup_ (The Telephone Control Officer Group the user was placed in),"
			variables &= "_UserName_ (The subscribers username),"
			variables &= "_CertificateUserName_ (The subscribers certificate username),"
			variables &= "_SubscriberFirstName_ (The subscribers first name),"
			variables &= "_SubscriberLastName_ (The subscribers last name)"
			Return variables
		End Function

#End Region

    End Class

End Class
