' Checks how DBMessage turns an error code into an exception. DataProviderNotImplemented throws
' NotImplementedException and other codes a plain Exception. Each message is the code's text,
' ending in a space, followed by any custom text.
Imports JALREREN.DL

Public Class DBMessageTests

    <Fact>
    Public Sub UnimplementedProviderThrowsNotImplemented()
        Dim ex = Assert.Throws(Of NotImplementedException)(Sub() DBMessage.ThrowError(DBMessage.EnumDBMsg.DataProviderNotImplemented))
        Assert.Equal("The requested data provider is not implemented ", ex.Message)
    End Sub

    <Fact>
    Public Sub OtherErrorsThrowPlainExceptionWithCustomTextAppended()
        Dim ex = Assert.Throws(Of Exception)(Sub() DBMessage.ThrowError(DBMessage.EnumDBMsg.MethodNotImplementedForThisDataProvider))
        Assert.Equal("This Method is not implemented for this data provider ", ex.Message)
        Assert.Equal("The requested data provider is not implemented X", DBMessage.ErrorMsg(DBMessage.EnumDBMsg.DataProviderNotImplemented, "X"))
    End Sub

End Class
