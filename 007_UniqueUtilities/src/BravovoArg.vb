''' <summary>
''' Names of the model-state keys the data layer reads and fills (018 ActiveCalls); each key is the
''' member's own name, as ModelState.Key_DataSet and Key_GUID are.
''' </summary>
Public NotInheritable Class BravovoArg
    Public Const GUID As String = ModelState.Key_GUID
    Public Const DataSet As String = ModelState.Key_DataSet
    Public Const LoadOnDemand_StartRecordNumber As String = "LoadOnDemand_StartRecordNumber"
    Public Const LoadOnDemand_BlockSizeOverwrite As String = "LoadOnDemand_BlockSizeOverwrite"
    Public Const AccountType As String = "AccountType"
End Class
