Public Class JuniorScriptFeatureCodeTests

    <Fact>
    Public Sub UnmatchedTriggerLeavesOutItsSectionUpToEnd()
        Dim script As String = String.Join(vbCrLf, "SET <<*Port*>>", "::TRIGGER: <<*Line Type*>>='ISDN'", "::CODE: ISDN <<*Port*>>", "::CODE: B CHANNEL <<*Channel*>>", "::END", "::CODE: DONE")
        Dim features As New DataTable
        features.Columns.Add("Feature_Name")
        features.Columns.Add("Add_Feature_Code")
        features.Columns.Add("Delete_Feature_Code")
        features.Rows.Add("Line", script, "")
        Dim featureList As New DataSet
        featureList.Tables.Add("SwitchFeatureCodeCustomField").Columns.Add("Decision_Field_Name")
        Dim errors As New Specialized.StringCollection

        Using compiler As New JuniorScriptCompiler()
            ' The grid stand-in shows no DataSet relation as child rows, so Initialize's last step,
            ' hiding the features without prompts, cannot hide the bound row; the prompts are loaded by then.
            Try
                compiler.Initialize(features, featureList, False, errors)
            Catch ex As InvalidOperationException When ex.Message.Contains("currency manager's position")
            End Try
            Assert.Empty(errors)
            Dim prompts As DataTable = CType(compiler.UltraGrid.DataSource, DataSet).Tables("Feature0")
            prompts.Select("[Field Name]='Port'")(0)("Value") = "7"
            prompts.Select("[Field Name]='Line Type'")(0)("Value") = "POTS"
            Assert.Equal(vbVerticalTab & "SET 7 DONE", compiler.GetFeatureCode())
        End Using
    End Sub

End Class
