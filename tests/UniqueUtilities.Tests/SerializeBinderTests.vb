' Round-trips objects through Serialize.SerializeBinary and DeserializeBinary with an
' AllowedTypesBinder that admits only DataTable, checking that a permitted table reads back intact
' and that another type is refused.
Imports System.Runtime.Serialization

''' <summary>Serialize.DeserializeBinary with an AllowedTypesBinder, as the switch sync settings file is imported.</summary>
Public Class SerializeBinderTests

    <Fact>
    Public Sub AnExportedSettingsTableReadsBack()
        Dim table As New DataTable("SwitchSyncFieldAssociation")
        table.Columns.Add("InternalColumnName", GetType(String))
        table.Columns.Add("DefaultValue", GetType(String))
        table.Rows.Add("Card_Type", "18")
        Dim s As New Serialize()

        Dim read = DirectCast(s.DeserializeBinary(s.SerializeBinary(table), New AllowedTypesBinder(GetType(DataTable))), DataTable)

        Assert.Equal("18", read.Rows(0)("DefaultValue"))
    End Sub

    <Fact>
    Public Sub AFileHoldingAnotherTypeIsRefused()
        Dim s As New Serialize()
        ' A Hashtable is not among the binder's allowed types, so reading it back must throw.
        Dim bytes = s.SerializeBinary(New Hashtable From {{"Card_Type", "18"}})

        Assert.Throws(Of SerializationException)(Function() s.DeserializeBinary(bytes, New AllowedTypesBinder(GetType(DataTable))))
    End Sub

End Class
