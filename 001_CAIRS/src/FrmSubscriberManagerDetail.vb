' Edit detail for a TCOMain record, shown as "Telephone Control Officer". The base manager-detail
' form is built with the TCOMain action and three model-state names, used for non-TCO subscribers,
' the assigned managers and their update. This class supplies the headings and the link written
' into each newly assigned row.
Imports Unique.CoreBase
Imports Unique.Utilities
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema

Public Class FrmSubscriberManagerDetail
    Inherits FrmGenericEditManagerDetail

    Public Sub New()

        ' The three state names select the available list, the assigned list and the update used
        ' by the base form.
        MyBase.New(New Unique.CAIRS.Common.Actions.TCOMain(), "Subscribers.LIST.NonTCO", "TCOMain.LIST.Managers", "TCOMain.UPDATE.Managers")
        InitializeComponent()

    End Sub

    Protected Overrides ReadOnly Property NameOfData() As String
        Get
            Return "Telephone Control Officer"
        End Get
    End Property

    Protected Overrides Sub AfterListRowAdded(ByVal drNew As System.Data.DataRow)
        MyBase.AfterListRowAdded(drNew)

        Dim mySchema As New SubscriberManagerAssocList()
        ' After the base setup runs, each added association row gets the current record's GUID in
        ' its TCOIdentityGUID column, tying the row to this TCO group rather than to a resource
        ' manager group.
        drNew(mySchema.FnAdditional(SubscriberManagerAssocList.AdditionalFields.TCOIdentityGUID)) = Me.GuidFieldValue
    End Sub

    Protected Overrides ReadOnly Property HeadingForAssignedList() As String

        Get
            Return "Subscribers In This TCO Group"
        End Get
    End Property

    Protected Overrides ReadOnly Property HeadingForAvailableList() As String

        Get
            Return "Available Subscribers"
        End Get
    End Property

End Class
