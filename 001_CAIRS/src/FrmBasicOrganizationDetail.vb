Imports Unique.CAIRS.Common

''' <summary>
''' The details of an organization, for the organization form.
''' </summary>
Public Class FrmBasicOrganizationDetail
    Inherits FrmGenericEditDetails

    Public Sub New()
        ' Built on the Organization actions, as the organization form, with no delete function handed in.
        MyBase.New(New Unique.CAIRS.Common.Actions.Organization, Nothing, True)
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Whether the organization may be moved in the organization tree (made a root, a child or a
    ''' peer): not before it is saved, since the move is saved with the record.
    ''' </summary>
    Public Function AllowChangePeerChildOrRoot() As Boolean
        If Me.IsNewRecord Then
            DisplayMessage.Show("Please save the new organization before changing its place in the organization tree.")
            Return False
        End If
        Return True
    End Function

End Class
