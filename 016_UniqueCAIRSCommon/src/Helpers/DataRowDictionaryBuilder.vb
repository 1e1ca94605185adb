' Indexes a table's rows by the Guid held in a given column so rows can be looked up by key.
Imports Unique.CAIRS.Common.Schema

Namespace Helpers

    Public Class DataRowDictionaryBuilder

        Public Shared Function CreateDictionary(ByVal dtData As DataTable, ByVal posGuid As Integer) As Dictionary(Of Guid, DataRow)
            Dim retDictionary As New Dictionary(Of Guid, DataRow)
            For Each drItem As DataRow In dtData.Rows
                Dim wkGuid As Guid = DirectCast(drItem(posGuid), Guid)
                ' Dictionary.Add throws on a duplicate key and DirectCast throws on DBNull, so
                ' each row needs a distinct, non-null Guid.
                retDictionary.Add(wkGuid, drItem)
            Next

            Return retDictionary
        End Function


    End Class

End Namespace
