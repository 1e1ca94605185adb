Namespace Schema

    ''' <summary>
    ''' Names of the model state values a request carries, through ToString: GUID is the record asked
    ''' for, DataSet the data the server returns.
    ''' </summary>
    Public Enum ModelArg
        GUID
        DataSet
    End Enum

End Namespace
