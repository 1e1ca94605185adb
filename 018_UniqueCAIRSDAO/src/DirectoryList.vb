Public Class DirectoryList
    Inherits DAOBase

    Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper

        Dim base As New DAOBase.DAOBaseHelper(New Common.Actions.DirectoryList, "DirectoryList")

        ' Sorting uses the view's OrderBy1 column, then OrderBy2, rather than named display
        ' columns.
        base.PrimarySortField = CType(Common.Schema.View.DirectoryList.Fields.OrderBy1, Common.Schema.View.DirectoryList.Fields).ToString
        base.SecondarySortField = CType(Common.Schema.View.DirectoryList.Fields.OrderBy2, Common.Schema.View.DirectoryList.Fields).ToString

        base.SourceSchema = New Common.Schema.View.DirectoryList

        base.Displays.List = "DirectoryList.List"

        Return base
    End Function

End Class
