Namespace Schema
''' <summary>
''' A database view: the fields it shows, its name, and the SELECT text that creates it.
''' </summary>
Public Interface IClsDatabaseView
    Inherits Unique.Utilities.IClsDataDefinition

    ReadOnly Property ViewFields() As Unique.Utilities.DBFieldCollection
    ReadOnly Property ViewName() As String
    ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Unique.Utilities.DBField.EnumDBType) As String

End Interface
End Namespace
