' Data access for switch cards on DAOBase, set up entirely through Settings: cards are tied to
' their switch by SwitchGUID and sorted by name.
Imports Unique.Cairs
Imports Unique.Utilities
Imports Unique.Utilities.DAO

Public Class SwitchCard : Inherits Unique.CAIRS.DAO.DAOBase

#Region "Constructors..."

    Public Sub New()
        MyBase.New(Settings)
    End Sub


#End Region

#Region "Settings..."

    ''' <summary>
    ''' Both the list and insert-update display names are SwitchCard.InsertUpdate, and no
    ''' InsertBeginKey is set, unlike the member classes.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        Dim result As New DAOBaseHelper("Switch Card", DAOBaseHelper.Options.None)
        result.PrimarySortField = Common.Schema.SwitchCard.Fields.Name.ToString
        result.ParentGuidFieldName = Common.Schema.SwitchCard.Fields.SwitchGUID.ToString
        result.SourceSchema = New Common.Schema.SwitchCard
        With result.Actions
            .SelectKey = "SwitchCard.SELECT"
            .InsertKey = "SwitchCard.INSERT"
            .DeleteKey = "SwitchCard.DELETE"
            .UpdateKey = "SwitchCard.UPDATE"
            .ListKey = "SwitchCard.LIST"
        End With
        With result.Displays
            .InsertUpdate = "SwitchCard.InsertUpdate"
            .List = "SwitchCard.InsertUpdate"
        End With
        Return result
    End Function

#End Region

End Class
