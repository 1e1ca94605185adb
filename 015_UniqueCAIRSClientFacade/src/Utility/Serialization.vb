Imports Unique.Utilities

Namespace Utility
    ''' <summary>
    ''' Prepares a model state for the trip to the web service.
    ''' </summary>
    Public NotInheritable Class Serialization

        Private Sub New()
        End Sub

        ''' <summary>
        ''' DateTime columns in UnspecifiedLocal mode are written with the sender's UTC offset and
        ''' shifted to the receiver's time zone when read back. They are set to Unspecified, so the
        ''' dates and times reach the server as the user entered them. This covers every DataSet and
        ''' DataTable in the HashTable of the model and of its nested models.
        ''' </summary>
        Public Shared Sub FixDateTimeSerialization(p_modelState As ModelState)
            If p_modelState Is Nothing Then Exit Sub

            For Each value As Object In p_modelState.HashTable.Values
                If TypeOf value Is DataSet Then
                    For Each dt As DataTable In DirectCast(value, DataSet).Tables
                        FixDateTimeColumns(dt)
                    Next
                ElseIf TypeOf value Is DataTable Then
                    FixDateTimeColumns(DirectCast(value, DataTable))
                End If
            Next

            If p_modelState.HasModelList() Then
                For Each child As ModelState In p_modelState.ModelList
                    FixDateTimeSerialization(child)
                Next
            End If
        End Sub

        Private Shared Sub FixDateTimeColumns(dt As DataTable)
            For Each dc As DataColumn In dt.Columns
                ' Only a switch between UnspecifiedLocal and Unspecified is allowed once a table
                ' holds rows.
                If dc.DataType Is GetType(DateTime) AndAlso dc.DateTimeMode = DataSetDateTime.UnspecifiedLocal Then
                    dc.DateTimeMode = DataSetDateTime.Unspecified
                End If
            Next
        End Sub

    End Class
End Namespace
