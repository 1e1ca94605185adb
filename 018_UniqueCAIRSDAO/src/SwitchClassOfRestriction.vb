''' <summary>
''' Data access for a switch's classes of restriction on DAOBase, with all behaviour coming from
''' Settings: an actions object, the SwitchGUID parent link, sorting by class of restriction, and
''' one display name shared by forms and lists.
''' </summary>
Public Class SwitchClassOfRestriction : Inherits Unique.CAIRS.DAO.DAOBase

#Region "Constructors..."

    Public Sub New()
        MyBase.New(Settings)
    End Sub


#End Region

#Region "Settings..."

    Private Shared Function Settings() As DAOBaseHelper
        Dim result As New DAOBaseHelper(New Unique.CAIRS.Common.Actions.SwitchClassOfRestriction, "Switch Class of Restriction")
        result.PrimarySortField = Common.Schema.SwitchClassOfRestriction.Fields.Class_Of_Restriction.ToString
        result.ParentGuidFieldName = Common.Schema.SwitchClassOfRestriction.Fields.SwitchGUID.ToString
        result.SourceSchema = New Common.Schema.SwitchClassOfRestriction
        With result.Displays
            .InsertUpdate = "SwitchClassOfRestriction.InsertUpdate"
            .List = "SwitchClassOfRestriction.InsertUpdate"
        End With
        Return result
    End Function

#End Region

End Class
