' Builds an editable prompt grid from feature-code scripts and then compiles the filled-in scripts
' into one command string. Initialize makes one FeatureMain row per selected feature and one child
' prompt table per feature, linked on ValueKEY and bound to UltraGrid1. Prompts are the <<*Name*>>
' placeholders in the script lines. TriggerPromptSet handles each prompt table's ColumnChanged
' event: it walks the script from the feature's stored CodeLine, adds prompts for CODE lines and
' tests TRIGGER sections against the entered value. GetFeatureCode re-walks the same lines,
' substitutes the entered values and keeps only sections whose triggers match, so Initialize must
' run before it.
Imports System.Text.RegularExpressions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Unique.Utilities

Public Class JuniorScriptCompiler

    ''' <summary>
    ''' Script markers: a line that begins with :: followed by TRIGGER: or END opens or closes a
    ''' conditional section, while CODE: and NOTE: mark code and note lines. Prefix and Code are
    ''' also removed from the compiled output by GetFeatureCode.
    ''' </summary>
    Private Const Prefix As String = "::"
    Private Const Trigger As String = "TRIGGER:"
    Private Const EndTrigger As String = "END"
    Private Const Code As String = "CODE:"
    Private Const Note As String = "NOTE:"
    Private Const FROMDATABASE As String = "$"
    Private Const FROMRECORD As String = "&"
    Private Const FROMCUSTOMFIELD As String = "*"

    ''' <summary>
    ''' Set from the selectedFeatures argument of Initialize.
    ''' </summary>
    Private m_features As DataTable
    ''' <summary>
    ''' The grid's data: table 0 is FeatureMain, and each feature n adds a Feature{n} prompt table
    ''' joined to it by relation Relate{n} on ValueKEY.
    ''' </summary>
    Private m_featureGrid As DataSet
    ''' <summary>
    ''' Caller-supplied lists; its SwitchFeatureCodeCustomField table and FieldToList relation
    ''' supply the drop-down choices for prompts.
    ''' </summary>
    Private m_featureList As DataSet
    ''' <summary>
    ''' Keyed by feature index; each value is a ListDictionary that maps a trigger prompt's field
    ''' name to the script line index of its TRIGGER line.
    ''' </summary>
    Private m_triggers As Collections.Specialized.HybridDictionary
    Private m_deleteFeatures As Boolean
    ''' <summary>
    ''' Name of the FeatureMain column whose script drives prompt loading, chosen from the delete
    ''' flag in Initialize.
    ''' </summary>
    Private m_featCodeToLookup As String
    ''' <summary>
    ''' Kinds returned by GetLineType; Empty also covers ordinary lines that carry no marker.
    ''' </summary>
    Private Enum LineType
        Empty
        Trigger
        EndTrigger
        Code
        Note
    End Enum
#Region "Create the Grid"

    ''' <summary>
    ''' ValueKEY is the feature's position in the selected table, the two script columns hold the
    ''' add and delete code, and CodeLine stores the script index where TriggerPromptSet resumes
    ''' scanning that feature.
    ''' </summary>
    Private Sub AddMainFeatureTableToDataSet()
        Dim FeatureNameTB As New DataTable("FeatureMain")

        With FeatureNameTB
            .Columns.Add("ValueKEY", GetType(Integer))
            .Columns.Add("Feature Name")
            .Columns.Add(SwitchFeaturesDetailed.Fields.Add_Feature_Code.ToString)
            .Columns.Add(SwitchFeaturesDetailed.Fields.Delete_Feature_Code.ToString)
            .Columns.Add("CodeLine", GetType(Integer))
            .Columns("Feature Name").ReadOnly = True
        End With

        m_featureGrid.Tables.Add(FeatureNameTB)
    End Sub

    '
    'Added since choices can be given to a device authority,
    'where the feature authority values are free form
    ' Authority "SUPPLY/*Field Name*/*118 BS*"
    Private Sub AddPrompts(ByVal dt As DataTable, ByVal line As String, ByVal key As Integer)
        ' Each <<* becomes a vertical tab plus Chr(255), and each *>> becomes Chr(255) plus a
        ' vertical tab. After the split, every prompt sits alone in a piece wrapped in Chr(255),
        ' which [\377] matches, and names may contain only word characters and spaces.
        Dim modLine As String = Regex.Replace(line, "\<\<\*", vbVerticalTab & Chr(255))
        modLine = Regex.Replace(modLine, "\*\>\>", Chr(255) & vbVerticalTab)
        Dim Lines() As String = modLine.Split(ControlChars.VerticalTab)
        For Each strLine As String In Lines
            If Regex.IsMatch(strLine, "[\377]([\w\s]+)[\377]") Then
                Dim match As Match = Regex.Match(strLine, "[\377]([\w\s]+)[\377]")

                ' A name already in the prompt table is skipped, so rescanning a line adds no
                ' duplicate rows. A new row gets only the key and the name; Value stays null until
                ' the user enters it.
                If Not dt.Select("[Field Name]='" & match.Groups(1).Value & "'").Length >= 1 Then
                    dt.Rows.Add(New Object() {key, match.Groups(1).Value})
                    '
                    'check if we have a choice list for this Custom Field
                    '

                    If Not m_featureList.Tables("SwitchFeatureCodeCustomField").Select(SwitchFeatureCodeCustomField.Fields.Decision_Field_Name.ToString & "='" & match.Groups(1).Value & "'").Length = 0 Then
                        'containing the choice list 
                        Dim choices As DataRow() = m_featureList.Tables("SwitchFeatureCodeCustomField").Select(SwitchFeatureCodeCustomField.Fields.Decision_Field_Name.ToString & "='" & match.Groups(1).Value & "'")(0).GetChildRows("FieldToList")
                        Debug.Assert(choices.Length > 0, "values.Length < 1")


                        ' The FieldToList child rows of the first custom-field row whose
                        ' Decision_Field_Name equals the prompt name become a drop-down list of
                        ' their Value fields.
                        Dim vl As New Infragistics.Win.ValueList
                        Dim r As DataRow
                        For Each r In choices
                            vl.ValueListItems.Add(r(SwitchFeatureCodeCustomFieldList.Fields.Value.ToString).ToString)
                        Next


                        'add a value list to the cell where the last row in child is.
                        Dim parentRow As DataRow = dt.Rows(0).GetParentRow("Relate" & dt.Rows(0).Item(0))

                        ' The grid row is found from the parent FeatureMain row's index, and the
                        ' child band at that same index is used, which relies on Relate{n} being
                        ' the n-th relation added. The target is the last prompt row, the one just
                        ' added.
                        Dim rowloc As Integer = m_featureGrid.Tables(0).Rows.IndexOf(parentRow)
                        UltraGrid1.Rows(rowloc).ChildBands.Item(rowloc).Rows(dt.Rows.Count - 1).Cells.Item("Value").ValueList = vl

                    End If


                End If
            End If
        Next

    End Sub

    ' Need to be added to the FetureCodeLine
    '
    Private Function AddPromptsTrigger(ByVal dt As DataTable, ByVal line As String, ByVal key As Integer) As String
        ' Extracts prompts the same way as AddPrompts, but it addresses the grid row and child
        ' band directly by key. It also handles only the first prompt on the line, because it
        ' returns as soon as it finds one.
        Dim modLine As String = Regex.Replace(line, "\<\<\*", vbVerticalTab & Chr(255))
        modLine = Regex.Replace(modLine, "\*\>\>", Chr(255) & vbVerticalTab)
        Dim Lines() As String = modLine.Split(ControlChars.VerticalTab)
        For Each strLine As String In Lines
            If Regex.IsMatch(strLine, "[\377]([\w\s]+)[\377]") Then
                Dim match As Match = Regex.Match(strLine, "[\377]([\w\s]+)[\377]")

                If Not dt.Select("[Field Name]='" & match.Groups(1).Value & "'").Length >= 1 Then
                    dt.Rows.Add(New Object() {key, match.Groups(1).Value})
                    '
                    'check if we have a choice list for this Custom Field
                    '

                    If Not m_featureList.Tables("SwitchFeatureCodeCustomField").Select(SwitchFeatureCodeCustomField.Fields.Decision_Field_Name.ToString & "='" & match.Groups(1).Value & "'").Length = 0 Then
                        'containing the choice list 
                        Dim choices As DataRow() = m_featureList.Tables("SwitchFeatureCodeCustomField").Select(SwitchFeatureCodeCustomField.Fields.Decision_Field_Name.ToString & "='" & match.Groups(1).Value & "'")(0).GetChildRows("FieldToList")

                        Dim vl As New Infragistics.Win.ValueList
                        Dim r As DataRow
                        For Each r In choices
                            vl.ValueListItems.Add(r(SwitchFeatureCodeCustomFieldList.Fields.Value.ToString).ToString)
                        Next

                        'add a value list to the cell where the last row in child is.
                        UltraGrid1.Rows(key).ChildBands.Item(key).Rows(dt.Rows.Count - 1).Cells.Item("Value").ValueList = vl

                    End If
                End If
                ' Returns the first prompt's name whether or not a row was added, so the caller
                ' can register it as a trigger; a line with no prompt yields an empty string.
                Return match.Groups(1).Value
            End If
        Next
        Return ""
    End Function

    ''' <summary>
    ''' True only when every prompt row in every Feature{n} table has a Value; with no prompt rows
    ''' at all it returns True.
    ''' </summary>
    Public Function FormCompleted() As Boolean
        Dim table As DataTable
        For Each table In m_featureGrid.Tables
            If table.TableName = "FeatureMain" Then
                Continue For
            End If

            Dim row As DataRow
            For Each row In table.Rows
                ' DBNull and empty text both count as missing, while a value of only spaces
                ' passes.
                If row("Value") Is DBNull.Value OrElse row("Value").ToString = "" Then
                    Return False
                End If
            Next

        Next

        Return True
    End Function


    ''' <summary>
    ''' Replaces each &lt;&lt;*Name*&gt;&gt; in the line with the trimmed Value of the matching row
    ''' in Feature{key}, leaving placeholders that have no prompt row unchanged. For example,
    ''' "::CODE: SET &lt;&lt;*Port*&gt;&gt;" with Port entered as " 12 " becomes "::CODE: SET 12".
    ''' </summary>
    Private Function FillCodeLineWithPrompts(ByVal line As String, ByVal key As Integer) As String
        Dim modLine As String = Regex.Replace(line, "\<\<\*", vbVerticalTab & Chr(255))
        modLine = Regex.Replace(modLine, "\*\>\>", Chr(255) & vbVerticalTab)

        'LINES = the parsed line (Array of elements)
        Dim lines() As String = modLine.Split(ControlChars.VerticalTab)

        'Table = the GRID table that hold the prompts with values
        Dim Table As DataTable = m_featureGrid.Tables("Feature" & key.ToString)

        'putting in the values in the code line 
        For Each strLine As String In lines
            If Regex.IsMatch(strLine, "[\377]([\w\s]+)[\377]") Then
                Dim match As Match = Regex.Match(strLine, "[\377]([\w\s]+)[\377]")
                Dim row() As DataRow = Table.Select("[Field Name]='" & match.Groups(1).Value & "'")

                ' The name goes into the pattern unescaped, which holds because the capture allows
                ' only word characters and spaces.
                If row.Length > 0 Then line = Regex.Replace(line, "\<\<\*(" & row(0)("Field Name").ToString & ")+\*\>\>", row(0)("Value").ToString.Trim)
            End If
        Next strLine


        Return line

    End Function

    ''
    ' Called when you need to get the Unique Feature Code for a Device
    ' IMPORTANT make sure the trigger code get's pulled in if a trigger is set.
    Public Function GetFeatureCode() As String
        '
        Dim featureCode As String
        ' Uses the delete script when Initialize was told to delete features, otherwise the add
        ' script.
        If m_deleteFeatures Then
            featureCode = SwitchFeaturesDetailed.Fields.Delete_Feature_Code.ToString
        Else
            featureCode = SwitchFeaturesDetailed.Fields.Add_Feature_Code.ToString
        End If

        'put together the command code
        Dim sb As New Text.StringBuilder
        '
        'New Code to add IF Else logic if trigger set
        If m_featureGrid Is Nothing Then Return ""
        Dim mRow As DataRow
        ' Each feature contributes pieces prefixed with a vertical tab. A script without any <<*
        ' placeholder is copied whole, with no trigger handling.
        For Each mRow In m_featureGrid.Tables(0).Rows
            Dim text As String = mRow(featureCode).ToString
            If text.Contains("<<*") Then

                Dim lines As String() = Regex.Split(text, vbCrLf)
                ' ValueKEY selects the Feature{key} prompt table whose values fill this script.
                Dim key As Integer = IsItDBNull.GetInteger(mRow("ValueKEY"))

                ' The first script line is always filled and emitted, whatever its type.
                sb.Append(vbVerticalTab & FillCodeLineWithPrompts(lines(0), key))
                '
                Dim strcode As String = ""
                Dim codeLine As Integer
                Dim lineKind As LineType
                ' Only CODE and TRIGGER lines act here: notes, unmarked lines and END lines are
                ' passed over, and TRIGGER lines themselves are never emitted.
                For codeLine = 1 To lines.GetUpperBound(0)
                    lineKind = GetLineType(lines(codeLine))
                    Select Case lineKind
                        Case LineType.Code
                            strcode = FillCodeLineWithPrompts(lines(codeLine), key)
                            sb.Append(vbVerticalTab & strcode)
                        Case LineType.Trigger
                            '
                            Dim fieldValue As String = ""
                            ' The expected value is the first quoted run of word characters on the
                            ' trigger line. The entered value comes from the first prompt on the
                            ' line that has a row.
                            Dim triggerValue As String = Regex.Match(lines(codeLine), "'([\w]+)'").Groups(1).Value.Trim

                            '
                            '
                            'NOW Look for the test for the trigger if set , and match it
                            '
                            Dim modLine2 As String = Regex.Replace(lines(codeLine), "\<\<\*", vbVerticalTab & Chr(255))
                            modLine2 = Regex.Replace(modLine2, "\*\>\>", Chr(255) & vbVerticalTab)
                            Dim lines2 As String() = modLine2.Split(ControlChars.VerticalTab)

                            'Table = the GRID table that hold the prompts with values
                            Dim Table As DataTable = m_featureGrid.Tables("Feature" & key.ToString)

                            For Each strLine As String In lines2
                                If Regex.IsMatch(strLine, "[\377]([\w\s]+)[\377]") Then
                                    Dim match As Match = Regex.Match(strLine, "[\377]([\w\s]+)[\377]")
                                    Dim row() As DataRow = Table.Select("[Field Name]='" & match.Groups(1).Value & "'")

                                    If row.Length > 0 Then
                                        fieldValue = row(0)("Value").ToString.Trim
                                        Exit For
                                    End If
                                End If
                            Next strLine

                            ' The character between > and the quote picks the test: = requires
                            ' equality, and anything else, including no operator, tests
                            ' inequality.
                            Dim triggerop As String = Regex.Match(lines(codeLine), "\>([=|!])'").Groups(1).Value
                            Dim match1 As Boolean
                            Select Case triggerop
                                Case "="
                                    If fieldValue = triggerValue Then match1 = True
                                Case Else
                                    If fieldValue <> triggerValue Then match1 = True
                            End Select

                            ' On a match, the section's lines are processed by the following
                            ' iterations like any others.
                            If match1 Then Exit Select

                            'not a match, move past the trigger's section up to its END line, allowing
                            'for nested triggers (to the last line when no END follows)
                            Dim depth As Integer = 0
                            ' Depth rises at each nested TRIGGER, and reaching -1 means this
                            ' section's own END; the For loop's Next then moves past that END.
                            Do Until depth = -1 OrElse codeLine = lines.GetUpperBound(0)
                                codeLine += 1
                                lineKind = GetLineType(lines(codeLine))
                                If lineKind = LineType.Trigger Then depth += 1
                                If lineKind = LineType.EndTrigger Then depth -= 1
                            Loop

                    End Select
                Next codeLine

            Else
                'not a trigger just add the line
                sb.Append(vbVerticalTab & text)
            End If
        Next

        ' Removes each CODE: marker, its :: prefix, the whitespace after it and at most one
        ' whitespace character before it (usually the vertical tab), joining the code to the
        ' previous text with one space. Example: ADD <<*Port*>>, then a trigger line
        ' <<*Mode*>>='ON', then ::CODE: SET <<*Speed*>> and ::END, with Port 5, Mode ON and Speed
        ' 10, yields a tab then "ADD 5 SET 10". With Mode OFF the section is skipped and only "ADD
        ' 5" follows the tab.
        Dim rtn As String = System.Text.RegularExpressions.Regex.Replace(sb.ToString, "\s?\r?\n?" & Prefix & "\s*" & Code & "\s*", " ")
        Return rtn
    End Function

#End Region

    ''' <summary>
    ''' Prompt table for one feature: ValueKEY links back to FeatureMain, Field Name is the prompt's
    ''' name and cannot be changed once a row exists, and Value holds what the user enters.
    ''' </summary>
    Private Function GetFeaturePromptTable(ByVal tableName As String) As DataTable
        Dim dt As DataTable
        dt = New DataTable(tableName)
        With dt.Columns
            .Add("ValueKEY", GetType(Integer))
            .Add("Field Name")
            .Add("Value")
        End With

        dt.Columns("Field Name").ReadOnly = True

        Return dt
    End Function
    ''' <summary>
    ''' TRIGGER and END count only where they open the line after the "::" prefix; CODE and NOTE
    ''' are then tested as substrings, in this order, and the first one found decides. A
    ''' line with no marker falls through and returns the default value, Empty.
    ''' </summary>
    Private Function GetLineType(ByVal line As String) As LineType
        If Regex.IsMatch(line, "^\s*" & Prefix & "\s*" & Trigger) Then
            Return LineType.Trigger
        ElseIf Regex.IsMatch(line, "^\s*" & Prefix & "\s*" & EndTrigger) Then
            Return LineType.EndTrigger
        ElseIf Regex.IsMatch(line, Code) Then
            Return LineType.Code
        ElseIf Regex.IsMatch(line, Note) Then
            Return LineType.Note
        End If

    End Function

    ''' <summary>
    ''' Fills the grid for the selected features and returns True when at least one feature has
    ''' prompts to show. A feature whose setup throws is skipped and its name added to errorMsgs,
    ''' which must already exist. GetFeatureCode and FormCompleted read the DataSet built here.
    ''' </summary>
    Public Function Initialize(ByVal selectedFeatures As DataTable, ByVal featureList As DataSet, ByVal deleteFeatures As Boolean, ByRef errorMsgs As Specialized.StringCollection) As Boolean
        m_deleteFeatures = deleteFeatures
        If m_deleteFeatures Then
            m_featCodeToLookup = SwitchFeaturesDetailed.Fields.Delete_Feature_Code.ToString
        Else
            m_featCodeToLookup = SwitchFeaturesDetailed.Fields.Add_Feature_Code.ToString
        End If
        '
        m_featureList = featureList
        ' Recreated on each call, so rerunning Initialize drops earlier trigger registrations.
        m_triggers = New Collections.Specialized.HybridDictionary

        'Create the main function table
        '
        m_features = selectedFeatures
        m_featureGrid = New DataSet
        Dim colidx As Integer
        AddMainFeatureTableToDataSet()

        'load the custom prompts table
        UltraGrid1.DataSource = m_featureGrid
        UltraGrid1.DataMember = m_featureGrid.Tables(0).TableName
        Dim rtn As Boolean
        'Now from the FeatureCodes we need to load the prompts 
        '
        For colidx = 0 To selectedFeatures.Rows.Count - 1
            'add the feature to the Main Table
            m_featureGrid.Tables(0).Rows.Add(New Object() {colidx, selectedFeatures.Rows(colidx).Item(SwitchFeaturesDetailed.Fields.Feature_Name.ToString).ToString, selectedFeatures.Rows(colidx).Item(SwitchFeaturesDetailed.Fields.Add_Feature_Code.ToString).ToString, selectedFeatures.Rows(colidx).Item(SwitchFeaturesDetailed.Fields.Delete_Feature_Code.ToString).ToString})

            Try
                'Get the prompts the user must enter

                Dim featurePromptTbName As String = "Feature" & colidx.ToString
                m_featureGrid.Tables.Add(GetFeaturePromptTable(featurePromptTbName))
                AddHandler m_featureGrid.Tables(featurePromptTbName).ColumnChanged, AddressOf TriggerPromptSet
                ' The relation name Relate{n} is what AddPrompts looks up, and its position among
                ' the relations is what makes child band n in the grid belong to feature n.
                m_featureGrid.Relations.Add("Relate" & colidx.ToString, m_featureGrid.Tables(0).Columns("ValueKEY"), m_featureGrid.Tables(featurePromptTbName).Columns("ValueKEY"))

                '
                Dim strArray As String() = Regex.Split(m_featureGrid.Tables(0).Rows(colidx).Item(m_featCodeToLookup).ToString, vbCrLf)

                ' Only the first script line's prompts are added here; later lines are reached
                ' through TriggerPromptSet.
                AddPrompts(m_featureGrid.Tables(featurePromptTbName), strArray(0), colidx)

                '
                Dim triggers As New Collections.Specialized.ListDictionary
                ' Registered before any prompt event fires, so TriggerPromptSet finds the
                ' feature's dictionary.
                m_triggers.Add(colidx, triggers)

                ' 
                'catch the first name prompt load drop down boxes 
                ' 
                If m_featureGrid.Tables(featurePromptTbName).Rows.Count > 0 Then
                    ' A synthetic change on the first prompt row, with CodeLine set to 1, makes
                    ' TriggerPromptSet scan from the second line and add prompts up to and
                    ' including the first trigger. A feature with no prompt on its first line gets
                    ' no such scan, and its CodeLine stays null.
                    Dim columnChanged As New DataColumnChangeEventArgs(m_featureGrid.Tables(featurePromptTbName).Rows(0), m_featureGrid.Tables(featurePromptTbName).Columns("Value"), "")
                    m_featureGrid.Tables(0).Rows(colidx).Item("CodeLine") = 1
                    TriggerPromptSet(Me, columnChanged)
                End If

            Catch ex As Exception
                'Handle Error here
                errorMsgs.Add(selectedFeatures.Rows(colidx).Item(SwitchFeaturesDetailed.Fields.Feature_Name.ToString).ToString)
            End Try
        Next

        'hide parent

        Dim Row As UltraGridRow
        ' Main rows without prompt rows are hidden, and any row with prompts makes the result
        ' True.
        For Each Row In UltraGrid1.Rows
            If Not Row.HasChild Then
                Row.Hidden = True
            Else
                rtn = True
            End If
        Next

        'hide the Value Key
        UltraGrid1.Rows.Band.Columns("ValueKEY").Hidden = True
        'hide the Add_Feature_Code column
        UltraGrid1.Rows.Band.Columns(SwitchFeaturesDetailed.Fields.Add_Feature_Code.ToString).Hidden = True
        'hide the Delete_Feature_Code column
        UltraGrid1.Rows.Band.Columns(SwitchFeaturesDetailed.Fields.Delete_Feature_Code.ToString).Hidden = True
        'hide the Code Line
        UltraGrid1.Rows.Band.Columns("CodeLine").Hidden = True
        '
        'Hide any value key reference
        For colidx = 1 To UltraGrid1.DisplayLayout.Bands.Count - 1
            ' Each child band has its own ValueKEY column, hidden here like the main band's.
            UltraGrid1.DisplayLayout.Bands(colidx).Columns("ValueKEY").Hidden = True
        Next colidx

        UltraGrid1.Rows.ExpandAll(False)
        '
        Return rtn

    End Function

    ''' <summary>
    ''' The designer setup must run before Initialize, which uses UltraGrid1.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Reacts to a prompt's new Value. A registered trigger prompt is evaluated from its section
    ''' onward; any other prompt continues the scan from the feature's CodeLine. The prompt-adding
    ''' functions skip existing names, so repeated scans add no duplicate rows.
    ''' </summary>
    Private Sub TriggerPromptSet(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
        ' Only edits to the Value column matter; changes to other columns are ignored.
        If e.Column.ColumnName = "Value" Then
            Dim featureCodeIndx As Integer = IsItDBNull.GetInteger(e.Row("ValueKEY"))

            'the array of lines from the code
            Dim lines() As String = Regex.Split(m_featureGrid.Tables(0).Rows(featureCodeIndx).Item(m_featCodeToLookup).ToString, vbCrLf)

            '
            Dim codeLine As Integer = IsItDBNull.GetInteger(m_featureGrid.Tables(0).Rows(featureCodeIndx).Item("CodeLine"))
            ' The changed row's ValueKEY selects the FeatureMain row, which holds the script and
            ' CodeLine, and the trigger dictionary for that feature.
            Dim triggerPromptDictionary As [Specialized].ListDictionary = DirectCast(m_triggers(featureCodeIndx), [Specialized].ListDictionary)
            ' check if trigger need to be looked at
            If Not e Is Nothing Then
                'Test if current changed value is a trigger
                If triggerPromptDictionary.Contains(e.Row.Item("Field Name").ToString) Then
                    'deletes any old trigger values 
                    'the rowindex of current prompt row just changed by user.
                    Dim rowIdx As Integer = e.Row.Table.Rows.IndexOf(e.Row)
                    ' Changing a trigger that is not the last prompt removes every prompt after
                    ' it, since the old value added them, and rewinds scanning to the trigger's
                    ' own line.
                    If rowIdx < e.Row.Table.Rows.Count - 1 Then

                        Dim i As Integer
                        'remove ever row after this one
                        For i = e.Row.Table.Rows.Count - 1 To rowIdx + 1 Step -1
                            'a triger value just change so delete the rest of the values
                            e.Row.Table.Rows.RemoveAt(i)
                        Next

                        'Start at beginning after the last trigger call
                        codeLine = IsItDBNull.GetInteger(triggerPromptDictionary.Item(e.Row.Item("Field Name").ToString))
                    End If

                    '
                    Dim triggerValue As String = e.Row.Item("Value").ToString.Trim
                    Dim fieldValue As String
                    ' Only TRIGGER lines are evaluated, and the first one reached from codeLine is
                    ' tested. Here fieldValue is the quoted literal on the line and triggerValue
                    ' is what the user typed.
                    For lineIdx As Integer = codeLine To lines.GetUpperBound(0)
                        Select Case GetLineType(lines(lineIdx))
                            Case LineType.Empty, LineType.EndTrigger, LineType.Code, LineType.Note
                                Continue For
                        End Select

                        '
                        'NOW Look for the test for the trigger if set , and match it
                        '
                        fieldValue = Regex.Match(lines(lineIdx), "'([\w\s]+)'").Groups(1).Value

                        '
                        Dim triggerop As String = Regex.Match(lines(lineIdx), "\>([=|!])'").Groups(1).Value
                        ' = needs equality and ! needs inequality; any other operator leaves match
                        ' False, so the section is skipped.
                        Dim match As Boolean
                        Select Case triggerop
                            Case "="
                                If fieldValue = triggerValue Then match = True
                            Case "!"
                                If fieldValue <> triggerValue Then match = True
                        End Select

                        ' On a match, prompts of the following CODE lines are added and CodeLine
                        ' is advanced past each line. At the next TRIGGER its prompt is added and
                        ' registered with its line index before returning. Setting lineIdx to m1
                        ' ends the outer loop once this inner one finishes. With the script in
                        ' GetFeatureCode's example, entering ON for Mode adds Speed and leaves
                        ' CodeLine at 4.
                        If match Then
                            'load the prompts of the trigger's code
                            For m1 As Integer = lineIdx + 1 To lines.GetUpperBound(0)
                                Select Case GetLineType(lines(m1))
                                    Case LineType.Code
                                        AddPrompts(e.Column.Table, lines(m1), IsItDBNull.GetInteger(e.Row(0)))
                                    Case LineType.Trigger
                                        Dim key As String = AddPromptsTrigger(e.Column.Table, lines(m1), IsItDBNull.GetInteger(e.Row(0)))
                                        '
                                        If Not triggerPromptDictionary.Contains(key) Then
                                            triggerPromptDictionary.Add(key, m1)
                                        End If
                                        Return
                                    Case LineType.EndTrigger
                                        Exit Select
                                End Select
                                'save the last spot.
                                m_featureGrid.Tables(0).Rows(featureCodeIndx).Item("CodeLine") = m1 + 1
                                lineIdx = m1
                            Next m1
                        Else
                            'Goto the line after the end trigger line, allowing for nested triggers
                            Dim depth As Integer = 0
                            ' No match: find the END that closes this section, counting nested
                            ' triggers, and store the index after it as CodeLine. The handler then
                            ' reruns, so the next trigger from there is tested with the same
                            ' value. With the example script, changing Mode to OFF removes Speed,
                            ' finds END at index 3, caps 4 to 3, and the rerun finds no further
                            ' trigger.
                            For m1 As Integer = lineIdx + 1 To lines.GetUpperBound(0)
                                Select Case GetLineType(lines(m1))
                                    Case LineType.Trigger
                                        depth += 1
                                    Case LineType.EndTrigger
                                        depth -= 1
                                End Select
                                If depth = -1 Then
                                    codeLine = m1 + 1
                                    Exit For
                                End If
                            Next m1
                            ' Capping keeps the stored CodeLine a valid index when the END is the
                            ' script's last line.
                            Do While codeLine > lines.GetUpperBound(0)
                                codeLine -= 1
                            Loop
                            m_featureGrid.Tables(0).Rows(featureCodeIndx).Item("CodeLine") = codeLine
                            TriggerPromptSet(sender, e)
                            Return
                        End If

                    Next lineIdx

                Else
                    'count each line unless used then add it 
                    For lineIdx1 As Integer = codeLine To lines.GetUpperBound(0)
                        ' Non-trigger change: walk forward from CodeLine adding prompts for CODE
                        ' lines, then at the first TRIGGER add and register its prompt and stop.
                        ' CodeLine is not advanced here, so the same range is rescanned on the
                        ' next change.
                        Select Case GetLineType(lines(lineIdx1))
                            Case LineType.Code
                                AddPrompts(e.Column.Table, lines(lineIdx1), IsItDBNull.GetInteger(e.Row(0)))
                            Case LineType.Trigger
                                Dim key As String = AddPromptsTrigger(e.Column.Table, lines(lineIdx1), IsItDBNull.GetInteger(e.Row(0)))
                                '
                                If Not triggerPromptDictionary.Contains(key) Then
                                    triggerPromptDictionary.Add(key, lineIdx1)
                                End If
                                Exit For
                            Case LineType.EndTrigger
                                Exit Select
                        End Select
                    Next lineIdx1
                End If

            End If

        End If
        '
    End Sub

    ''' <summary>
    ''' Exposes the grid that is bound to the prompt DataSet.
    ''' </summary>
    Public ReadOnly Property UltraGrid() As Infragistics.Win.UltraWinGrid.UltraGrid
        Get
            Return UltraGrid1
        End Get
    End Property
End Class
