' Declares the display classes for switch-related records. Each class derives from
' DisplayClassBase and has a ClassName constant from which its display keys are built, such as
' "SwitchGlobalSetting.List". Callers pass a DisplaySchemaData and one of these keys to
' FillDisplaySchema. Some classes route the key through a private Select Case to a method that
' walks a table schema's DBFields or a view's ViewFields and registers each field with
' Fill__SingleField, giving it a read-only mode, an owning table or view name and a visibility,
' and then name the display table. The other classes hand the call to the inherited
' FillDisplaySchemaDefault and map keys to item objects in GetDisplayItemClass, falling back to
' the base for unmatched keys. No fill method keeps state of its own; each writes only into the
' DisplaySchemaData it is given.
Option Explicit On
Option Strict On
Imports Unique.CAIRS.Common.Schema

Namespace Display
Partial Public Class Keys

    Partial Public Class SwitchRequest : Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase
#Region "XXXSwitchRequest"

#Region "Fill Display Schema"
        ''' <summary>
        ''' Registers seven SwitchRequest fields in a fixed order against a fresh schema instance.
        ''' Every field is read-only for existing records, and only SwitchGUID is hidden. The method
        ''' never inspects displayKey, so the same field set is written whatever key is passed in.
        ''' </summary>
        Private Sub Fill_SwitchRequest_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim switchRequestSchema As New Unique.CAIRS.Common.Schema.SwitchRequest
            With switchRequestSchema
                ' The schema's indexer looks each field up by its Fields enum value. Inside the
                ' With block, .TableName is that instance's table name, passed as the owning table
                ' of every field.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, switchRequestSchema(Schema.SwitchRequest.Fields.SwitchGUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .TableName, BaseDisplayCustomization.Visibility.FalseValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, switchRequestSchema(Schema.SwitchRequest.Fields.ScriptGUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .TableName, BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, switchRequestSchema(Schema.SwitchRequest.Fields.UserGUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .TableName, BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, switchRequestSchema(Schema.SwitchRequest.Fields.RequestDate), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .TableName, BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, switchRequestSchema(Schema.SwitchRequest.Fields.StartDate), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .TableName, BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, switchRequestSchema(Schema.SwitchRequest.Fields.Status), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .TableName, BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, switchRequestSchema(Schema.SwitchRequest.Fields.OrderGUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .TableName, BaseDisplayCustomization.Visibility.TrueValue)

                ' Runs after all fields are registered and overwrites any name the passed display
                ' table already had with the schema's table name.
                displaySchema.DisplayTable.TableName = .TableName
            End With
        End Sub

#End Region
#End Region

    End Class
    Partial Public Class SwitchScriptHistory : Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase
#Region "Const / Constructor / Description"
        ''' <summary>
        ''' Prefix of every key constant in this class and the value reported by DisplayClassName.
        ''' </summary>
        Friend Const ClassName As String = "SwitchScriptHistory"

        ''' <summary>
        ''' Evaluates to "SwitchScriptHistory.List". GetDisplayItemClass compares it with displayKey
        ''' as a whole string.
        ''' </summary>
        Public Const List As String = ClassName & ".List"
        ''' <summary>
        ''' Evaluates to "SwitchScriptHistory.List.Detail". It is a separate key: Select Case
        ''' compares whole strings, so this key never matches the List case even though it starts
        ''' with the same text.
        ''' </summary>
        Public Const ListDetail As String = ClassName & ".List.Detail"
        Public Sub New()
        End Sub
        ''' <summary>
        ''' Empty for this class. Callers that need readable text get it from FriendlyName, which
        ''' falls back to the class name.
        ''' </summary>
        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property
#End Region
        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property
        ''' <summary>
        ''' No field list is built here. The call goes to the inherited FillDisplaySchemaDefault,
        ''' and this class contributes only the per-key objects returned by GetDisplayItemClass.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String) 'Abstract 
            Me.FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub
        ''' <summary>
        ''' Returns DisplayClassName, so the friendly name is the same "SwitchScriptHistory" string
        ''' as ClassName.
        ''' </summary>
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property
        ''' <summary>
        ''' Each call creates a new item object for the matched key. Any other key, including
        ''' Nothing, is passed to the base implementation rather than answered here.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase

            Select Case displayKey
                Case List
                    Return New DisplayList
                Case ListDetail
                    Return New DisplayListDetail()

            End Select
            Return MyBase.GetDisplayItemClass(displayKey)
        End Function
    End Class
    ''' <summary>
    ''' Both of its keys produce the same editable field list from the SwitchSettingDefinition table
    ''' schema. They differ only in the key string passed on to Fill__SingleField.
    ''' </summary>
    Public Class SwitchSettingDefinition : Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase
#Region "SwitchSettingDefinition"
#Region "Schema"
#Region "Const / Constructor / Description"
        Friend Const ClassName As String = "SwitchSettingDefinition"

        ''' <summary>
        ''' "SwitchSettingDefinition.List" and "SwitchSettingDefinition.InsertUpdate" are the only
        ''' keys Fill_SwitchSettingDefinition acts on.
        ''' </summary>
        Public Const List As String = ClassName & ".List"
        Public Const InsertUpdate As String = ClassName & ".InsertUpdate"
        Public Sub New()
        End Sub
        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property
        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property
#End Region
        ''' <summary>
        ''' Routes through the local Fill_SwitchSettingDefinition rather than
        ''' FillDisplaySchemaDefault, so only the two keys declared above produce any fields.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, ByVal displayKey As String)

            Fill_SwitchSettingDefinition(displaySchema, displayKey)
        End Sub
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property
        Private Sub Fill_SwitchSettingDefinition(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            ' There is no Case Else. An unrecognised key leaves displaySchema untouched, with no
            ' SourceSchema, no fields and no table name assigned, and no error is raised.
            Select Case displayKey
                Case Keys.SwitchSettingDefinition.List
                    Fill_SwitchSettingDefinition_List(displaySchema, displayKey)
                Case Keys.SwitchSettingDefinition.InsertUpdate
                    Fill_SwitchSettingDefinition_InsertUpdate(displaySchema, displayKey)
            End Select
        End Sub

        ''' <summary>
        ''' SourceSchema is assigned before the loop because every field is registered with
        ''' SourceSchema.TableOrViewName. Moving the assignment after the loop would make the fields
        ''' read whatever SourceSchema held before.
        ''' </summary>
        Private Sub Fill_SwitchSettingDefinition_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            displaySchema.SourceSchema = New Schema.SwitchSettingDefinition
            ' The fields are enumerated from this second instance, while the owning name comes
            ' from the instance stored in SourceSchema. Both are the same schema type.
            Dim schemaRef As Schema.SwitchSettingDefinition = New Schema.SwitchSettingDefinition

            With schemaRef
                For Each fld As Unique.Utilities.DBField In .DBFields
                    ' Every field is Editable, and only its name decides visibility. A PermName
                    ' such as "DefinitionGUID" contains "GUID" and is hidden, while "Name" is
                    ' shown. String.Contains is case-sensitive, so a name containing "Guid" in
                    ' mixed case stays visible.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, fld,
                     BaseDisplayCustomization.IsReadonly.Editable,
                     displaySchema.SourceSchema.TableOrViewName,
                     FillVisibleBooleanToEnum(Not fld.PermName.Contains("GUID")))
                Next

                displaySchema.DisplayTable.TableName = .TableName
            End With
        End Sub
        ''' <summary>
        ''' Has the same effect as the InsertUpdate fill: the same schema, the Editable mode and the
        ''' same GUID-name hiding. The list display therefore gets no read-only columns.
        ''' </summary>
        Private Sub Fill_SwitchSettingDefinition_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            displaySchema.SourceSchema = New Schema.SwitchSettingDefinition
            Dim schemaRef As Schema.SwitchSettingDefinition = New Schema.SwitchSettingDefinition

            With schemaRef
                For Each fld As Unique.Utilities.DBField In .DBFields
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, fld,
                     BaseDisplayCustomization.IsReadonly.Editable,
                     displaySchema.SourceSchema.TableOrViewName,
                     FillVisibleBooleanToEnum(Not fld.PermName.Contains("GUID")))
                Next
                displaySchema.DisplayTable.TableName = .TableName
            End With
        End Sub

#End Region
#End Region

    End Class

    ''' <summary>
    ''' Fills its list from the SwitchGlobalSettingsDetailed view and its insert/update display from
    ''' the SwitchGlobalSetting table schema.
    ''' </summary>
    Public Class SwitchGlobalSetting : Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase
#Region "SwitchGlobalSetting"
#Region "Schema"
#Region "Const / Constructor / Description"
        Friend Const ClassName As String = "SwitchGlobalSetting"

        Public Const List As String = ClassName & ".List"
        Public Const InsertUpdate As String = ClassName & ".InsertUpdate"
        Public Sub New()
        End Sub
        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property
        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property
#End Region
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, ByVal displayKey As String)

            Fill_SwitchGlobalSetting(displaySchema, displayKey)
        End Sub
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property
        ''' <summary>
        ''' As in the other routers without Case Else, an unrecognised key falls through and nothing
        ''' is filled.
        ''' </summary>
        Private Sub Fill_SwitchGlobalSetting(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Select Case displayKey
                Case Keys.SwitchGlobalSetting.List
                    Fill_SwitchGlobalSetting_List(displaySchema, displayKey)
                Case Keys.SwitchGlobalSetting.InsertUpdate
                    Fill_SwitchGlobalSetting_InsertUpdate(displaySchema, displayKey)
            End Select
        End Sub

        ''' <summary>
        ''' One view instance serves both as SourceSchema and as the field source, so the field list
        ''' and the owning name passed for each field come from the same object.
        ''' </summary>
        Private Sub Fill_SwitchGlobalSetting_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim schemaRef As View.SwitchGlobalSettingsDetailed = New View.SwitchGlobalSettingsDetailed
            displaySchema.SourceSchema = schemaRef

            With schemaRef

                ' Iterates the view's ViewFields rather than DBFields and identifies each column
                ' by NameInView.
                For Each fld As Unique.Utilities.DBField In .ViewFields

                    ' In this method hiding depends on data type, not name. A column typed
                    ' System.Guid is hidden even if its name lacks "GUID", and a string column
                    ' whose name contains "GUID" stays visible.
                    Dim IsUniqueIdentifier As Boolean = (fld.DataType Is GetType(System.Guid))

                    Select Case fld.NameInView

                        ' Initial_Value is the only column left Editable in this list. The enum
                        ' member's ToString supplies the name that is compared with NameInView.
                        Case Schema.View.SwitchGlobalSettingsDetailed.Fields.Initial_Value.ToString
                            Fill__SingleField(displaySchema.DisplayTable, displayKey, fld, BaseDisplayCustomization.IsReadonly.Editable, displaySchema.SourceSchema.TableOrViewName, FillVisibleBooleanToEnum(Not IsUniqueIdentifier))
                        Case Schema.View.SwitchGlobalSettingsDetailed.Fields.Data_Type.ToString
                            ' Data_Type is read-only for existing records and is visible only when
                            ' a debugger is attached to the process. In a normal run it is hidden.
                            Fill__SingleField(displaySchema.DisplayTable, displayKey, fld, BaseDisplayCustomization.IsReadonly.ForExistingRecords, displaySchema.SourceSchema.TableOrViewName, FillVisibleBooleanToEnum(Debugger.IsAttached))
                        Case Else
                            ' Every other column is read-only for existing records and is hidden
                            ' only when its type is Guid.
                            Fill__SingleField(displaySchema.DisplayTable, displayKey, fld,
                             BaseDisplayCustomization.IsReadonly.ForExistingRecords,
                             displaySchema.SourceSchema.TableOrViewName,
                             FillVisibleBooleanToEnum(Not IsUniqueIdentifier))
                    End Select
                Next
                ' The display table takes the view's name, while PrimaryTableName is set
                ' separately to ClassName, the string "SwitchGlobalSetting".
                displaySchema.DisplayTable.TableName = schemaRef.ViewName
                displaySchema.PrimaryTableName = ClassName
            End With
        End Sub
        ''' <summary>
        ''' Unlike the list, every table column is Editable here. Hiding uses the PermName "GUID"
        ''' test instead of the Guid data-type test.
        ''' </summary>
        Private Sub Fill_SwitchGlobalSetting_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            displaySchema.SourceSchema = New Schema.SwitchGlobalSetting
            Dim schemaRef As Schema.SwitchGlobalSetting = New Schema.SwitchGlobalSetting

            With schemaRef
                For Each fld As Unique.Utilities.DBField In .DBFields
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, fld,
                     BaseDisplayCustomization.IsReadonly.Editable,
                     displaySchema.SourceSchema.TableOrViewName,
                     FillVisibleBooleanToEnum(Not fld.PermName.Contains("GUID")))
                Next

                displaySchema.DisplayTable.TableName = .TableName
            End With
        End Sub

#End Region
#End Region

    End Class
    ''' <summary>
    ''' Follows the same split as SwitchGlobalSetting: a view-based list and a table-based
    ''' insert/update display.
    ''' </summary>
    Public Class SwitchCommonSetting : Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase
#Region "SwitchCommonSetting"
#Region "Schema"
#Region "Const / Constructor / Description"
        Friend Const ClassName As String = "SwitchCommonSetting"

        Public Const List As String = ClassName & ".List"
        Public Const InsertUpdate As String = ClassName & ".InsertUpdate"
        Public Sub New()
        End Sub
        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property
        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property
#End Region
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, ByVal displayKey As String)

            Fill_SwitchCommonSetting(displaySchema, displayKey)
        End Sub
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property
        Private Sub Fill_SwitchCommonSetting(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Select Case displayKey
                Case Keys.SwitchCommonSetting.List
                    Fill_SwitchCommonSetting_List(displaySchema, displayKey)
                Case Keys.SwitchCommonSetting.InsertUpdate
                    Fill_SwitchCommonSetting_InsertUpdate(displaySchema, displayKey)
            End Select
        End Sub

        ''' <summary>
        ''' SourceSchema and schemaRef are two separate instances of the view. The fields come from
        ''' schemaRef and each field's owning name comes from SourceSchema.
        ''' </summary>
        Private Sub Fill_SwitchCommonSetting_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New View.SwitchCommonSettingsDetailed
            Dim schemaRef As View.SwitchCommonSettingsDetailed = New View.SwitchCommonSettingsDetailed

            With schemaRef

                For Each fld As Unique.Utilities.DBField In .ViewFields

                    Select Case fld.NameInView

                        ' Initial_Value stays Editable. Throughout this method hiding uses the
                        ' PermName "GUID" test rather than the data type.
                        Case Schema.View.SwitchCommonSettingsDetailed.Fields.Initial_Value.ToString
                            Fill__SingleField(displaySchema.DisplayTable, displayKey, fld, BaseDisplayCustomization.IsReadonly.Editable, displaySchema.SourceSchema.TableOrViewName, FillVisibleBooleanToEnum(Not fld.PermName.Contains("GUID")))
                        ' The name matched here comes from the SwitchGlobalSettingsDetailed Fields
                        ' enum. The matched column is read-only for existing records and is shown
                        ' only when a debugger is attached.
                        Case Schema.View.SwitchGlobalSettingsDetailed.Fields.Data_Type.ToString
                            Fill__SingleField(displaySchema.DisplayTable, displayKey, fld, BaseDisplayCustomization.IsReadonly.ForExistingRecords, displaySchema.SourceSchema.TableOrViewName, FillVisibleBooleanToEnum(Debugger.IsAttached))
                        Case Else
                            Fill__SingleField(displaySchema.DisplayTable, displayKey, fld,
                             BaseDisplayCustomization.IsReadonly.ForExistingRecords,
                             displaySchema.SourceSchema.TableOrViewName,
                             FillVisibleBooleanToEnum(Not fld.PermName.Contains("GUID")))
                    End Select

                Next
                ' The display table takes the view's name, and PrimaryTableName becomes ClassName,
                ' "SwitchCommonSetting".
                displaySchema.DisplayTable.TableName = schemaRef.ViewName
                displaySchema.PrimaryTableName = ClassName
            End With
        End Sub
        ''' <summary>
        ''' Every column of the SwitchCommonSetting table is Editable, and names containing "GUID"
        ''' are hidden.
        ''' </summary>
        Private Sub Fill_SwitchCommonSetting_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            displaySchema.SourceSchema = New Schema.SwitchCommonSetting
            Dim schemaRef As Schema.SwitchCommonSetting = New Schema.SwitchCommonSetting

            With schemaRef
                For Each fld As Unique.Utilities.DBField In .DBFields
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, fld,
                     BaseDisplayCustomization.IsReadonly.Editable,
                     displaySchema.SourceSchema.TableOrViewName,
                     FillVisibleBooleanToEnum(Not fld.PermName.Contains("GUID")))
                Next

                displaySchema.DisplayTable.TableName = .TableName
            End With
        End Sub

#End Region
#End Region

    End Class
    ''' <summary>
    ''' Offers a single key and a Shared entry point, so callers can fill its schema without holding
    ''' an instance.
    ''' </summary>
    Public Class SwitchRequestParameterDetailed : Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase
#Region "SwitchRequestParameterDetailed"
#Region "Schema"
#Region "Const / Constructor / Description"
        Friend Const ClassName As String = "SwitchRequestParameterDetailed"

        ''' <summary>
        ''' Although the constant is named InsertUpdateList, its value is
        ''' "SwitchRequestParameterDetailed.InsertUpdate", and incoming keys must equal that value.
        ''' </summary>
        Public Const InsertUpdateList As String = ClassName & ".InsertUpdate"
        Public Sub New()
        End Sub
        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property
        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property
#End Region

#Region "Fill Display Schema"
        ''' <summary>
        ''' Creates a short-lived instance and calls its FillDisplaySchema. Nothing carries over
        ''' between calls, so repeated calls behave the same.
        ''' </summary>
        Public Shared Sub DoFillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim displayClass As New Keys.SwitchRequestParameterDetailed
            displayClass.FillDisplaySchema(displaySchema, displayKey)
        End Sub
        Public Overloads Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Fill_SwitchRequestParametersDetailed(displaySchema, displayKey)
        End Sub
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property
        ''' <summary>
        ''' SourceSchema is replaced before the key check. Even an unmatched key therefore leaves
        ''' the schema pointing at the view, with no fields added and no table name set.
        ''' </summary>
        Private Sub Fill_SwitchRequestParametersDetailed(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            displaySchema.SourceSchema = New View.SwitchRequestParameterDetailed
            Select Case displayKey
                Case Keys.SwitchRequestParameterDetailed.InsertUpdateList
                    Fill_SwitchRequestParametersDetailed_InsertUpdateList(displaySchema, displayKey)
            End Select
        End Sub
        Private Sub Fill_SwitchRequestParametersDetailed_InsertUpdateList(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            ' The fields come from this instance, while SourceSchema holds a different instance of
            ' the same view.
            Dim schemaRef As Schema.View.SwitchRequestParameterDetailed = New Schema.View.SwitchRequestParameterDetailed

            With schemaRef
                For Each fld As Unique.Utilities.DBField In .ViewFields
                    Dim visibility As BaseDisplayCustomization.Visibility
                    Dim readonlyVal As BaseDisplayCustomization.IsReadonly

                    ' Both branches use the ForExistingRecords read-only mode, so only visibility
                    ' differs. NameInView is compared with what .Fn returns for RequestGUID and
                    ' for SortOrder, and a match with either hides the column.
                    Select Case fld.NameInView
                        Case Is = .Fn(Schema.View.SwitchRequestParameterDetailed.Fields.RequestGUID),
                                   Is = .Fn(Schema.View.SwitchRequestParameterDetailed.Fields.SortOrder)
                            visibility = BaseDisplayCustomization.Visibility.FalseValue
                            readonlyVal = BaseDisplayCustomization.IsReadonly.ForExistingRecords
                        Case Else
                            visibility = BaseDisplayCustomization.Visibility.TrueValue
                            readonlyVal = BaseDisplayCustomization.IsReadonly.ForExistingRecords
                    End Select

                    ' The owning name passed here is schemaRef.ViewName directly, not
                    ' SourceSchema.TableOrViewName as in the other fill methods.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, fld, readonlyVal, schemaRef.ViewName, visibility)

                Next
                ' Runs after the loop, naming the display table after the view once all its
                ' columns are registered.
                displaySchema.DisplayTable.TableName = schemaRef.ViewName
            End With
        End Sub

#End Region
#End Region
#End Region

    End Class
    Partial Public Class SwitchHotLineIndex : Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase
#Region "Const / Constructor / Description"
        Friend Const ClassName As String = "SwitchHotLineIndex"

        Public Const List As String = ClassName & ".List"
        Public Const InsertUpdate As String = ClassName & ".InsertUpdate"
        Public Sub New()
        End Sub
        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property
#End Region
#Region "Fill Display Schema"
        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property
        ''' <summary>
        ''' Follows the same pattern as SwitchScriptHistory: no local field list, with the work
        ''' handed to FillDisplaySchemaDefault.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String) 'Abstract 
            Me.FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property
        ''' <summary>
        ''' The List and InsertUpdate keys each get a new item object. Every other key, Nothing
        ''' included, goes to the base implementation.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase

            Select Case displayKey
                Case List
                    Return New DisplayList
                Case InsertUpdate
                    Return New DisplayInsertUpdate
            End Select
            Return MyBase.GetDisplayItemClass(displayKey)
        End Function
#End Region
    End Class

    Partial Public Class SwitchWarmLineIndex : Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase
#Region "Const / Constructor / Description"
        Friend Const ClassName As String = "SwitchWarmLineIndex"

        Public Const List As String = ClassName & ".List"
        Public Const InsertUpdate As String = ClassName & ".InsertUpdate"
        Public Sub New()
        End Sub
        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property
#End Region
#Region "Fill Display Schema"
        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property
        ''' <summary>
        ''' Builds no field list of its own. Filling goes through the inherited default path, and
        ''' keys are mapped below.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String) 'Abstract 
            Me.FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property
        ''' <summary>
        ''' Same mapping as SwitchHotLineIndex with this class's own key strings:
        ''' "SwitchWarmLineIndex.List" and "SwitchWarmLineIndex.InsertUpdate".
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase

            Select Case displayKey
                Case List
                    Return New DisplayList
                Case InsertUpdate
                    Return New DisplayInsertUpdate
            End Select
            Return MyBase.GetDisplayItemClass(displayKey)
        End Function
#End Region
    End Class

    Partial Public Class SwitchExpansionModule : Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase
#Region "Const / Constructor / Description"
        Friend Const ClassName As String = "SwitchExpansionModule"

        Public Const List As String = ClassName & ".List"
        Public Sub New()
        End Sub
        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property
#End Region
#Region "Fill Display Schema"
        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property
        ''' <summary>
        ''' Delegates to FillDisplaySchemaDefault. The only item it maps is the nested DisplayList
        ''' defined in this class.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String) 'Abstract 
            Me.FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property
        ''' <summary>
        ''' Only "SwitchExpansionModule.List" is matched here. Other keys fall back to the base
        ''' implementation.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase

            Select Case displayKey
                Case List
                    Return New DisplayList
            End Select
            Return MyBase.GetDisplayItemClass(displayKey)
        End Function
        ''' <summary>
        ''' The list item for this class, built on the generic DisplayItemBase over the
        ''' ExpansionModule schema. The SchemaRef used in OrderByFields comes from that base.
        ''' </summary>
        Public Class DisplayList : Inherits Interfaces.DisplayItemBase(Of Schema.ExpansionModule)
            Public Sub New()
            End Sub
            ''' <summary>
            ''' Returns the outer class's List constant, so this item's key is the same string
            ''' GetDisplayItemClass matches when creating it.
            ''' </summary>
            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return List
                End Get
            End Property
            ''' <summary>
            ''' Builds no fields itself. It delegates to the inherited Fill_SkipGuidField and passes
            ''' Editable as the read-only mode.
            ''' </summary>
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Me.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub
            ''' <summary>
            ''' An empty string: this list names no parent GUID field.
            ''' </summary>
            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    Return String.Empty
                End Get
            End Property

            ''' <summary>
            ''' A one-element array that orders the list by the Expansion_Module field. The False
            ''' argument is passed to .Fn as shown.
            ''' </summary>
            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {SchemaRef.Fn(Schema.ExpansionModule.Fields.Expansion_Module, False)}
                End Get
            End Property

            ''' <summary>
            ''' Returns False, so this item does not ask for schema filling to be skipped.
            ''' </summary>
            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class
#End Region

    End Class

    Partial Public Class SwitchSettingsCisco : Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase
#Region "Const / Constructor / Description"
        Friend Const ClassName As String = "SwitchSettingsCisco"

        Public Const List As String = ClassName & ".List"
        Public Const InsertUpdate As String = ClassName & ".InsertUpdate"
        Public Sub New()
        End Sub
        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property
#End Region
#Region "Fill Display Schema"
        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property
        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String) 'Abstract 
            Me.FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase

            Select Case displayKey
                Case List
                    Return New DisplayList
                Case InsertUpdate
                    Return New DisplayInsertUpdate
            End Select
            Return MyBase.GetDisplayItemClass(displayKey)
        End Function
#End Region
    End Class

    Partial Public Class SetButtonFeaturesDetailed : Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

#Region "Const / Constructor / Description"
        Friend Const ClassName As String = "SetButtonFeaturesDetailed"

        Public Const List As String = ClassName & ".List"
        Public Const InsertUpdate As String = ClassName & ".InsertUpdate"
        ''' <summary>
        ''' Brackets are needed because Select is a Visual Basic keyword. The value is
        ''' "SetButtonFeaturesDetailed.Select", but Fill_SetButtonFeaturesDetailed has no case for
        ''' it, so passing it to FillDisplaySchema throws.
        ''' </summary>
        Public Const [Select] As String = ClassName & ".Select"
        Public Sub New()
        End Sub
        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property
