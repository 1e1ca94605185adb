''' <summary>
''' Configures DAOBase for customer code–TCO associations, using the TCO–customer-code association
''' schema as its source. The parent GUID field name comes from the list display, so both use the
''' same linking column.
''' </summary>
Public Class CustomerCodeTCOAssoc
    Inherits DAO.DAOBase

    Private Shared m_actionClass As Unique.CAIRS.Common.Actions.CustomerCodeTCOAssoc
    Public Sub New()
        MyBase.New(Settings)
    End Sub
    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        m_actionClass = New Unique.CAIRS.Common.Actions.CustomerCodeTCOAssoc()
        Dim h As New DAOBase.DAOBaseHelper(m_actionClass, "Customer Code TCO Assoc")
        Dim r As New Unique.CAIRS.Common.Display.Keys.CustomerCodeTCOAssoc.DisplayList

        h.ParentGuidFieldName = r.ParentGUIDFieldName
        h.SourceSchema = New Unique.CAIRS.Common.Schema.TCOCustomerCodeAssoc
        h.Displays.InsertUpdate = "CustomerCodeTCOAssoc.InsertUpdate"
        h.Displays.ListClass = r

        Return h
    End Function

End Class
