' Represents one field placeholder found in a junior script. The constructor parses the field text
' with regular expressions and classifies it as a database, custom or record field. Database and
' custom fields get a ValueList of choices, from the controller or from the custom field DataSet,
' and then a saved default value. Record fields become read-only and take their value from the
' configured set instead. Setting Value raises ValueChanged, while SetValueWithoutEvent does not,
' and Dispose releases the value list.
Imports System.Text.RegularExpressions
Imports Unique.CAIRS.Common
Imports Unique.Utilities

Namespace JuniorScripts
    Partial Public Class ScriptField
        Implements System.ComponentModel.IDataErrorInfo
        Implements IDisposable

        ' Raised when a new data item is available.
        Public Event ValueChanged(ByVal sender As Object, ByVal e As ScriptFieldChangedEventArgs)
#Region "private member"
        ''' <summary>
        ''' Becomes true for database fields, or for custom fields whose ForcedList column is true,
        ''' and is otherwise left False.
        ''' </summary>
        Private m_alwaysPickFromList As Boolean
        ''' <summary>
        ''' Holds the whole regex match of the field text; record fields also fall back to it as
        ''' their value when the record yields nothing.
        ''' </summary>
        Private m_longName As String
        ''' <summary>
        ''' Holds the "name" group of the match, which is the key for list lookups, record lookups
        ''' and saved defaults.
        ''' </summary>
        Private m_name As String
        Private m_readOnly As Boolean
        Private m_type As FieldType
        ''' <summary>
        ''' Starts empty so that Value and the Item check never see Nothing before the constructor
        ''' assigns a value.
        ''' </summary>
        Private m_value As String = String.Empty
        Private m_valueList As Infragistics.Win.ValueList
        Private m_visible As Boolean
        ''' <summary>
        ''' Holds the message from the last Item lookup, which Error then returns.
        ''' </summary>
        Private m_lastError As String = String.Empty
        Private m_IsDefaultValueLoaded As Boolean

        ''' <summary>
        ''' The constructor adds one number, but the LineNumber property hands out this same list,
        ''' so holders of it can add more.
        ''' </summary>
        Private m_lineNumber As List(Of Integer)
        Private m_switchGuid As Guid
#End Region
#Region "private method"

        ''' <summary>
        ''' Uses the first SwitchFeatureCodeCustomField row whose name column equals fieldName and
        ''' turns its FieldToList child rows into items, one ValueToShow text each. Returns Nothing
        ''' when no row matches or the row has no children.
        ''' </summary>
        Private Function GetCustomFieldList(ByVal fieldName As String, ByVal customFieldData As DataSet) As Infragistics.Win.ValueList
            ' look for matching field
            If customFieldData.Tables("SwitchFeatureCodeCustomField").Select(String.Format("{0}='{1}'", Schema.SwitchFeatureCodeCustomField.Fields.CustomFieldName.ToString, fieldName)).Length > 0 Then
                Dim switchFeatureCodeCustomFieldRow As DataRow = customFieldData.Tables("SwitchFeatureCodeCustomField").Select(String.Format("{0}='{1}'", Schema.SwitchFeatureCodeCustomField.Fields.CustomFieldName.ToString, fieldName))(0)
                Dim switchFeatureCodeCustomFieldListRows() As DataRow = switchFeatureCodeCustomFieldRow.GetChildRows("FieldToList")
                If Not switchFeatureCodeCustomFieldListRows Is Nothing AndAlso switchFeatureCodeCustomFieldListRows.Length > 0 Then
                    Dim switchFeatureCodeCustomFieldList As New Infragistics.Win.ValueList
                    For Each switchFeatureCodeCustomFieldListItemRow As DataRow In switchFeatureCodeCustomFieldListRows
                        switchFeatureCodeCustomFieldList.ValueListItems.Add(switchFeatureCodeCustomFieldListItemRow(Schema.SwitchFeatureCodeCustomFieldList.Fields.ValueToShow.ToString).ToString)
                    Next
                    Return switchFeatureCodeCustomFieldList
                End If
            End If

            Return Nothing
        End Function


        ''' <summary>
        ''' Splits "A.B" at the dot into table A and column B; only the first two parts are used. It
        ''' sends them with the switch GUID to WinController and reads back the "DataSet" entry.
        ''' Text without a dot throws ArgumentException.
        ''' </summary>
        Private Function GetListFromDatabase(ByVal fieldName As String) As Infragistics.Win.ValueList
            Dim tableName As String
            Dim columnName As String

            If fieldName.Contains(".") Then
                tableName = fieldName.Split("."c)(0)
                columnName = fieldName.Split("."c)(1)
                Dim ms As New ModelState("SwitchFeatureCode.LIST.GetDbListForCodeField")
                ms.HashTable.Add("Table_Name", tableName)
                ms.HashTable.Add("Field_Name", columnName)
                ms.HashTable.Add("SwitchGUID", SwitchGuid)
                WinController.TransferControl(ms)
                ' The items are string copies, so the list stays usable after Using disposes the
                ' DataSet.
                Using ds As DataSet = CType(ms.HashTable("DataSet"), DataSet)
                    Dim lst As New Infragistics.Win.ValueList()
                    For Each dr As DataRow In ds.Tables(0).Rows()
                        ' Only the first column of each row in the first table becomes a list
                        ' item.
                        lst.ValueListItems.Add(dr(0).ToString)
                    Next
                    Return lst
                End Using
            Else
                Throw New ArgumentException(String.Format("The field '{0}' is not in the expected format. Please contact Example Support Group.", fieldName))
            End If
        End Function
        ''' <summary>
        ''' Table "SetMain" reads a device-level value, and any other table reads the value of
        ''' button btnNumber of btnType. A Nothing or empty result returns m_longName, so the field
        ''' shows its own matched text.
        ''' </summary>
        Private Function GetValueFromRecord(ByVal fieldName As String, ByVal confSet As ConfiguredSetDevice, ByVal btnNumber As Integer, ByVal btnType As Unique.DTO.Table.SetTypeButton.ButtonType) As String
            If fieldName.Contains(".") Then
                Dim tableName As String = fieldName.Split("."c)(0)
                Dim columnName As String = fieldName.Split("."c)(1)
                Dim value As String

                If tableName = "SetMain" Then
                    value = confSet.GetDeviceValueTranslated(columnName, DataRowVersion.Current)
                Else
                    value = confSet.GetButtonValueTranslated(columnName, btnNumber, btnType, 0, DataRowVersion.Current)
                End If
                If String.IsNullOrEmpty(value) Then
                    Return m_longName
                Else
                    Return value
                End If
            Else
                Throw New ArgumentException(String.Format("The field '{0}' is not in the expected format. Please contact Example Support Group.", fieldName))
            End If
        End Function