#End Region
#Region "Fill Display Schema"
        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property
        ''' <summary>
        ''' Routes locally instead of calling FillDisplaySchemaDefault, so only the keys handled in
        ''' Fill_SetButtonFeaturesDetailed produce fields.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String) 'Abstract 
            Fill_SetButtonFeaturesDetailed(displaySchema, displayKey)
        End Sub
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property
        Private Sub Fill_SetButtonFeaturesDetailed(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            ' Unlike the other routers in this file, an unmatched key raises an exception instead
            ' of leaving the schema untouched.
            Select Case displayKey
                Case Keys.SetButtonFeaturesDetailed.InsertUpdate
                    Fill_SetButtonFeaturesDetailed_InsertUpdate(displaySchema, displayKey)

                Case Keys.SetButtonFeaturesDetailed.List
                    Fill_SetButtonFeaturesDetailed_List(displaySchema, displayKey)
                Case Else
                    ' A key of "X" gives the message "Display key not available: Key name = X". A
                    ' Nothing key matches no case and concatenates as empty text.
                    Throw New Exception("Display key not available: Key name = " & displayKey)
            End Select
        End Sub
        ''' <summary>
        ''' SourceSchema and schemaRef are separate instances of the view. Fields are taken from
        ''' schemaRef, and the owning name passed is its ViewName.
        ''' </summary>
        Private Sub Fill_SetButtonFeaturesDetailed_InsertUpdate(displaySchema As Defaults.DisplaySchemaData, displayKey As String)

            displaySchema.SourceSchema = New View.SetButtonFeaturesDetailed
            Dim schemaRef As View.SetButtonFeaturesDetailed = New View.SetButtonFeaturesDetailed


            With schemaRef
                For Each fld As Unique.Utilities.DBField In .ViewFields
                    ' One name test drives both settings in opposite senses. A PermName containing
                    ' "GUID" passes True to FillReadOnlyBooleanToEnum and False for visibility,
                    ' while any other name passes False and True.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, fld, FillReadOnlyBooleanToEnum(fld.PermName.Contains("GUID")), schemaRef.ViewName, FillVisibleBooleanToEnum(Not fld.PermName.Contains("GUID")))
                Next
                ' Runs after every view column is registered, naming the display table after the
                ' view.
                displaySchema.DisplayTable.TableName = schemaRef.ViewName
            End With
        End Sub

#End Region
    End Class

End Class
End Namespace
