' Declares the Switch action keys and exposes them through four framework interfaces: the basic
' record keys, a summary-list key, and site-association keys plus a lazily created schema.
' GetAllActions merges the basic actions and the site-association actions for this instance. Then,
' only when includeSubActions is True, it adds ten further Switch keys one by one. The constants
' under 'Switch.LIST.' and 'Switch.DELETE.' extend the basic LIST and DELETE keys with a suffix.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities

Namespace Actions
	Public Class Switch 
		Implements IActionClass, IActionBasic
		Implements IActionSiteAssociation
		Implements IActionSummaryList

		Public Const ClassName As String = "Switch"

		Public Const Insert As String = "Switch.INSERT"
		Public Const InsertBegin As String = "Switch.INSERT.BEGIN"
		Public Const Update As String = "Switch.UPDATE"
		Public Const Delete As String = "Switch.DELETE"
		Public Const List As String = "Switch.LIST"
		Public Const [Select] As String = "Switch.SELECT"
		''' <summary>
		''' ListSummary is both the value of IActionSummaryList.ListSummaryKey and one of the
		''' sub-actions added in GetAllActions, so changing its value changes both.
		''' </summary>
		Public Const ListSummary As String = "Switch.LIST.Summary"

		''' <summary>
		''' The site-association keys do not follow the upper-case 'Switch.OPERATION' pattern of the
		''' basic keys. SelectSiteAssociationKey and UpdateSiteAssociationKey return them.
		''' </summary>
		Public Const SelectSiteAssoc As String = "Switch.SelectSiteAssoc"
        Public Const UpdateSiteAssoc As String = "Switch.UpdateSiteAssoc"
        ''' <summary>
        ''' Holds the site-association schema once SiteAssociationSchema first creates it, and stays
        ''' Nothing until that property is read.
        ''' </summary>
        Private m_schSiteAssoc As Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema

        ''' <summary>
        ''' Each of these sub-action keys is registered in GetAllActions only when includeSubActions
        ''' is True. A new constant here is listed nowhere unless a matching AddActionToHashTable
        ''' call is added as well.
        ''' </summary>
        Public Const PickList As String = "Switch.LIST.DropDown"
        Public Const SwitchTypeList As String = "Switch.LIST.SwitchType"
        Public Const DPSwitchList As String = "Switch.LIST.DialPlanSwitchAssoc"
        Public Const GetMySwitchType As String = "Switch.LIST.GetMySwitchType"
		Public Const ListBySite As String = "Switch.LIST.BYSITE"
		Public Const ListSiteAndSwitch As String = "Switch.LIST.ListSiteAndSwitch"
		Public Const ListMonitor As String = "Switch.LIST.Monitor"
		Public Const ClearMonitor As String = "Switch.DELETE.ClearMonitor"
		Public Const SimpleList As String = "Switch.LIST.Simple"

#Region "IActionClass Members"

		Public ReadOnly Property DeleteKey() As System.String Implements IActionBasic.DeleteKey
			Get
				Return Delete
			End Get
		End Property

		Public ReadOnly Property InsertBeginKey() As System.String Implements IActionBasic.InsertBeginKey
			Get
				Return InsertBegin
			End Get
		End Property

		Public ReadOnly Property InsertKey() As System.String Implements IActionBasic.InsertKey
			Get
				Return Insert
			End Get
		End Property

		Public ReadOnly Property ListKey() As System.String Implements IActionBasic.ListKey
			Get
				Return List
			End Get
		End Property

		Public ReadOnly Property SelectKey() As System.String Implements IActionBasic.SelectKey
			Get
				Return [Select]
			End Get
		End Property

		Public ReadOnly Property UpdateKey() As System.String Implements IActionBasic.UpdateKey
			Get
				Return Update
			End Get
		End Property

		Public ReadOnly Property ListSummaryKey() As System.String Implements IActionSummaryList.ListSummaryKey
			Get
				Return ListSummary
			End Get
		End Property

		Public ReadOnly Property SiteAssociationSchema() As Schema.Interfaces.IClsSiteAssociationSchema Implements IActionSiteAssociation.SiteAssociationSchema
			Get
				' The schema is created on the first read and cached, so every later read returns
				' the same SwitchSiteAssoc.SchemaName instance for this Switch object.
				If m_schSiteAssoc Is Nothing Then
                    m_schSiteAssoc = New Unique.DTO.Table.SwitchSiteAssoc.SchemaName
                End If
                Return m_schSiteAssoc
            End Get
		End Property

		Public ReadOnly Property SelectSiteAssociationKey() As System.String Implements IActionSiteAssociation.SelectSiteAssociationKey
			Get
				Return SelectSiteAssoc
			End Get
		End Property

		Public ReadOnly Property UpdateSiteAssociationKey() As System.String Implements IActionSiteAssociation.UpdateSiteAssociationKey
			Get
				Return UpdateSiteAssoc
			End Get
		End Property

#End Region

#Region "IActionClass Members"

		Public ReadOnly Property ActionGroupName() As System.String Implements Unique.CoreBase.ActionBase.IActionClass.ActionGroupName
			Get
				' Uses the runtime type name, which is 'Switch' for this class.
				Return StringManip.FormatVariableNameForDisplay(Me.[GetType]().Name)
			End Get
		End Property

		Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
			Dim hstActions As New Hashtable

			AddBasicActionsToHashTable(hstActions, Me, includeSubActions)
            ' Passes this instance, which implements IActionSiteAssociation, after the basic
            ' actions are in the table, so the site-association entries come from the keys and
            ' schema declared above.
            AddSiteAssocActionsToHashTable(hstActions, Me)

#Region " Sub-Actions"

            ' All ten sub-actions are registered with the same three Execute arguments. A new one
            ' meant to behave like its siblings should pass the same three.
            If includeSubActions Then
                AddActionToHashTable(hstActions, PickList, Execute.AllowOnClient, Execute.AllowOnServer, Execute.ForceAllow)
                AddActionToHashTable(hstActions, SwitchTypeList, Execute.AllowOnClient, Execute.AllowOnServer, Execute.ForceAllow)
                AddActionToHashTable(hstActions, DPSwitchList, Execute.AllowOnClient, Execute.AllowOnServer, Execute.ForceAllow)
                AddActionToHashTable(hstActions, GetMySwitchType, Execute.AllowOnClient, Execute.AllowOnServer, Execute.ForceAllow)
                AddActionToHashTable(hstActions, ListBySite, Execute.AllowOnClient, Execute.AllowOnServer, Execute.ForceAllow)
                AddActionToHashTable(hstActions, ListSiteAndSwitch, Execute.AllowOnClient, Execute.AllowOnServer, Execute.ForceAllow)
                AddActionToHashTable(hstActions, ListSummary, Execute.AllowOnClient, Execute.AllowOnServer, Execute.ForceAllow)
                AddActionToHashTable(hstActions, ListMonitor, Execute.AllowOnClient, Execute.AllowOnServer, Execute.ForceAllow)
                AddActionToHashTable(hstActions, ClearMonitor, Execute.AllowOnClient, Execute.AllowOnServer, Execute.ForceAllow)
                AddActionToHashTable(hstActions, SimpleList, Execute.AllowOnClient, Execute.AllowOnServer, Execute.ForceAllow)
            End If

#End Region

			Return hstActions
		End Function

#End Region

    End Class
End Namespace
