' Data access for office hunt groups on DAOBase, configured by an actions object plus display
' names and sorted by hunt group name. Deletion goes through the base class. A failure whose
' message contains "currently in use" is rethrown with a message telling the user to delete the
' group's members first, and the original is kept as the inner exception.
Imports Unique.Cairs
Imports Unique.Utilities
Imports Unique.Utilities.DAO

Public Class OfficeHuntGroup : Inherits Unique.CAIRS.DAO.DAOBase

#Region "Constructors..."

    Public Sub New()
        MyBase.New(Settings)
    End Sub


#End Region

#Region "Settings..."

    Private Shared Function Settings() As DAOBaseHelper
        Dim result As New DAOBaseHelper(New CAIRS.Common.Actions.OfficeHuntGroup, "Office Hunt Group")
        result.PrimarySortField = Common.Schema.OfficeHuntGroup.Fields.Office_Hunt_Name.ToString
        result.SourceSchema = New Common.Schema.OfficeHuntGroup
        With result.Displays
            .InsertUpdate = "OfficeHuntGroup.InsertUpdate"
            .List = "OfficeHuntGroup.List"
        End With
        Return result
    End Function

#End Region

#Region "Delete"

    Protected Overrides Sub DoDelete(ByVal p_ModelState As Unique.Utilities.ModelState)

        Try
            MyBase.DoDelete(p_ModelState)
        Catch ex As Exception
            If ex.Message.Contains("currently in use") Then
                Throw New Exception("The selected office hunt group contains members. You must delete these members before you can delete this group.", ex)
            Else
                Throw ex
            End If
        End Try

    End Sub

#End Region

End Class
