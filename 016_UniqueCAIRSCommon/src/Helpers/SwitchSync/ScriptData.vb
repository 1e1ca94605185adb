' Holds the three datasets for a switch script and builds a working copy from them. Call Merge
' first, then pass its result to ApplyDefaultValues, which fills the Value column of the parameter
' table in place.
Namespace Helpers.SwitchSync
    Public Class ScriptData

        Public Property DsScriptMain As DataSet
        Public Property DsSwitchParam As DataSet
        Public Property DsDefaultValues As DataSet

        ''' <summary>
        ''' Copy is needed because a DataTable can belong to only one DataSet; adding the original
        ''' tables would throw, and edits would otherwise reach the source datasets.
        ''' </summary>
        Public Function Merge() As DataSet
            Dim dsMerged As DataSet = New DataSet()
            dsMerged.Tables.Add(DsScriptMain.Tables("SwitchScriptMain").Copy())
            dsMerged.Tables.Add(DsSwitchParam.Tables("SwitchScriptParameter").Copy())
            Return dsMerged
        End Function

        Public Sub ApplyDefaultValues(ByVal dsMerged As DataSet, ByVal singleSetSyncNumber As String)
            For Each dr As DataRow In dsMerged.Tables("SwitchScriptParameter").Rows
                ' A non-empty single-set number is written to the first parameter row only, and
                ' the loop then exits, so no defaults are applied at all.
                If String.IsNullOrEmpty(singleSetSyncNumber) = False Then
                    dr("Value") = singleSetSyncNumber
                    Exit For
                End If
                Dim paramName As String = CStr(dr(Schema.SwitchScriptParameter.Fields.Parameter_Name.ToString()))
                ' Precedence per row is the parameter's own DefaultValue first, then the first
                ' matching entry in DsDefaultValues. For example, DefaultValue 5 and an entry of 7
                ' for the same name leave 7.
                If dr(Schema.SwitchScriptParameter.Fields.DefaultValue.ToString()) IsNot DBNull.Value Then _
                    dr("Value") = dr(Schema.SwitchScriptParameter.Fields.DefaultValue.ToString())
                ' go through all the rows in the default value dataset and apply the value
                ' that matches what we are working with
                For Each valRow As DataRow In Me.DsDefaultValues.Tables(0).Rows
                    If valRow(Schema.SwitchSyncScriptArgs.Fields.Script_Parameter_Name.ToString()).ToString = paramName Then
                        dr("Value") = valRow(Schema.SwitchSyncScriptArgs.Fields.Default_Value.ToString)
                        Exit For
                    End If
                Next
            Next
        End Sub

    End Class

End Namespace
