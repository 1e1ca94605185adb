''' <summary>
''' Configures DAOBase for the DirectoryUnofficial view, mirroring the official directory: one
''' helper carries the action object, source schema, sort order and list display name, and is passed
''' to the base constructor.
''' </summary>
Public Class DirectoryUnofficial
    Inherits DAOBase

    Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper

        Dim base As New DAOBase.DAOBaseHelper(New Common.Actions.DirectoryUnofficial, "DirectoryUnofficial")

        ' Entries are sorted by last name, then first name, as in the official directory.
        base.PrimarySortField = CType(Common.Schema.View.DirectoryUnofficial.Fields.Last_Name, Common.Schema.View.DirectoryUnofficial.Fields).ToString
        base.SecondarySortField = CType(Common.Schema.View.DirectoryUnofficial.Fields.First_Name, Common.Schema.View.DirectoryUnofficial.Fields).ToString

        base.SourceSchema = New Common.Schema.View.DirectoryUnofficial

        ' The display key follows the same view-name-dot-List pattern as the other two
        ' directories.
        base.Displays.List = "DirectoryUnofficial.List"

        Return base
    End Function

End Class
