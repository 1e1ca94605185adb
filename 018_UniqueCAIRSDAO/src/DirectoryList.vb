''' <summary>
''' Builds a DAOBase over the DirectoryList view: a shared factory assembles the helper's action
''' set, schema, name sort and list display.
''' </summary>
Public Class DirectoryList
    Inherits DAOBase

    Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper

        Dim base As New DAOBase.DAOBaseHelper(New Common.Actions.DirectoryList, "DirectoryList")

        ' Sorting is by last name, then first name.
        base.PrimarySortField = Common.Schema.View.DirectoryList.Fields.Last_Name.ToString
        ' Enum ToString gives the member name, so the sort fields are the strings Last_Name and
        ' First_Name.
        base.SecondarySortField = Common.Schema.View.DirectoryList.Fields.First_Name.ToString

        base.SourceSchema = New Common.Schema.View.DirectoryList

        base.Displays.List = "DirectoryList.List"

        Return base
    End Function

End Class
