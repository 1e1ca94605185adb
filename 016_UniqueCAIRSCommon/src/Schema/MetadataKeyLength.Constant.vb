' The column size of a metadata key, which SystemMetadataMain, ChartDetailByUser and
' MetadataStatistics give their MetadataKey columns. The tables that point at
' SystemMetadataMain.MetadataKey (SystemMetadataProfileAssoc, SystemMetadataUserAssoc,
' SystemMetadataLastRunDate) size theirs 150.
Namespace Schema
    Public Module MetadataKeyLengthModule
        Public Const MetadataKeyLength As Integer = 150
    End Module
End Namespace
