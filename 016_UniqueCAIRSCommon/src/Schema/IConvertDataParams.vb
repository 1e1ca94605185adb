Namespace Schema
''' <summary>
''' Passed to IClsConvertData.RunConversion for each conversion, bringing the connection, the old
''' version and progress reporting.
''' </summary>
Public Interface IConvertDataParams
    ReadOnly Property DBConnection() As System.Data.SqlClient.SqlConnection
    ReadOnly Property OldDatabaseVersion() As String
    ReadOnly Property ConnectionStringSQL() As String
    ReadOnly Property Progress() As Unique.Utilities.BaseClass.Progress.IProgressMessage

    ' The instance is used to store updates during the conversion. The updates
    ' perform in one transaction space and all rollback if one conversion fails.
    ' After this, the next conversions should be aware of changes that have been made.
    Property MetadataStorageSerialized() As String

End Interface

End Namespace
