' Turns stored display settings into the field list a query selects, and then into column captions
' and visibility on a DataTable. DynamicDisplay.LoadDisplay drives it: four command objects read a
' user list, a profile id, and either a profile list or a default list, while
' DisplayFieldLoadHelper maps each reader row to a DisplayField. The lists are then reconciled
' against the caller's default select list, so the master's system flags, customization and alias
' flow down into the user list. DisplayField carries both the SQL select data and the layered
' system, security and user rules for visibility and read-only. ApplyDisplay later pushes the
' resolved values onto a filled DataTable, and LoadCustomNamesForDataTable fills captions from
' LoadCustomNames alone.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.Utilities

Namespace Helpers.DAOCore.FieldCustomization
    ''' <summary>
    ''' Sets each column caption from LoadCustomNames, keyed by the column name. The Using block
    ''' disposes the lookup object once every column is done, even if a lookup throws.
    ''' </summary>
    Public Class LoadCustomNamesForDataTable
        Public Shared Sub DoLookup(dt As DataTable)
            Using caption As New LoadCustomNames
                For Each dc As DataColumn In dt.Columns
                    dc.Caption = caption.LookupFieldName(dc.ColumnName)
                Next
            End Using
        End Sub
    End Class
End Namespace

Namespace Helpers.DAOCore.Base.Display
    ''' <summary>
    ''' Represents one selectable column plus its display state. Visibility and read-only are
    ''' layered: the System values come from the master list, the Security values from default or
    ''' profile rows, and UserVisible from the user's own rows. The getters below combine these
    ''' layers rather than returning the raw fields.
    ''' </summary>
    <Serializable()>
    Friend Class DisplayField
        Implements IDisplayField

        ''' <summary>
        ''' Every instance starts with its own empty CustomizationLookupProperties, so Customization
        ''' is non-null unless a caller sets it to Nothing.
        ''' </summary>
        Public Sub New()
            Me.Customization = New CustomizationLookupProperties
        End Sub

        ''' <summary>
        ''' Copies only the expression and the alias. AggregateType, Round, GroupByExpression and
        ''' the parameter settings keep their defaults.
        ''' </summary>
        Public Sub New(selectField As ISelectField)
            Me.New()

            Me.FieldExpression = selectField.FieldExpression
            ' NameAs goes through its setter, so the stored alias is the result of
            ' StripTableNameFromFieldName, not necessarily selectField.NameAs as given.
            Me.NameAs = selectField.NameAs
        End Sub

        Public Property Round() As Boolean Implements ISelectField.Round
            Get
                Return m_Round
            End Get
            Set(value As Boolean)
                m_Round = value
            End Set
        End Property

        Public Property Customization() As IFieldCustomizationProperties Implements IDisplayField.Customization
            Get
                Return m_Customization
            End Get
            Set(value As IFieldCustomizationProperties)
                m_Customization = value
            End Set
        End Property

        Public Property ColumnWidth() As System.Nullable(Of Integer)
            Get
                Return m_ColumnWidth
            End Get
            Set(value As System.Nullable(Of Integer))
                m_ColumnWidth = value
            End Set
        End Property

        Public Property HiddenInSearch() As Boolean
            Get
                Return m_HiddenInSearch
            End Get
            Set(value As Boolean)
                m_HiddenInSearch = value
            End Set
        End Property

        Public Property SystemReadOnly() As BaseDisplayCustomization.IsReadonly Implements IDisplayField.SystemReadOnly
            Get
                Return m_SystemReadOnly
            End Get
            Set(value As BaseDisplayCustomization.IsReadonly)
                m_SystemReadOnly = value
            End Set
        End Property

        Public Property Position() As Integer
            Get
                Return m_Position
            End Get
            Set(value As Integer)
                m_Position = value
            End Set
        End Property

        Public Property SystemVisibility() As BaseDisplayCustomization.Visibility Implements IDisplayField.SystemVisibility
            Get
                Return m_SystemVisibility
            End Get
            Set(value As BaseDisplayCustomization.Visibility)
                m_SystemVisibility = value
            End Set
        End Property
        ''' <summary>
        ''' A system value of FalseValue always hides the field, whatever security says. Otherwise
        ''' an explicitly set security value wins. With none set, the field is visible only when
        ''' SystemVisibility is TrueValue. Example: SystemVisibility TrueValue with security set to
        ''' False gives False; with no security value it gives True.
        ''' </summary>
        Public Property SecurityVisible() As Boolean Implements IDisplayField.SecurityVisible
            Get
                If Me.SystemVisibility = BaseDisplayCustomization.Visibility.FalseValue Then Return False
                If m_securityVisible.HasValue Then Return m_securityVisible.Value
                Return (Me.SystemVisibility = BaseDisplayCustomization.Visibility.TrueValue)
            End Get
            Set(value As Boolean)
                m_securityVisible = value
            End Set
        End Property
        ''' <summary>
        ''' Lets callers tell an explicit security visibility apart from the one SecurityVisible
        ''' derives. The reconcile step in DynamicDisplay copies only explicit values.
        ''' </summary>
        Public ReadOnly Property HasSecurityVisible() As Boolean Implements IDisplayField.HasSecurityVisible
            Get
                Return m_securityVisible.HasValue
            End Get
        End Property
        ''' <summary>
        ''' With no stored user value the field counts as wanted, so an unset value reads as True.
        ''' </summary>
        Public Property UserVisible() As Boolean Implements IDisplayField.UserVisible
            Get
                Return m_UserVisible.GetValueOrDefault(True)
            End Get
            Set(value As Boolean)
                m_UserVisible = value
            End Set
        End Property
        Public ReadOnly Property HasUserVisible() As Boolean
            Get
                Return m_UserVisible.HasValue
            End Get
        End Property
        Public ReadOnly Property HasSecurityReadOnly() As Boolean Implements IDisplayField.HasSecurityReadOnly
            Get
                Return m_securityReadOnly.HasValue
            End Get
        End Property
        ''' <summary>
        ''' A system value of ForExistingRecords overrides any security setting. Otherwise an
        ''' explicit security value is returned, and with none the field is Editable. Any other
        ''' system read-only value has no effect in this getter.
        ''' </summary>
        Public Property SecurityReadOnly() As BaseDisplayCustomization.IsReadonly Implements IDisplayField.SecurityReadOnly
            Get
                If Me.SystemReadOnly = BaseDisplayCustomization.IsReadonly.ForExistingRecords Then Return BaseDisplayCustomization.IsReadonly.ForExistingRecords
                If Me.HasSecurityReadOnly Then Return m_securityReadOnly.Value
                Return BaseDisplayCustomization.IsReadonly.Editable
            End Get
            Set(value As BaseDisplayCustomization.IsReadonly)
                m_securityReadOnly = value
            End Set
        End Property

        Public Function Clone() As IDisplayField Implements IDisplayField.Clone
            Return CloneObject()
        End Function

        ''' <summary>
        ''' Makes a shallow copy but gives it a separate Customization object, so changing the
        ''' copy's caption or translation sources leaves the original alone. All other members are
        ''' copied as they are.
        ''' </summary>
        Private Function CloneObject() As Object Implements System.ICloneable.Clone
            Dim copy As IDisplayField = DirectCast(Me.MemberwiseClone, IDisplayField)
            copy.Customization = Me.Customization.Clone()
            Return copy
        End Function

        Public Property SystemDataType() As System.Type Implements IDisplayField.SystemDataType
            Get
                Return m_systemDataType
            End Get
            Set(value As System.Type)
                m_systemDataType = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the ISelectField view of the same copy, so cloning through either interface
        ''' yields its own Customization.
        ''' </summary>
        Public Function CloneSelect() As Unique.CoreBase.Root.DAOCore.DAODataCommand.ISelectField Implements Unique.CoreBase.Root.DAOCore.DAODataCommand.ISelectField.Clone
            Return CloneObject()
        End Function
        Public Property FieldExpression() As String Implements DAODataCommand.ISelectField.FieldExpression
            Get
                Return m_FieldExpression
            End Get
            Set(value As String)
                m_FieldExpression = value
            End Set
        End Property

        Public Property NameAs() As String Implements DAODataCommand.ISelectField.NameAs
            Get
                Return m_NameAs
            End Get
            Set(Value As String)
                ' Every assignment strips the table name, including those from the reconcile step
                ' and the outer query helpers. The alias used for DataTable column lookups is
                ' therefore always the stripped form.
                m_NameAs = Unique.CoreBase.Root.DAOCore.DAODataCommand.BaseSelectField.StripTableNameFromFieldName(Value)
            End Set
        End Property

        Public Property AggregateType() As SQLAggregateFunction Implements DAODataCommand.ISelectField.AggregateType
            Get
                Return m_AggregateType
            End Get
            Set(Value As SQLAggregateFunction)
                m_AggregateType = Value
            End Set
        End Property

        ''' <summary>
        ''' Keys the fields by alias. Dictionary.Add throws on a repeated NameAs or a Nothing alias,
        ''' so the list must hold distinct, set aliases. DynamicDisplay has its own private version
        ''' keyed by FieldExpression.
        ''' </summary>
        Public Shared Function ListToDictionary(lstDisplay As List(Of IDisplayField)) As Dictionary(Of String, IDisplayField)
            Dim dct As New Dictionary(Of String, IDisplayField)
            For Each field As IDisplayField In lstDisplay
                dct.Add(field.NameAs, field)
            Next
            Return dct
        End Function

        ''' <summary>
        ''' True only when both the security result and the user choice show the field, so a user
        ''' cannot reveal a field that security hides.
        ''' </summary>
        Public ReadOnly Property VisibleResolved As Boolean Implements IDisplayField.VisibleResolved
            Get
                If Not SecurityVisible Then Return False
                If Not UserVisible Then Return False
                Return True
            End Get
        End Property


        Public Property GroupByExpression() As String Implements DAODataCommand.ISelectField.GroupByExpression
            Get
                ' In Visual Basic a Nothing string compares equal to String.Empty, so an unset or
                ' empty group-by expression falls back to FieldExpression.
                If m_groupByExpression = String.Empty Then Return FieldExpression
                Return m_groupByExpression
            End Get
            Set(Value As String)
                m_groupByExpression = Value
            End Set
        End Property

        ''' <summary>
        ''' Makes a memberwise copy for a query that wraps this one: the copy selects the inner
        ''' alias instead of the original expression. Unlike Clone, the copy shares this field's
        ''' Customization object.
        ''' </summary>
        Public Function CreateFromNameAsForOuterQuery() As ISelectField Implements ISelectField.CreateFromNameAsForOuterQuery
            Dim field As DisplayField = DirectCast(Me.MemberwiseClone, DisplayField)
            field.FieldExpression = Me.NameAs
            field.NameAs = Me.NameAs
            Return field
        End Function

        ''' <summary>
        ''' Example: NameAs Amount with innerQueryTableName q gives FieldExpression q.Amount and
        ''' NameAs Amount. Customization is shared with the original here too.
        ''' </summary>
        Public Function CreateFromNameAsForOuterQuery(innerQueryTableName As String) As ISelectField Implements ISelectField.CreateFromNameAsForOuterQuery
            Dim field As DisplayField = DirectCast(Me.MemberwiseClone, DisplayField)
            field.FieldExpression = innerQueryTableName & "." & Me.NameAs
            field.NameAs = Me.NameAs
            Return field
        End Function

        Public Function ResolveFieldAndAggregate() As String Implements ISelectField.ResolveFieldAndAggregate
            Return BaseSelectField.BuildExpressionAndAggregate(Me.FieldExpression, Me.AggregateType)
        End Function

        Public Property IsParameter As Boolean Implements DAODataCommand.ISelectField.IsParameter
        Public Property ParameterName As String Implements DAODataCommand.ISelectField.ParameterName
        Public Property ParameterDefaultValue As Object Implements DAODataCommand.ISelectField.ParameterDefaultValue
        Public Property ParameterDataType As Data.DbType Implements DAODataCommand.ISelectField.ParameterDataType
        Public Property ParameterPosition As System.Nullable(Of Integer) Implements DAODataCommand.ISelectField.ParameterPosition
        Public Property SkipNameAs As Boolean Implements DAODataCommand.ISelectField.SkipNameAs

        Private m_Round As Boolean
        Private m_Customization As IFieldCustomizationProperties
        Private m_ColumnWidth As System.Nullable(Of Integer)
        Private m_HiddenInSearch As Boolean
        Private m_SystemReadOnly As BaseDisplayCustomization.IsReadonly
        Private m_Position As Integer
        Private m_SystemVisibility As BaseDisplayCustomization.Visibility
        ''' <summary>
        ''' Nothing means security has not ruled on visibility; SecurityVisible then falls back to
        ''' SystemVisibility.
        ''' </summary>
        Private m_securityVisible As System.Nullable(Of Boolean)
        ''' <summary>
        ''' Nothing means the user has no setting; UserVisible then reads True.
        ''' </summary>
        Private m_UserVisible As System.Nullable(Of Boolean)
        ''' <summary>
        ''' Nothing means no explicit security read-only. SecurityReadOnly then returns Editable
        ''' unless the system value forces ForExistingRecords.
        ''' </summary>
        Private m_securityReadOnly As System.Nullable(Of BaseDisplayCustomization.IsReadonly)
        Private m_systemDataType As Type
        Private m_FieldExpression As String
        Private m_NameAs As String
        Private m_AggregateType As SQLAggregateFunction
        Private m_groupByExpression As String
    End Class

    ''' <summary>
    ''' Holds the inputs for one display load: the display key, the caller's default select list
    ''' used as the master, the user's privileges, and an optional ModelState that LoadDisplay
    ''' writes flags into. Each load command receives the whole object.
    ''' </summary>
    Public Class DynamicProperties
        Public Sub New(p_displayKey As String, p_lstSelectDefault As List(Of IDisplayField), p_userPrivs As CommonBase.Interfaces.IPrivileges, p_modelState As ModelState)
            Me.DisplayKey = p_displayKey
            Me.SelectDefaultList = p_lstSelectDefault
            Me.UserPrivileges = p_userPrivs
            Me.ModelState = p_modelState
        End Sub

        Public Property DisplayKey() As String
            Get
                Return m_displayKey
            End Get
            Set(value As String)
                m_displayKey = value
            End Set
        End Property

        Public Property SelectDefaultList() As List(Of IDisplayField)
            Get
                Return Me.m_lstSelectDefault
            End Get
            Set(value As List(Of IDisplayField))
                Me.m_lstSelectDefault = value
            End Set
        End Property

        Public Property UserPrivileges() As CommonBase.Interfaces.IPrivileges
            Get
                Return Me.m_userPrivileges
            End Get
            Set(value As CommonBase.Interfaces.IPrivileges)
                Me.m_userPrivileges = value
            End Set
        End Property

        Public Property ModelState() As ModelState
            Get
                Return Me.m_modelState
            End Get
            Set(value As ModelState)
                Me.m_modelState = value
            End Set
        End Property

        Private m_displayKey As String
        Private m_lstSelectDefault As List(Of IDisplayField)
        Private m_userPrivileges As CommonBase.Interfaces.IPrivileges
        Private m_modelState As ModelState
    End Class

    Partial Public Class DynamicDisplay
        Inherits Root.DAOCore.DAODataCommand.BaseCommandManager

        ''' <summary>
        ''' Set by the two-argument LoadDisplay or through Props. The single-argument LoadDisplay
        ''' reads it throughout, so it must be set first.
        ''' </summary>
        Private m_props As DynamicProperties
        Private m_cmdDefaultDisplay As CoreCmdDefaultDisplay
        Private m_cmdProfileGroup As CoreCmdProfileDisplayGroup
        Private m_cmdProfileField As CoreCmdProfileDisplayField
        Private m_cmdUserDisplay As CoreCmdUserDisplay

        ''' <summary>
        ''' Every constructor builds the four commands after the base constructor has run, handing
        ''' each one this manager's BaseDataCommandArgs.
        ''' </summary>
        Public Sub New()
            Me.InitCommands()
        End Sub
        Public Sub New(p_cnx As Root.DAOCore.IConnectionManager)
            MyBase.New(p_cnx)
            Me.InitCommands()
        End Sub
        Public Sub New(p_daoManager As Root.DAOCore.IDAOManager)
            MyBase.New(p_daoManager)
            Me.InitCommands()
        End Sub

        Public Sub New(p_args As Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
            MyBase.New(p_args)
            InitCommands()
        End Sub


        Public Property Props() As DynamicProperties
            Get
                Return m_props
            End Get
            Set(value As DynamicProperties)
                m_props = value
            End Set
        End Property

        Public Overloads Function LoadDisplay(p_props As DynamicProperties, defaultTableName As String) As List(Of IDisplayField)
            Me.Props = p_props
            Return Me.LoadDisplay(defaultTableName)
        End Function

        ''' <summary>
        ''' Builds the final field list in fixed steps. The user's own rows become lstSelect. A
        ''' profile id of Guid.Empty means no profile applies, so the default rows are used;
        ''' otherwise the profile's rows are used. The display list is then reconciled against the
        ''' caller's default select list, and the user list against the reconciled display list.
        ''' Master values reach the user list only through the display list, so swapping the two
        ''' calls would let the user list miss them.
        ''' </summary>
        Public Overloads Function LoadDisplay(defaultTableName As String) As List(Of IDisplayField)
            Dim lstDisplay As List(Of IDisplayField)
            Dim lstSelect As List(Of IDisplayField) = m_cmdUserDisplay.LoadDisplay(Me.Props)
            Dim guidi As Guid = m_cmdProfileGroup.LoadProfileGuid(Me.Props)
            If guidi = Guid.Empty Then
                lstDisplay = m_cmdDefaultDisplay.LoadDisplay(Me.Props)
            Else
                lstDisplay = m_cmdProfileField.LoadDisplay(Me.Props, guidi)
            End If

            ' Aliases become expressions so that stored rows match when their field name equals
            ' the alias. Example: a select field t.Amount AS Amount becomes Amount, which matches
            ' a stored row named Amount.
            Dim lstOuterSelect As List(Of IDisplayField) = CreateOuterSelectList()
            ' Afterwards lstDisplay holds one entry per master field. Stored fields the master
            ' lacks are dropped, and master fields with no stored row are added as the master
            ' clones themselves.
            AddMissingFieldsToDisplayList(lstDisplay, lstOuterSelect)
            ' Runs the same reconcile with lstDisplay as master. Entries added here are the
            ' lstDisplay objects themselves, so the two lists can share instances.
            AddMissingFieldsToDisplayList(lstSelect, lstDisplay)

            ' ModelState is optional. When it is present, the display key is stored under
            ' LoadOnDemand_DisplayKeyForSave and UserViewSettings_Supported is set to True.
            If Not Props.ModelState Is Nothing Then
                Props.ModelState.HashTable.Item("LoadOnDemand_DisplayKeyForSave") = Props.DisplayKey
                Props.ModelState.HashTable.Item("UserViewSettings_Supported") = True
            End If

            ' Runs on the final list only. Because reconcile assigned Customization objects by
            ' reference, user entries and their master entries hold the same Customization
            ' instances.
            Dim lookup As New FieldCustomizationLookup(Me.DAOManager)
            lookup.GetCustomFieldNames(lstSelect, defaultTableName)

            Return lstSelect
        End Function

        ''' <summary>
        ''' Clones each default select field so that rewriting FieldExpression leaves the caller's
        ''' list untouched; Clone also gives each copy its own Customization.
        ''' </summary>
        Private Function CreateOuterSelectList() As List(Of IDisplayField)
            Dim lst As New List(Of IDisplayField)
            For Each item As IDisplayField In Props.SelectDefaultList
                Dim clone As IDisplayField = item.Clone
                clone.FieldExpression = clone.NameAs

                lst.Add(clone)
            Next

            Return lst
        End Function

        ''' <summary>
        ''' Columns are found by the field alias and skipped when the table lacks one, since
        ''' DataColumnCollection returns Nothing for an unknown name. The second loop runs after the
        ''' captions are set and covers every column, including those with no display field, so all
        ''' captions pass through ReplaceUnderscoreWithSpace.
        ''' </summary>
        Shared Sub ApplyDisplay(dt As DataTable, lstDisplay As List(Of IDisplayField))
            Dim dct As Dictionary(Of String, IDisplayField) = DisplayField.ListToDictionary(lstDisplay)

            For Each field As IDisplayField In lstDisplay
                Dim dc As DataColumn = dt.Columns.Item(field.NameAs)
                If dc Is Nothing Then
                    Continue For
                End If

                Dim column As String = dc.ColumnName
                Common.Display.Properties.ColumnVisible(dc, True) = field.SecurityVisible
                Common.Display.Properties.VisibleToUser(dc) = field.UserVisible
                Dim caption As String = field.Customization.Caption
                dc.Caption = caption
            Next
            For Each dc As DataColumn In dt.Columns
                dc.Caption = FieldCustomizationLookup.ReplaceUnderscoreWithSpace(dc.Caption)
            Next
        End Sub

        ''' <summary>
        ''' Returns the same instances typed as ISelectField, not copies, so edits through either
        ''' list affect both.
        ''' </summary>
        Shared Function ConvertDisplayListToSelectList(lstDisplay As List(Of IDisplayField)) As List(Of DAODataCommand.ISelectField)
            Dim count As Integer = lstDisplay.Count
            Dim lst As New List(Of DAODataCommand.ISelectField)(count)
            For Each field As IDisplayField In lstDisplay
                lst.Add(field)
            Next
            Return lst
        End Function

        ''' <summary>
        ''' Reconciles lstCustom in place against lstMaster, with both keyed by FieldExpression
        ''' through the private ListToDictionary below. Removal must come first: it guarantees every
        ''' remaining custom entry has a master entry, which the override step looks up with Item
        ''' and which would otherwise throw KeyNotFoundException. Example: custom A, X against
        ''' master A, B gives A carrying master values, followed by B.
        ''' </summary>
        Private Sub AddMissingFieldsToDisplayList(lstCustom As List(Of IDisplayField), lstMaster As List(Of IDisplayField))
            Dim dictCustom As Dictionary(Of String, IDisplayField) = ListToDictionary(lstCustom)
            Dim dictMaster As Dictionary(Of String, IDisplayField) = ListToDictionary(lstMaster)

            AddMissingFieldsToDisplayList_RemoveFieldsNoLongerInDatabase(dictCustom, dictMaster, lstCustom)
            AddMissingFieldsToDisplayList_OverrideCustomValuesFromMaster(dictMaster, lstCustom)
            AddMissingFieldsToDisplayList_AddMissingNowInDatabase(dictCustom, dictMaster, lstCustom)
        End Sub

        Private Sub AddMissingFieldsToDisplayList_RemoveFieldsNoLongerInDatabase(dictCustom As Dictionary(Of String, IDisplayField), dictMaster As Dictionary(Of String, IDisplayField), lstCustom As List(Of IDisplayField))
            ' Enumerates the dictionary while removing from the list, which is allowed because
            ' only the list changes. Kept entries stay in their original order.
            For Each pair As KeyValuePair(Of String, IDisplayField) In dictCustom
                If dictMaster.ContainsKey(pair.Key) Then Continue For

                lstCustom.Remove(pair.Value)
            Next
        End Sub

        Private Sub AddMissingFieldsToDisplayList_AddMissingNowInDatabase(dictCustom As Dictionary(Of String, IDisplayField), dictMaster As Dictionary(Of String, IDisplayField), lstCustom As List(Of IDisplayField))
            ' Appends the master's own objects, not copies, in dictionary enumeration order, after
            ' all kept custom entries.
            For Each pair As KeyValuePair(Of String, IDisplayField) In dictMaster
                If dictCustom.ContainsKey(pair.Key) Then Continue For
                lstCustom.Add(pair.Value)
            Next
        End Sub

        ''' <summary>
        ''' System visibility, data type, Customization and alias always come from the master.
        ''' Security values are copied only when the master set them explicitly, so a custom entry
        ''' otherwise keeps its own. SystemReadOnly is copied only when the master's value is
        ''' ForExistingRecords. Setting NameAs here is what gives loaded rows an alias, since
        ''' DisplayFieldLoadHelper never sets one.
        ''' </summary>
        Private Sub AddMissingFieldsToDisplayList_OverrideCustomValuesFromMaster(dictMaster As Dictionary(Of String, IDisplayField), lstCustom As List(Of IDisplayField))
            For Each itm As IDisplayField In lstCustom
                Dim masterField As IDisplayField = dictMaster.Item(itm.FieldExpression)
                itm.SystemVisibility = masterField.SystemVisibility
                itm.SystemDataType = masterField.SystemDataType
                If masterField.HasSecurityReadOnly Then
                    itm.SecurityReadOnly = masterField.SecurityReadOnly
                End If
                If masterField.HasSecurityVisible Then
                    itm.SecurityVisible = masterField.SecurityVisible
                End If
                If masterField.SystemReadOnly = BaseDisplayCustomization.IsReadonly.ForExistingRecords Then
                    itm.SystemReadOnly = masterField.SystemReadOnly
                End If
                ' Assigned by reference, so both entries share one Customization object
                ' afterwards.
                itm.Customization = masterField.Customization
                itm.NameAs = masterField.NameAs
            Next
        End Sub

        ''' <summary>
        ''' Keyed by FieldExpression, unlike DisplayField.ListToDictionary, which keys by NameAs. A
        ''' repeated or Nothing expression throws from Dictionary.Add.
        ''' </summary>
        Private Function ListToDictionary(lstFields As List(Of IDisplayField)) As Dictionary(Of String, IDisplayField)
            Dim dct As New Dictionary(Of String, IDisplayField)
            For Each field As IDisplayField In lstFields
                dct.Add(field.FieldExpression, field)
            Next
            Return dct
        End Function

        Private Sub InitCommands()
            m_cmdDefaultDisplay = New CoreCmdDefaultDisplay(Me.BaseDataCommandArgs)
            m_cmdProfileGroup = New CoreCmdProfileDisplayGroup(Me.BaseDataCommandArgs)
            m_cmdProfileField = New CoreCmdProfileDisplayField(Me.BaseDataCommandArgs)
            m_cmdUserDisplay = New CoreCmdUserDisplay(Me.BaseDataCommandArgs)
        End Sub

        Private Sub DisposeCommands()
            ' Errors are ignored so that one failing dispose does not stop the remaining commands
            ' from being released and cleared.
            On Error Resume Next
            ObjectHelper.DisposeExistingObject(m_cmdDefaultDisplay)
            m_cmdDefaultDisplay = Nothing
            ObjectHelper.DisposeExistingObject(m_cmdProfileGroup)
            m_cmdProfileGroup = Nothing
            ObjectHelper.DisposeExistingObject(m_cmdProfileField)
            m_cmdProfileField = Nothing
            ObjectHelper.DisposeExistingObject(m_cmdUserDisplay)
            m_cmdUserDisplay = Nothing
        End Sub

        Protected Overrides Sub DoDispose()
            DisposeCommands()
        End Sub


        ''' <summary>
        ''' Moves every command to this instance's connection manager whenever the base class
        ''' reports a new connection.
        ''' </summary>
        Protected Overrides Sub AfterConnectionSet()
            m_cmdDefaultDisplay.ConnectionManager = Me.ConnectionManager
            m_cmdProfileGroup.ConnectionManager = Me.ConnectionManager
            m_cmdProfileField.ConnectionManager = Me.ConnectionManager
            m_cmdUserDisplay.ConnectionManager = Me.ConnectionManager
        End Sub
    End Class

    ''' <summary>
    ''' Maps display rows from a reader to DisplayField objects. Column ordinals are resolved from
    ''' the first reader and then cached, so one helper instance must only see readers with the same
    ''' column layout and schema.
    ''' </summary>
    Friend Class DisplayFieldLoadHelper
        Private m_pos As FieldPosition

        Public Function LoadDisplayFromCommand(readDisplay As Data.Common.DbDataReader, schDisplay As BaseDisplayCustomization) As List(Of IDisplayField)
            Dim lstDisplay As New List(Of IDisplayField)

            If Me.Position Is Nothing Then
                Me.Position = New FieldPosition(readDisplay, schDisplay)
            End If

            ' Reads to the end of the current result set; an empty reader yields an empty list.
            While readDisplay.Read
                Dim field As New DisplayField
                With field
                    ' Only the expression is read here; NameAs stays unset until the reconcile
                    ' step copies it from the master.
                    .FieldExpression = readDisplay.GetString(Me.Position.FieldName)
                    ' The same Visible column means the user's choice for user rows and the
                    ' security setting for default or profile rows, feeding the separate layers in
                    ' DisplayField.
                    If TypeOf schDisplay Is UserDisplayCustomization Then
                        .UserVisible = readDisplay.GetBoolean(Me.Position.Visible)
                    Else
                        .SecurityVisible = readDisplay.GetBoolean(Me.Position.Visible)
                    End If
                    ' Position and width are read without a DBNull check, unlike HiddenInSearch
                    ' below, which treats null as not hidden.
                    .Position = readDisplay.GetInt32(Me.Position.Position)
                    .ColumnWidth = readDisplay.GetInt32(Me.Position.ColumnWidth)
                    .HiddenInSearch = Not readDisplay.IsDBNull(Me.Position.HiddenInSearch) AndAlso readDisplay.GetBoolean(Me.Position.HiddenInSearch)
                    ' For schemas without a read-only column, SecurityReadOnly stays unset and
                    ' HasSecurityReadOnly stays False.
                    If Me.Position.HasReadOnlyField Then
                        .SecurityReadOnly = CType(readDisplay.GetInt32(Me.Position.ReadOnlyValue), BaseDisplayCustomization.IsReadonly)
                    End If
                End With

                lstDisplay.Add(field)
            End While

            Return lstDisplay
        End Function

        ''' <summary>
        ''' Holds column ordinals looked up by the schema's column names; GetOrdinal throws if the
        ''' reader lacks any required column.
        ''' </summary>
        Private Class FieldPosition
            Public Sub New(readDisplay As Data.Common.DbDataReader, schDisplay As BaseDisplayCustomization)
                Me.FieldName = readDisplay.GetOrdinal(schDisplay(BaseDisplayCustomization.Fields.Field_Name, False))
                Me.Visible = readDisplay.GetOrdinal(schDisplay(BaseDisplayCustomization.Fields.Visible, False))
                Me.Position = readDisplay.GetOrdinal(schDisplay(BaseDisplayCustomization.Fields.Position, False))
                Me.ColumnWidth = readDisplay.GetOrdinal(schDisplay(BaseDisplayCustomization.Fields.Column_Width, False))
                Me.HiddenInSearch = readDisplay.GetOrdinal(schDisplay(BaseDisplayCustomization.Fields.Hidden_In_Search, False))
                Me.HasReadOnlyField = schDisplay.HasReadOnlyField
                If Me.HasReadOnlyField Then
                    Me.ReadOnlyValue = readDisplay.GetOrdinal(schDisplay.FnReadOnly)
                Else
                    ' The value -1 marks that the column is absent. It is never read, since every
                    ' read is guarded by HasReadOnlyField.
                    Me.ReadOnlyValue = -1
                End If
            End Sub

            Public Property FieldName As Integer
                Get
                    Return m_FieldName
                End Get
                Private Set(value As Integer)
                    m_FieldName = value
                End Set
            End Property
            Public Property Visible As Integer
                Get
                    Return m_Visible
                End Get
                Private Set(value As Integer)
                    m_Visible = value
                End Set
            End Property
            Public Property Position As Integer
                Get
                    Return m_Position
                End Get
                Private Set(value As Integer)
                    m_Position = value
                End Set
            End Property
            Public Property ColumnWidth As Integer
                Get
                    Return m_ColumnWidth
                End Get
                Private Set(value As Integer)
                    m_ColumnWidth = value
                End Set
            End Property
            Public Property HiddenInSearch As Integer
                Get
                    Return m_HiddenInSearch
                End Get
                Private Set(value As Integer)
                    m_HiddenInSearch = value
                End Set
            End Property
            Public Property HasReadOnlyField As Boolean
                Get
                    Return m_HasReadOnlyField
                End Get
                Set(value As Boolean)
                    m_HasReadOnlyField = value
                End Set
            End Property
            Public Property ReadOnlyValue As Integer
                Get
                    Return m_ReadOnlyValue
                End Get
                Set(value As Integer)
                    m_ReadOnlyValue = value
                End Set
            End Property

            Private m_FieldName As Integer
            Private m_Visible As Integer
            Private m_Position As Integer
            Private m_ColumnWidth As Integer
            Private m_HiddenInSearch As Integer
            Private m_HasReadOnlyField As Boolean
            Private m_ReadOnlyValue As Integer
        End Class
        Private Property Position As FieldPosition
            Get
                Return m_pos
            End Get
            Set(value As FieldPosition)
                m_pos = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds a field's caption and translation source names. Clone is a memberwise copy of three
    ''' strings, which yields an independent object because strings are immutable.
    ''' </summary>
    Friend Class CustomizationLookupProperties
        Implements IFieldCustomizationProperties


        Public Property Caption As String Implements IFieldCustomizationProperties.Caption
            Get
                Return m_Caption
            End Get
            Set(value As String)
                m_Caption = value
            End Set
        End Property

        ''' <summary>
        ''' Backed by m_FieldName, not by a field named after the property.
        ''' </summary>
        Public Property FieldNameTranslationSource As String Implements IFieldCustomizationProperties.FieldNameTranslationSource
            Get
                Return m_FieldName
            End Get
            Set(value As String)
                m_FieldName = value
            End Set
        End Property

        Public Property TableNameTranslationSource As String Implements IFieldCustomizationProperties.TableNameTranslationSource
            Get
                Return m_TableName
            End Get
            Set(value As String)
                m_TableName = value
            End Set
        End Property

        Private Function CloneObject() As Object Implements ICloneable.Clone
            Return MemberwiseClone()
        End Function

        Public Function Clone() As IFieldCustomizationProperties Implements IFieldCustomizationProperties.Clone
            Return DirectCast(CloneObject(), IFieldCustomizationProperties)
        End Function

        Private m_Caption As String
        Private m_FieldName As String
        Private m_TableName As String
    End Class

End Namespace
