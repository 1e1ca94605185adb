''' <summary>
''' Configures DAOBase for customer code–organization associations, using the association schema as
''' its source. The parent GUID field name is taken from the list display, so the helper and the
''' list agree on which column links a row to its parent.
''' </summary>
Public Class CustomerCodeRelatedOrganization
    Inherits DAO.DAOBase

    Private Shared m_actionClass As Unique.CAIRS.Common.Actions.CustomerCodeRelatedOrganization
    Public Sub New()
        MyBase.New(Settings)
    End Sub
    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        m_actionClass = New Unique.CAIRS.Common.Actions.CustomerCodeRelatedOrganization()
        Dim h As New DAOBase.DAOBaseHelper(m_actionClass, "Customer Code Related Organization")
        Dim r As New Unique.CAIRS.Common.Display.Keys.CustomerCodeRelatedOrganization.DisplayList

        h.ParentGuidFieldName = r.ParentGUIDFieldName
        h.SourceSchema = New Unique.CAIRS.Common.Schema.CustomerCodeOrganizationAssoc
        h.Displays.InsertUpdate = "CustomerCodeRelatedOrganization.InsertUpdate"
        h.Displays.ListClass = r

        Return h
    End Function

End Class