#End Region

        ''' <summary>
        ''' Parses the name first because every later step uses m_name. Types are tested in the
        ''' order database, custom, record. Text matching none of them keeps the default type, has
        ''' no list, and stays editable. ValueChanged fires here too, but no outside handler can be
        ''' attached yet.
        ''' </summary>
        Public Sub New(ByVal lineNumber As Integer, ByVal fieldName As String, ByVal fieldGuid As Guid, ByVal confSet As ConfiguredSetDevice, ByVal btnNumber As Integer, ByVal btnType As Unique.DTO.Table.SetTypeButton.ButtonType, ByVal customFieldData As DataSet, ByVal switchGuid As Guid)

            m_lineNumber = New List(Of Integer)
            m_lineNumber.Add(lineNumber)
            m_switchGuid = switchGuid

            If Regex.IsMatch(fieldName, NAMEEXPRESSION) Then
                Dim match As Match = Regex.Match(fieldName, NAMEEXPRESSION)
                ' Groups(0) is the full match, so text outside the match is not kept.
                m_longName = match.Groups(0).Value
                m_name = match.Groups("name").Value
            Else
                Throw New ArgumentException(String.Format("The field '{0}' is not in the expected format. Please contact Example Support Group.", fieldName))
            End If

            ' Only the database branch sets this flag, and SetAlwaysPickFromList reads it.
            Dim isDbField As Boolean = False
            ' find out which *FieldExpression matches
            If Regex.IsMatch(fieldName, DATABASEFIELDEXPRESSION) Then
                m_type = FieldType.Database
                ' m_name is the name group, which GetListFromDatabase expects in "Table.Column"
                ' form.
                m_valueList = GetListFromDatabase(m_name)
                isDbField = True
            ElseIf Regex.IsMatch(fieldName, CUSTOMFIELDEXPRESSION) Then
                m_type = FieldType.Custom
                ' This can leave m_valueList as Nothing when the custom data has no matching list.
                m_valueList = GetCustomFieldList(m_name, customFieldData)
            ElseIf Regex.IsMatch(fieldName, RECORDFIELDEXPRESSION) Then
                m_type = FieldType.Record
                m_readOnly = True
                ' Every failure in the record lookup, including a name without a dot, is replaced
                ' by a generic Exception, and the original exception is not kept.
                Try
                    Value = GetValueFromRecord(m_name, confSet, btnNumber, btnType)
                Catch ex As Exception
                    Throw New Exception("Invalid Syntax. Possible Jr Scripting issue with " & fieldName & "." & vbCrLf & vbCrLf & " Please contact Example Support Group.")
                End Try

            End If

            ' Record fields keep the value they read. All other fields are overwritten by the
            ' saved default, or by an empty string when there is none.
            If Not m_readOnly Then
                Value = GetDefaultValue()
            End If
            ' For every non-database field, including record fields, this looks up
            ' customFieldData.
            SetAlwaysPickFromList(customFieldData, m_name, isDbField)
        End Sub

        ''' <summary>
        ''' Only ever sets the flag to true and never resets it to False.
        ''' </summary>
        Private Sub SetAlwaysPickFromList(ByVal customFieldData As DataSet, ByVal fieldName As String, ByVal isDbField As Boolean)
            If isDbField Then
                m_alwaysPickFromList = True
            Else
                If customFieldData.Tables("SwitchFeatureCodeCustomField").Select(String.Format("{0}='{1}'", Schema.SwitchFeatureCodeCustomField.Fields.CustomFieldName.ToString, fieldName)).Length > 0 Then
                    Dim switchFeatureCodeCustomFieldRow As DataRow = customFieldData.Tables("SwitchFeatureCodeCustomField").Select(String.Format("{0}='{1}'", Schema.SwitchFeatureCodeCustomField.Fields.CustomFieldName.ToString, fieldName))(0)

                    If CBool(switchFeatureCodeCustomFieldRow(Schema.SwitchFeatureCodeCustomField.Fields.ForcedList.ToString)) Then
                        m_alwaysPickFromList = True
                    End If
                End If

            End If
        End Sub

        ''' <summary>
        ''' Returns the stored list itself, not a copy.
        ''' </summary>
        Friend ReadOnly Property LineNumber() As List(Of Integer)
            Get
                Return m_lineNumber
            End Get
        End Property

        Friend ReadOnly Property AlwaysPickFromList() As Boolean
            Get
                Return m_alwaysPickFromList
            End Get
        End Property

        Friend ReadOnly Property LongName() As String
            Get
                Return m_longName
            End Get
        End Property

        Public ReadOnly Property Name() As String
            Get
                Return m_name
            End Get
        End Property

        Friend ReadOnly Property [ReadOnly]() As Boolean
            Get
                Return m_readOnly
            End Get
        End Property

        Friend ReadOnly Property SwitchGuid() As Guid
            Get
                Return m_switchGuid
            End Get
        End Property

        Friend ReadOnly Property Type() As FieldType
            Get
                Return m_type
            End Get
        End Property

        ''' <summary>
        ''' The setter raises ValueChanged on every assignment, even when the new value equals the
        ''' old one.
        ''' </summary>
        Public Property Value() As String
            Get
                Return m_value
            End Get
            Set(ByVal value As String)
                m_value = value
                RaiseEvent ValueChanged(Me, New ScriptFieldChangedEventArgs(Me))
            End Set
        End Property

        ''' <summary>
        ''' Lets callers update the value without notifying ValueChanged listeners.
        ''' </summary>
        Public Sub SetValueWithoutEvent(newValue As String)
            m_value = newValue
        End Sub

        Friend ReadOnly Property ValueList() As Infragistics.Win.ValueList
            Get
                Return m_valueList
            End Get
        End Property


        Friend Property Visible() As Boolean
            Get
                Return m_visible
            End Get
            Set(ByVal value As Boolean)
                m_visible = value
            End Set
        End Property

        <Serializable()> _
        Private Class DefaultDecisionMakerValue
            Public Overrides Function ToString() As String
                Return DefaultValue
            End Function

        End Class
        Friend ReadOnly Property IsDefaultValueLoaded() As Boolean
            Get
                Return m_IsDefaultValueLoaded
            End Get

        End Property

        ''' <summary>
        ''' Loads the setting stored under m_name from the mc_defaultDecisionMakerFileName store.
        ''' IsDefaultValueLoaded becomes true only for a non-empty result. Any exception is
        ''' swallowed and returns an empty string, leaving IsDefaultValueLoaded as it was.
        ''' </summary>
        Public Function GetDefaultValue() As String


            Try
                Using defaultDecisionMaker As New CAIRS.ControlUtilities.Storage.SimpleSetting.StringSettingManager(String.Empty,
                                                                                                                    mc_defaultDecisionMakerFileName)
                    Dim defaultListValue As String = defaultDecisionMaker.LoadSetting(m_name)
                    m_IsDefaultValueLoaded = Not (defaultListValue = String.Empty)

                    Return defaultListValue

                End Using


            Catch ex As Exception

            End Try
            Return String.Empty

        End Function
        ''' <summary>
        ''' Skips read-only record fields, matching the constructor, which never loads a default for
        ''' them. Unlike loading, exceptions from saving reach the caller.
        ''' </summary>
        Public Sub SaveCurrentValueAsDefault()
            If m_readOnly Then
                Return
            End If

            Using defaultDecisionMaker As New CAIRS.ControlUtilities.Storage.SimpleSetting.StringSettingManager(String.Empty,
                                                                                                                   mc_defaultDecisionMakerFileName)
                defaultDecisionMaker.SaveSetting(m_name, Value)
            End Using
        End Sub

