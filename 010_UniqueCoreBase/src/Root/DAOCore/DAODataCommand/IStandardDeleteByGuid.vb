' Contract for deleting one record identified by a Guid, returning an Integer result.
Namespace Root.DAOCore.DAODataCommand

    Public Interface IStandardDeleteByGuid
        Function Delete(recordGuid As System.Guid) As Integer
    End Interface

End Namespace
