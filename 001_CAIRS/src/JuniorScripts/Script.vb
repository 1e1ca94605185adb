Imports System.Text.RegularExpressions
Imports Unique.Utilities

Namespace JuniorScripts

    ''' <summary>
    ''' The junior script of one switch feature: the feature's add or delete code text
    ''' (Add_Feature_Code / Delete_Feature_Code of the feature row) read as ScriptLines, with a
    ''' ScriptField for every distinct &lt;&lt;mark name mark&gt;&gt; in it. A "::TRIGGER: &lt;&lt;field&gt;&gt;='option'"
    ''' line opens a block, closed by the next "::END" line, that counts only while the field's value
    ''' meets the condition; fields used only inside blocks that do not count are hidden. Notes are
    ''' never part of the code.
    ''' </summary>
    Public Class Script

        Private ReadOnly m_codeGuid As Guid
        Private ReadOnly m_name As String
        Private ReadOnly m_lines As New List(Of ScriptLine)
        Private ReadOnly m_fields As New List(Of ScriptField)

        ''' <summary>Raised when a field's value changed which fields are visible.</summary>
        Public Event VisibleFieldsChanged As EventHandler

        ''' <param name="feature">The feature row (SwitchFeaturesDetailed or a feature key template row).</param>
        ''' <param name="featureGuidColumn">The column of the row that holds the feature code's GUID.</param>
        Public Sub New(ByVal feature As DataRow, ByVal btnNumber As Integer, ByVal btnType As Unique.DTO.Table.SetTypeButton.ButtonType, ByVal confSet As ConfiguredSetDevice, ByVal scriptType As ScriptType, ByVal switchGuid As Guid, Optional ByVal featureGuidColumn As String = "GUID")
            m_codeGuid = GuidHelper.ObjectToGuid(feature(featureGuidColumn))
            m_name = ColumnText(feature, Unique.CAIRS.Common.Schema.View.SwitchFeaturesDetailed.Fields.Feature_Name.ToString)

            Dim codeColumn As String = If(scriptType = ScriptType.Delete,
                                          Unique.CAIRS.Common.Schema.View.SwitchFeaturesDetailed.Fields.Delete_Feature_Code.ToString,
                                          Unique.CAIRS.Common.Schema.View.SwitchFeaturesDetailed.Fields.Add_Feature_Code.ToString)
            Dim text As String = ColumnText(feature, codeColumn)

            ' Lines, with each trigger pointed at the END that closes it (innermost first).
            Dim openTriggers As New Stack(Of ScriptLine)
            Dim lineTexts As String() = Regex.Split(text, "\r?\n")
            For i As Integer = 0 To lineTexts.Length - 1
                Dim line As New ScriptLine(i, lineTexts(i))
                m_lines.Add(line)
                If line.Type = LineType.Trigger Then
                    line.EndTriggerLineNumber = lineTexts.Length
                    openTriggers.Push(line)
                ElseIf line.Type = LineType.End AndAlso openTriggers.Count > 0 Then
                    openTriggers.Pop().EndTriggerLineNumber = i
                End If
            Next

            ' One field per placeholder, shared by every line that names it.
            Dim customFieldData As DataSet = LoadCustomFieldData(m_codeGuid)
            For Each line As ScriptLine In m_lines
                If line.Type <> LineType.Code AndAlso line.Type <> LineType.Trigger Then Continue For
                For Each placeholder As String In line.GetFields()
                    Dim field As ScriptField = FindField(placeholder)
                    If field Is Nothing Then
                        field = New ScriptField(line.LineNumber, placeholder, m_codeGuid, confSet, btnNumber, btnType, customFieldData, switchGuid)
                        AddHandler field.ValueChanged, AddressOf Field_ValueChanged
                        m_fields.Add(field)
                    ElseIf Not field.LineNumber.Contains(line.LineNumber) Then
                        field.LineNumber.Add(line.LineNumber)
                    End If
                Next
            Next

            UpdateTriggers()
        End Sub

        ''' <summary>The GUID of the feature code the script belongs to.</summary>
        Public ReadOnly Property CodeGuid As Guid
            Get
                Return m_codeGuid
            End Get
        End Property

        ''' <summary>The feature's name.</summary>
        Public ReadOnly Property Name As String
            Get
                Return m_name
            End Get
        End Property

        ''' <summary>The prompts of the script, in the order they first appear.</summary>
        Public ReadOnly Property Fields As List(Of ScriptField)
            Get
                Return m_fields
            End Get
        End Property

        ''' <summary>
        ''' The code of the script with every field replaced by its value: each code line that counts
        ''' (outside the trigger blocks that do not) preceded by a vertical tab, as the switch takes a
        ''' feature's commands. With fkmFeatures, the feature's text as a feature key shows it instead:
        ''' the values of its prompts (record fields left out), separated by spaces.
        ''' </summary>
        Public Function GetCompiledCode(ByVal fkmFeatures As Boolean) As String
            If fkmFeatures Then
                Return String.Join(" ", m_fields.Where(Function(f) f.Type <> FieldType.Record AndAlso f.Visible).Select(Function(f) f.Value).ToArray())
            End If

            Dim sb As New System.Text.StringBuilder
            Dim i As Integer = 0
            While i < m_lines.Count
                Dim line As ScriptLine = m_lines(i)
                Select Case line.Type
                    Case LineType.Trigger
                        ' A block that does not count is passed over up to its END.
                        If Not line.SelectedTrigger Then i = line.EndTriggerLineNumber
                    Case LineType.Code
                        sb.Append(vbVerticalTab)
                        sb.Append(FillFields(line.Text))
                End Select
                i += 1
            End While
            Return sb.ToString()
        End Function

        ''' <summary>Saves the value of every prompt as the prompt's default.</summary>
        Public Sub SaveDefaultValues()
            For Each field As ScriptField In m_fields
                field.SaveCurrentValueAsDefault()
            Next
        End Sub

        Private Function FillFields(ByVal text As String) As String
            For Each field As ScriptField In m_fields
                text = text.Replace(field.LongName, field.Value)
            Next
            Return text
        End Function

        Private Function FindField(ByVal placeholder As String) As ScriptField
            For Each field As ScriptField In m_fields
                If field.LongName = placeholder Then Return field
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Marks each trigger as counting or not from its field's current value, then shows the
        ''' fields named on a line that counts and hides the others. True when a field's visibility
        ''' changed.
        ''' </summary>
        Private Function UpdateTriggers() As Boolean
            For Each line As ScriptLine In m_lines
                If line.Type <> LineType.Trigger Then Continue For
                Dim placeholders As String() = line.GetFields()
                Dim field As ScriptField = If(placeholders.Length > 0, FindField(placeholders(0)), Nothing)
                line.SelectedTrigger = field IsNot Nothing AndAlso line.Equals(field.Value)
            Next

            ' Lines inside a block that does not count (the trigger line itself always counts).
            Dim hiddenLines As New HashSet(Of Integer)
            For Each line As ScriptLine In m_lines
                If line.Type = LineType.Trigger AndAlso Not line.SelectedTrigger Then
                    For n As Integer = line.LineNumber + 1 To line.EndTriggerLineNumber - 1
                        hiddenLines.Add(n)
                    Next
                End If
            Next

            Dim changed As Boolean = False
            For Each field As ScriptField In m_fields
                Dim visible As Boolean = field.LineNumber.Any(Function(n) Not hiddenLines.Contains(n))
                If field.Visible <> visible Then
                    field.Visible = visible
                    changed = True
                End If
            Next
            Return changed
        End Function

        Private Sub Field_ValueChanged(ByVal sender As Object, ByVal e As ScriptFieldChangedEventArgs)
            If UpdateTriggers() Then RaiseEvent VisibleFieldsChanged(Me, EventArgs.Empty)
        End Sub

        Private Shared Function ColumnText(ByVal row As DataRow, ByVal columnName As String) As String
            If Not row.Table.Columns.Contains(columnName) Then Return String.Empty
            Return Convert.ToString(row(columnName))
        End Function

        ''' <summary>
        ''' The custom prompts of the feature code with their lists (SwitchFeatureCodeCustomField and
        ''' its list rows, related as "FieldToList"). When the server returns none, an empty
        ''' SwitchFeatureCodeCustomField table stands in, so every custom prompt is free text.
        ''' </summary>
        Private Shared Function LoadCustomFieldData(ByVal codeGuid As Guid) As DataSet
            Dim ms As New ModelState("SwitchFeatureCodeCustomFldList.LIST.RelatedFeaturesByCode")
            ms.HashTable("GUID") = codeGuid
            WinController.TransferControl(ms)
            Dim ds As DataSet = TryCast(ms.HashTable("DataSet"), DataSet)
            If ds Is Nothing Then ds = New DataSet
            If Not ds.Tables.Contains("SwitchFeatureCodeCustomField") Then
                Dim table As DataTable = ds.Tables.Add("SwitchFeatureCodeCustomField")
                table.Columns.Add(Unique.CAIRS.Common.Schema.SwitchFeatureCodeCustomField.Fields.CustomFieldName.ToString, GetType(String))
                table.Columns.Add(Unique.CAIRS.Common.Schema.SwitchFeatureCodeCustomField.Fields.ForcedList.ToString, GetType(Boolean))
            End If
            Return ds
        End Function

    End Class

End Namespace
