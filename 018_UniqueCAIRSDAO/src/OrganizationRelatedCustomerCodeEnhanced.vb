' Configures data access for customer codes related to an organization, reading and writing the
' customer-code/organization association schema. It uses a dedicated list display, and that
' display's own parent GUID field name also becomes the helper's parent filter.
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Actions

Public Class OrganizationRelatedCustomerCodeEnhanced
    Inherits DAOBase
    Private Shared m_actionClass As Actions.OrganizationRelatedCustomerCodeEnhanced

#Region " Constructor "
    Public Sub New()
        MyBase.New(Settings)
    End Sub
#End Region

#Region " Settings "
    Private Shared Function Settings() As DAOBaseHelper
        ' The shared field is overwritten with a new action instance each time an object of this
        ' class is constructed.
        m_actionClass = New Actions.OrganizationRelatedCustomerCodeEnhanced()
        Dim DAOBaseHelper As New DAOBaseHelper(m_actionClass, "Organization Related Customer Code")

        Dim displayList As New Display.Keys.OrganizationRelatedCustomerCodeEnhanced.DisplayList()
        DAOBaseHelper.ParentGuidFieldName = displayList.ParentGUIDFieldName

        DAOBaseHelper.SourceSchema = New Schema.CustomerCodeOrganizationAssoc()
        DAOBaseHelper.Displays.InsertUpdate = "OrganizationRelatedCustomerCodeEnhanced.InsertUpdate"
        DAOBaseHelper.Displays.ListClass = displayList

        Return DAOBaseHelper
    End Function
#End Region

End Class
