''' <summary>
''' Wires DAOBase to the DirectoryOfficial view through one helper that bundles its action object,
''' source schema, last-then-first-name sort and list display key, built fresh on each construction.
''' </summary>
Public Class DirectoryOfficial
    Inherits DAOBase

    Sub New()
        ' Settings is Shared because a MyBase.New argument cannot touch instance members of an
        ' object not yet constructed.
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper

        Dim base As New DAOBase.DAOBaseHelper(New Common.Actions.DirectoryOfficial, "DirectoryOfficial")

        ' Entries are sorted by last name, then first name.
        base.PrimarySortField = CType(Common.Schema.View.DirectoryOfficial.Fields.Last_Name, Common.Schema.View.DirectoryOfficial.Fields).ToString
        base.SecondarySortField = CType(Common.Schema.View.DirectoryOfficial.Fields.First_Name, Common.Schema.View.DirectoryOfficial.Fields).ToString

        base.SourceSchema = New Common.Schema.View.DirectoryOfficial

        base.Displays.List = "DirectoryOfficial.List"

        Return base
    End Function

End Class