#Region "IDataErrorInfo Members"

        Friend ReadOnly Property [Error]() As String Implements System.ComponentModel.IDataErrorInfo.Error
            Get
                Return m_lastError
            End Get
        End Property

        ''' <summary>
        ''' Only "Value" is validated, and any other column clears the error. Each call also stores
        ''' its result, so Error reports the last check. For example, Item("Value") with an empty
        ''' Value sets "Please insert a value.", and Error returns it until the next call.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal columnName As String) As String Implements System.ComponentModel.IDataErrorInfo.Item
            Get
                If columnName = "Value" Then
                    If String.IsNullOrEmpty(Value) Then
                        m_lastError = "Please insert a value."
                    Else
                        m_lastError = String.Empty
                    End If
                Else
                    m_lastError = String.Empty
                End If

                Return m_lastError
            End Get
        End Property

#End Region

#Region "IDisposable Support"
        Private disposedValue As Boolean ' To detect redundant calls

        ' IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            ' Only the first call with disposing True releases the value list. Later calls, or a
            ' call with False, do nothing to it.
            If Not Me.disposedValue Then
                If disposing Then
                    If m_valueList IsNot Nothing Then m_valueList.Dispose()

                End If

            End If
            ' The flag is set even when disposing is False, so a later Dispose(True) no longer
            ' releases the list.
            Me.disposedValue = True
        End Sub

        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
            Dispose(True)
            ' Dispose(True) has already released the list, so finalization is suppressed.
            GC.SuppressFinalize(Me)
        End Sub
#End Region
    End Class
End Namespace
