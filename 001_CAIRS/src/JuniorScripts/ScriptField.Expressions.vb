Namespace JuniorScripts
    Partial Public Class ScriptField

        ''' <summary>
        ''' A script field is written &lt;&lt;mark name mark&gt;&gt; (as ScriptLine.GetFields and the trigger line
        ''' find them); the mark tells where its value comes from: $ a list from the database
        ''' (FieldType.Database), * a custom prompt of the feature code (FieldType.Custom, as the
        ''' script compiler's prompts), &amp; a value of the set's own record, e.g.
        ''' &lt;&lt;&amp;DirectoryLine.NumberPlanListingGUID&amp;&gt;&gt; (FieldType.Record). The "name" group is the
        ''' name between the marks.
        ''' </summary>
        Public Const NAMEEXPRESSION As String = "\<\<[\*\$&](?<name>[\s\w\.]+)[\*\$&]\>\>"
        Public Const DATABASEFIELDEXPRESSION As String = "\<\<\$[\s\w\.]+\$\>\>"
        Public Const CUSTOMFIELDEXPRESSION As String = "\<\<\*[\s\w\.]+\*\>\>"
        Public Const RECORDFIELDEXPRESSION As String = "\<\<&[\s\w\.]+&\>\>"

        ''' <summary>The text of the list entry that stands for the field's saved default value.</summary>
        Public Const DefaultValue As String = "(Default)"

        ''' <summary>The settings file the fields' saved default values are kept in (one value per field name).</summary>
        Private Const mc_defaultDecisionMakerFileName As String = "JuniorScriptDefaultValueSettings.bin"

    End Class
End Namespace
