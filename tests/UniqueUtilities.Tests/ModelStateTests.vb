''' <summary>
''' Checks ModelState copying and serialization. DeepCopy gives a separate object with the same key,
''' table values and child states. ShallowCopy gets its own table that holds the same value objects.
''' Serialize reads back a state written with or without compression. ConversionTests checks that
''' the ConvHelper Try methods return a default instead of throwing.
''' </summary>
Public Class ModelStateTests
    <Fact>
    Public Sub DeepCopyCarriesKeyHashAndChildrenThroughSerialization()
        Dim ms As New ModelState("Maintenance.VersionList")
        ms.HashTable("Count") = 3
        ms.ModelList().Add(New ModelState("Child"))
        Dim copy = ms.DeepCopy()
        Assert.NotSame(ms, copy)
        Assert.Equal("Maintenance.VersionList", copy.ActionKey)
        Assert.Equal(3, copy.HashTable("Count"))
        Assert.Equal("Child", copy.GetInternalModelStateByActionKey("Child").ActionKey)
    End Sub

    <Fact>
    Public Sub ShallowCopySharesValuesButNotTheTable()
        Dim ms As New ModelState("A")
        Dim shared1 As New Object()
        ms.HashTable("x") = shared1
        Dim copy = ms.ShallowCopy()
        copy.HashTable("y") = 1
        Assert.Same(shared1, copy.HashTable("x"))
        ' The key added to the copy's table does not appear in the original's, so only the values,
        ' not the table, are shared.
        Assert.False(ms.HashTable.ContainsKey("y"))
    End Sub

    <Fact>
    Public Sub SerializedModelStateReadsBackCompressedOrPlain()
        Dim s As New Serialize()
        Dim ms As New ModelState("K")
        Assert.Equal("K", s.DeserializeModelState(s.SerializeModelState(ms, True)).ActionKey)
        Assert.Equal("K", s.DeserializeModelState(s.SerializeModelState(ms, False)).ActionKey)
    End Sub
End Class

Public Class ConversionTests
    <Fact>
    Public Sub TryConversionsGiveDefaultInsteadOfThrowing()
        ' DBNull with no default given comes back as Nothing rather than False.
        Assert.Null(ConvHelper.TryBoolean(DBNull.Value))
        Assert.True(ConvHelper.TryBoolean("true", False))
        Assert.Equal(7D, ConvHelper.TryDecimal("abc", 7D))
    End Sub
End Class
