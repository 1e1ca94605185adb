' Storage whose table layout comes from the IsolatedStorageLocalConnection schema. The base
' constructor loads the XML file and then calls AddDataTable, which adds that table only if it is
' not already present.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities

Public Class IsolatedStorageLocalConnection : Inherits Common.IsolatedStorage

    Protected Overrides Sub AddDataTable()
        Dim p_isconn As Common.Schema.IsolatedStorageLocalConnection = New Common.Schema.IsolatedStorageLocalConnection
        AddDataTable(Common.Schema.Helpers.Utility.GetDataTableFromSchema(p_isconn, True, False))
    End Sub


    Public Sub New(ByVal p_strFilePath As String)
        MyBase.New(p_strFilePath)
    End Sub

End Class
