' Edit detail for a resource manager group. The base detail form is built with a ResourceManager
' action and three model-state names, used for the available subscribers, the assigned managers
' and their update. This class supplies the display name, the two list headings, and the group
' link written into each newly assigned row.
Imports Unique.CoreBase
Imports Unique.Utilities
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema

Partial Public Class FrmResourceManagerDetail
    Inherits FrmGenericEditManagerDetail

    Public Sub New()
        MyBase.New(New ResourceManager(), "Subscribers.LIST.NonRM", "ResourceManager.LIST.Managers", "ResourceManager.UPDATE.Managers")

        InitializeComponent()

    End Sub

    Protected Overrides ReadOnly Property NameOfData() As String
        Get
            Return "resource manager"
        End Get
    End Property

    Protected Overrides Sub AfterListRowAdded(ByVal drNew As System.Data.DataRow)
        MyBase.AfterListRowAdded(drNew)

        Dim mySchema As New SubscriberManagerAssocList()
        ' After the base setup runs, each added association row gets the GUID of the group being
        ' edited in its ResourceManagerIdentityGUID column, so the row points at this group.
        drNew(mySchema.FnAdditional(SubscriberManagerAssocList.AdditionalFields.ResourceManagerIdentityGUID)) = Me.GuidFieldValue
    End Sub

    Protected Overrides ReadOnly Property HeadingForAssignedList() As String

        Get
            Return "Subscribers In This Group"
        End Get
    End Property

    Protected Overrides ReadOnly Property HeadingForAvailableList() As String

        Get
            Return "Available Subscribers"
        End Get
    End Property

End Class
