Imports Unique.CAIRS.Common.Display.Defaults
Imports Unique.CAIRS.Common.Definitions.DBTypes
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.[Interface]
Imports Unique.CAIRS.Common.Display.Parts
Imports Unique.CAIRS.Common.Services
Imports Unique.Meta
Imports Unique.Utilities

Namespace Display

Partial Public Class Keys


#Region "Set Button Features Detailed"

    Partial Public Class SetButtonFeaturesDetailed
        Inherits DisplayClassBase

#Region "Class constants - acts as a restriction on the string names of things"


#End Region


#Region "Fill methods"

        ''' <summary>
        ''' List
        ''' </summary>
        ''' <param name="displaySchema"></param>
        ''' <param name="displayKey"></param>
        ''' <remarks></remarks>
        Private Sub Fill_SetButtonFeaturesDetailed_List(displaySchema As DisplaySchemaData, displayKey As String)
            ' Three instances of the view are made. view supplies the table name at the end, one
            ' instance becomes SourceSchema, and the one in the With block supplies the fields.
            Dim view As New Schema.View.SetButtonFeaturesDetailed
            displaySchema.SourceSchema = New Schema.View.SetButtonFeaturesDetailed
            With New Schema.View.SetButtonFeaturesDetailed
                For Each field As DBField In .ViewFields
                    ' Matching is on Contains, so any field whose PermName has "GUID" anywhere in
                    ' it is hidden and read-only, not just the key. "SwitchGUID" is hidden here,
                    ' but on the SwitchFeaturesDetailed screens, which test PermName = "GUID", it
                    ' stays visible and editable.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, field, _
                        FillReadOnlyBooleanToEnum(field.PermName.Contains("GUID")), _
                        .ViewName, FillVisibleBooleanToEnum(Not field.PermName.Contains("GUID")))
                Next
            End With
            displaySchema.DisplayTable.TableName = view.ViewName
        End Sub


#End Region

    End Class

#End Region
#Region "Switch Features Detailed"

    ''' <summary>
    ''' Class constants - acts as a restriction on the string names of things
    ''' </summary>
    ''' <remarks></remarks>
    Public Class SwitchFeaturesDetailed
        Inherits DisplayClassBase

        ''' <remarks>
        ''' This class name is positioned within two underscores on either side, example: spOffice___SwitchFeaturesDetailed.
        ''' Change or customization based on the sites stored procedures. 
        ''' </remarks>
#Region "Class constants - acts as a restriction on the string names of things"

        ' Deliberotely internal, if there is a need make this public it can be done.
        ' Most classes should be internal as they are not to be referenced directly, but will be accessed
        ' through the base class Key.vb
        ' The display key constants should be referenced in the Key.vb file
        Friend Const ClassName As String = "SwitchFeaturesDetailed"

        ''' <summary>
        ''' Keys are ClassName plus a suffix, e.g. "SwitchFeaturesDetailed.List". Renaming ClassName
        ''' changes every key string that callers must pass.
        ''' </summary>
        Public Const List As String = ClassName & ".List"
        Public Const InsertUpdate As String = ClassName & ".InsertUpdate" '/New/Update/Delete


#End Region

#Region "Properties"

        ''' <summary>
        ''' Empty for this class; only DisplayClassName and FriendlyName carry text.
        ''' </summary>
        Public Overrides ReadOnly Property Description As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName As String
            Get
                Return ClassName
            End Get
        End Property

        ''' <summary>
        ''' Returns the same text as ClassName, so renaming ClassName changes this name as well as
        ''' every key built from it.
        ''' </summary>
        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

#End Region


#Region "Fill methods"


#Region "Fill method overrides"

        ''' <summary>Fill displaySchema</summary>
        ''' <param name="displaySchema"></param>
        ''' <param name="displayKey"></param>
        ''' <remarks></remarks>
        Public Overrides Sub FillDisplaySchema(displaySchema As DisplaySchemaData, displayKey As String)
            Fill_SwitchFeaturesDetailed(displaySchema, displayKey)
        End Sub


#End Region

        ''' <summary>
        ''' Responsible for filling in display specific columns.
        ''' This selects between different fill functions within the class to fill in the columns for that
        ''' particular display.
        ''' </summary>
        ''' <param name="displaySchema">Display schema</param>
        ''' <param name="displayKey">Display key associated</param>
        ''' <remarks>The display key argument is a string so classes can be defined different to the
        ''' enum list and still be called effectively, allowing source control to not bottleneck on the enum
        ''' which can be changed frequently by different developers.</remarks>
        Private Sub Fill_SwitchFeaturesDetailed(displaySchema As DisplaySchemaData, displayKey As String)

            Select Case displayKey
                Case InsertUpdate
                    Fill_SwitchFeaturesDetailed_InsertUpdate(displaySchema, displayKey)
                Case List
                    Fill_SwitchFeaturesDetailed_List(displaySchema, displayKey)
                Case Else
                    ' An unknown key stops the fill before anything is added to the display table,
                    ' and SourceSchema is left unchanged. The message carries the key, e.g.
                    ' "Display key not available: Key name = SwitchFeaturesDetailed.Edit".
                    Throw New Exception("Display key not available: Key name = " & displayKey)
            End Select

        End Sub

        ''' <summary>
        ''' add/modify
        ''' </summary>
        ''' <param name="displaySchema"></param>
        ''' <param name="displayKey"></param>
        ''' <remarks></remarks>
        Private Sub Fill_SwitchFeaturesDetailed_InsertUpdate(displaySchema As DisplaySchemaData, displayKey As String)
            ' view supplies the final table name, so the display table is named after the view,
            ' not after a table.
            Dim view As New Schema.View.SwitchFeaturesDetailed
            displaySchema.SourceSchema = New Schema.View.SwitchFeaturesDetailed
            With New Schema.View.SwitchFeaturesDetailed
                For Each field As DBField In .ViewFields
                    ' Exact match on "GUID": only the key column is read-only and hidden. Columns
                    ' such as "SwitchGUID" stay visible and editable.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, field, _
                        FillReadOnlyBooleanToEnum(field.PermName = "GUID"), _
                        .ViewName, FillVisibleBooleanToEnum(field.PermName <> "GUID"))
                Next
            End With
            displaySchema.DisplayTable.TableName = view.ViewName
        End Sub

        ''' <summary>
        ''' List
        ''' </summary>
        ''' <param name="displaySchema"></param>
        ''' <param name="displayKey"></param>
        ''' <remarks></remarks>
        Private Sub Fill_SwitchFeaturesDetailed_List(displaySchema As DisplaySchemaData, displayKey As String)
            ' The display table takes the view name, and fields come from ViewFields rather than
            ' DBFields.
            Dim view As New Schema.View.SwitchFeaturesDetailed
            displaySchema.SourceSchema = New Schema.View.SwitchFeaturesDetailed
            With New Schema.View.SwitchFeaturesDetailed
                For Each field As DBField In .ViewFields
                    ' Every column, GUID included, is read-only for existing records. GUID is also
                    ' hidden through the visibility argument.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, field, _
                        BaseDisplayCustomization.IsReadonly.ForExistingRecords, _
                        .ViewName, _
                        FillVisibleBooleanToEnum(field.PermName <> "GUID"))
                Next
            End With
            displaySchema.DisplayTable.TableName = view.ViewName
        End Sub


#End Region

    End Class
#End Region

#Region " HuntGroup "

    ''' <summary>
    ''' Display layouts for switch hunt groups, keyed by "HuntGroup.InsertUpdate" and
    ''' "HuntGroup.Select".
    ''' </summary>
    Public Class HuntGroup
        Inherits DisplayClassBase

        ''' <remarks>
        ''' This class name is positioned within two underscores on either side, example: spOffice___SwitchSetupTier1.
        ''' Change or customization based on the sites stored procedures. 
        ''' </remarks>
#Region "Class constants - acts as a restriction on the string names of things"

        ' Deliberotely internal, if there is a need make this public it can be done.
        ' Most classes should be internal as they are not to be referenced directly, but will be accessed
        ' through the base class Key.vb
        ' The display key constants should be referenced in the Key.vb file
        Friend Const ClassName As String = "HuntGroup"

        ''' <summary>
        ''' The constant is named InsertUpdateList, but its text is "HuntGroup.InsertUpdate".
        ''' Callers must pass that exact string, and Select Case compares the whole key.
        ''' </summary>
        Public Const InsertUpdateList As String = ClassName & ".InsertUpdate"
        ''' <summary>
        ''' Select is a Visual Basic keyword, so it needs brackets to be used as a constant name.
        ''' The key text is "HuntGroup.Select".
        ''' </summary>
        Public Const [Select] As String = ClassName & ".Select"

#End Region

#Region "Properties"

        Public Overrides ReadOnly Property Description As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName As String
            Get
                Return ClassName
            End Get
        End Property

        ''' <summary>
        ''' Same text as ClassName, "HuntGroup".
        ''' </summary>
        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

#End Region

#Region "Fill methods"

#Region "Fill method overrides"

        ''' <summary>
        ''' Fill displaySchema
        ''' </summary>
        ''' <param name="displaySchema"></param>
        ''' <param name="displayKey"></param>
        ''' <remarks></remarks>
        Public Overrides Sub FillDisplaySchema(displaySchema As DisplaySchemaData, displayKey As String)
            Fill_HuntGroup(displaySchema, displayKey)
        End Sub


#End Region

        ''' <summary>
        ''' Responsible for filling in display specific columns.
        ''' This selects between different fill functions within the class to fill in the columns for that
        ''' particular display.
        ''' </summary>
        ''' <param name="displaySchema">Display schema</param>
        ''' <param name="displayKey">Display key associated</param>
        ''' <remarks>The display key argument is a string so classes can be defined different to the
        ''' enum list and still be called effectively, allowing source control to not bottleneck on the enum
        ''' which can be changed frequently by different developers.</remarks>
        Private Sub Fill_HuntGroup(displaySchema As DisplaySchemaData, displayKey As String)

            ' SourceSchema must be set before the Select because both sub-fills read
            ' displaySchema.SourceSchema.TableOrViewName for every field. Moving this below the
            ' Select would stamp the columns with whatever schema the caller left there. It also
            ' means an unknown key still replaces SourceSchema before the exception.
            displaySchema.SourceSchema = New Schema.SwitchHuntGroup

            Select Case displayKey
                Case InsertUpdateList
                    Fill_HuntGroup_InsertUpdateList(displaySchema, displayKey)
                Case [Select]
                    Fill_HuntGroup_Select(displaySchema, displayKey)
                Case Else
                    ' Keys other than the two constants above go to
                    ' ThrowDisplayItemClassNotFoundException instead of filling a layout.
                    ThrowDisplayItemClassNotFoundException(displayKey)
            End Select

        End Sub

        ''' <summary>
        ''' Insert/Update
        ''' </summary>
        ''' <param name="displaySchema"></param>
        ''' <param name="displayKey"></param>
        ''' <remarks></remarks>
        Private Sub Fill_HuntGroup_InsertUpdateList(displaySchema As DisplaySchemaData, displayKey As String)

            Dim view As New Schema.SwitchHuntGroup
            With New Schema.SwitchHuntGroup
                For Each field As DBField In .DBFields
                    ' The record key and the parent switch key are hidden but still added as
                    ' editable columns, so they stay in the display table for saving. Every other
                    ' column is shown and editable, with no read-only-for-existing rule on this
                    ' screen.
                    If field.PermName = Schema.SwitchHuntGroup.Fields.GUID.ToString OrElse _
                          field.PermName = Schema.SwitchHuntGroup.Fields.SwitchGUID.ToString Then
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, field, _
                                          BaseDisplayCustomization.IsReadonly.Editable, displaySchema.SourceSchema.TableOrViewName, _
                                          BaseDisplayCustomization.Visibility.FalseValue)
                    Else
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, field, _
                                      BaseDisplayCustomization.IsReadonly.Editable, displaySchema.SourceSchema.TableOrViewName, _
                                      BaseDisplayCustomization.Visibility.TrueValue)
                    End If
                Next

            End With
            ' The display table takes the SwitchHuntGroup table name, matching the TableOrViewName
            ' stamped on each column.
            displaySchema.DisplayTable.TableName = view.TableName

        End Sub

        ''' <summary>
        ''' Select
        ''' </summary>
        ''' <param name="displaySchema"></param>
        ''' <param name="displayKey"></param>
        ''' <remarks></remarks>
        Private Sub Fill_HuntGroup_Select(displaySchema As DisplaySchemaData, displayKey As String)

            Dim view As New Schema.SwitchHuntGroup
            With view
                For Each field As DBField In .DBFields
                    ' Only Description, Hunt_Group_Type and Ring_Type are shown and editable. GUID
                    ' and SwitchGUID are hidden, and any other column is shown but read-only once
                    ' the record exists.
                    If field.PermName = .Fn(Schema.SwitchHuntGroup.Fields.Description, False) OrElse _
                          field.PermName = .Fn(Schema.SwitchHuntGroup.Fields.Hunt_Group_Type, False) OrElse _
                          field.PermName = .Fn(Schema.SwitchHuntGroup.Fields.Ring_Type, False) Then
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, field, _
                                          BaseDisplayCustomization.IsReadonly.Editable, displaySchema.SourceSchema.TableOrViewName, _
                                          BaseDisplayCustomization.Visibility.TrueValue)
                    ElseIf field.PermName = Schema.SwitchHuntGroup.Fields.GUID.ToString OrElse _
                            field.PermName = Schema.SwitchHuntGroup.Fields.SwitchGUID.ToString Then
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, field, _
                                          BaseDisplayCustomization.IsReadonly.Editable, displaySchema.SourceSchema.TableOrViewName, _
                                          BaseDisplayCustomization.Visibility.FalseValue)
                    Else
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, field, _
                                          BaseDisplayCustomization.IsReadonly.ForExistingRecords, _
                                          displaySchema.SourceSchema.TableOrViewName, _
                                          BaseDisplayCustomization.Visibility.TrueValue)
                    End If
                Next
            End With
            displaySchema.DisplayTable.TableName = view.TableName

        End Sub

#End Region

    End Class
#End Region

#Region " HuntGroupMember "

    ''' <summary>
    ''' Display layouts for switch hunt group members, keyed by "HuntGroupMember.InsertUpdate" and
    ''' "HuntGroupMember.Select".
    ''' </summary>
    Public Class HuntGroupMember
        Inherits DisplayClassBase

        ''' <remarks>
        ''' This class name is positioned within two underscores on either side, example: spOffice___SwitchSetupTier1.
        ''' Change or customization based on the sites stored procedures. 
        ''' </remarks>
#Region "Class constants - acts as a restriction on the string names of things"

        ' Deliberotely internal, if there is a need make this public it can be done.
        ' Most classes should be internal as they are not to be referenced directly, but will be accessed
        ' through the base class Key.vb
        ' The display key constants should be referenced in the Key.vb file
        Friend Const ClassName As String = "HuntGroupMember"

        ''' <summary>
        ''' The text is "HuntGroupMember.InsertUpdate". It differs from the HuntGroup key only by
        ''' ClassName, so the two keys never collide.
        ''' </summary>
        Public Const InsertUpdateList As String = ClassName & ".InsertUpdate"
        Public Const [Select] As String = ClassName & ".Select"

#End Region

#Region "Properties"

        Public Overrides ReadOnly Property Description As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName As String
            Get
                Return ClassName
            End Get
        End Property

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

#End Region

#Region "Fill methods"

#Region "Fill method overrides"

        ''' <summary>
        ''' Fill displaySchema
        ''' </summary>
        ''' <param name="displaySchema"></param>
        ''' <param name="displayKey"></param>
        ''' <remarks></remarks>
        Public Overrides Sub FillDisplaySchema(displaySchema As DisplaySchemaData, displayKey As String)
            Fill_HuntGroupMember(displaySchema, displayKey)
        End Sub


#End Region

        ''' <summary>
        ''' Responsible for filling in display specific columns.
        ''' This selects between different fill functions within the class to fill in the columns for that
        ''' particular display.
        ''' </summary>
        ''' <param name="displaySchema">Display schema</param>
        ''' <param name="displayKey">Display key associated</param>
        ''' <remarks>The display key argument is a string so classes can be defined different to the
        ''' enum list and still be called effectively, allowing source control to not bottleneck on the enum
        ''' which can be changed frequently by different developers.</remarks>
        Private Sub Fill_HuntGroupMember(displaySchema As DisplaySchemaData, displayKey As String)

            ' Set ahead of the Select because both member sub-fills pass
            ' displaySchema.SourceSchema.TableOrViewName into each field. Without it they would
            ' read a stale or empty schema.
            displaySchema.SourceSchema = New Schema.SwitchHuntGroupMember

            Select Case displayKey
                Case InsertUpdateList
                    Fill_HuntGroupMember_InsertUpdateList(displaySchema, displayKey)
                Case [Select]
                    Fill_HuntGroupMember_Select(displaySchema, displayKey)
                Case Else
                    ThrowDisplayItemClassNotFoundException(displayKey)
            End Select

        End Sub

        ''' <summary>
        ''' Insert/Update
        ''' </summary>
        ''' <param name="displaySchema"></param>
        ''' <param name="displayKey"></param>
        ''' <remarks></remarks>
        Private Sub Fill_HuntGroupMember_InsertUpdateList(displaySchema As DisplaySchemaData, displayKey As String)

            Dim view As New Schema.SwitchHuntGroupMember
            With New Schema.SwitchHuntGroupMember
                For Each field As DBField In .DBFields
                    ' Every column is editable. Only a field named exactly "GUID" is hidden, so
                    ' parent-key columns such as a hunt group GUID remain visible on this screen.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, field, _
                                      BaseDisplayCustomization.IsReadonly.Editable, displaySchema.SourceSchema.TableOrViewName, _
                                      FillVisibleBooleanToEnum(field.PermName <> "GUID"))
                Next

            End With
            displaySchema.DisplayTable.TableName = view.TableName

        End Sub


        ''' <summary>
        ''' Select
        ''' </summary>
        ''' <param name="displaySchema"></param>
        ''' <param name="displayKey"></param>
        ''' <remarks></remarks>
        Private Sub Fill_HuntGroupMember_Select(displaySchema As DisplaySchemaData, displayKey As String)

            Dim view As New Schema.SwitchHuntGroupMember
            With New Schema.SwitchHuntGroupMember
                For Each field As DBField In .DBFields
                    ' Both the record key and Member are hidden on the select screen. Every
                    ' column, hidden or shown, is read-only for existing records, so nothing here
                    ' can be changed after the row is saved.
                    If field.PermName = Schema.SwitchHuntGroupMember.Fields.GUID.ToString OrElse _
                              field.PermName = Schema.SwitchHuntGroupMember.Fields.Member.ToString Then
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, field, _
                                          BaseDisplayCustomization.IsReadonly.ForExistingRecords, _
                                          displaySchema.SourceSchema.TableOrViewName, _
                                          BaseDisplayCustomization.Visibility.FalseValue)
                    Else
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, field, _
                                      BaseDisplayCustomization.IsReadonly.ForExistingRecords, _
                                      displaySchema.SourceSchema.TableOrViewName, _
                                      BaseDisplayCustomization.Visibility.TrueValue)
                    End If
                Next

            End With
            displaySchema.DisplayTable.TableName = view.TableName

        End Sub

#End Region

    End Class
#End Region

#Region " OfficeHuntGroup "

    ''' <summary>
    ''' Display layouts for office hunt groups, keyed by "OfficeHuntGroup.InsertUpdate" and
    ''' "OfficeHuntGroup.List".
    ''' </summary>
    Public Class OfficeHuntGroup
        Inherits DisplayClassBase

        ''' <remarks>
        ''' This class name is positioned within two underscores on either side, example: spOffice___SwitchSetupTier1.
        ''' Change or customization based on the sites stored procedures. 
        ''' </remarks>
#Region "Class constants - acts as a restriction on the string names of things"

        ' Deliberotely internal, if there is a need make this public it can be done.
        ' Most classes should be internal as they are not to be referenced directly, but will be accessed
        ' through the base class Key.vb
        ' The display key constants should be referenced in the Key.vb file
        Friend Const ClassName As String = "OfficeHuntGroup"

        Public Const InsertUpdate As String = ClassName & ".InsertUpdate"
        Public Const List As String = ClassName & ".List"

#End Region

#Region "Properties"

        Public Overrides ReadOnly Property Description As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName As String
            Get
                Return ClassName
            End Get
        End Property

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

#End Region

#Region "Fill methods"

#Region "Fill method overrides"

        ''' <summary>
        ''' Fill displaySchema
        ''' </summary>
        ''' <param name="displaySchema"></param>
        ''' <param name="displayKey"></param>
        ''' <remarks></remarks>
        Public Overrides Sub FillDisplaySchema(displaySchema As DisplaySchemaData, displayKey As String)
            Fill_OfficeHuntGroup(displaySchema, displayKey)
        End Sub


#End Region

        ''' <summary>
        ''' Responsible for filling in display specific columns.
        ''' This selects between different fill functions within the class to fill in the columns for that
        ''' particular display.
        ''' </summary>
        ''' <param name="displaySchema">Display schema</param>
        ''' <param name="displayKey">Display key associated</param>
        ''' <remarks>The display key argument is a string so classes can be defined different to the
        ''' enum list and still be called effectively, allowing source control to not bottleneck on the enum
        ''' which can be changed frequently by different developers.</remarks>
        Private Sub Fill_OfficeHuntGroup(displaySchema As DisplaySchemaData, displayKey As String)

            ' Fill_OfficeHuntGroup_InsertUpdate reads SourceSchema.TableOrViewName, so this must
            ' come first. The List fill overwrites it with its own instance.
            displaySchema.SourceSchema = New Schema.OfficeHuntGroup

            Select Case displayKey
                Case InsertUpdate
                    Fill_OfficeHuntGroup_InsertUpdate(displaySchema, displayKey)
                Case List
                    Fill_OfficeHuntGroup_List(displaySchema, displayKey)
                Case Else
                    ThrowDisplayItemClassNotFoundException(displayKey)
            End Select

        End Sub

        ''' <summary>
        ''' Insert/Update
        ''' </summary>
        ''' <param name="displaySchema"></param>
        ''' <param name="displayKey"></param>
        ''' <remarks></remarks>
        Private Sub Fill_OfficeHuntGroup_InsertUpdate(displaySchema As DisplaySchemaData, displayKey As String)

            Dim view As New Schema.OfficeHuntGroup
            With New Schema.OfficeHuntGroup
                For Each field As DBField In .DBFields
                    ' Exact "GUID" match: the key is read-only and hidden, and every other column
                    ' is editable and visible.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, field, _
                                      FillReadOnlyBooleanToEnum(field.PermName = "GUID"), displaySchema.SourceSchema.TableOrViewName, _
                                      FillVisibleBooleanToEnum(field.PermName <> "GUID"))
                Next

            End With
            displaySchema.DisplayTable.TableName = view.TableName

        End Sub

        ''' <summary>
        ''' List
        ''' </summary>
        ''' <param name="displaySchema"></param>
        ''' <param name="displayKey"></param>
        ''' <remarks></remarks>
        Private Sub Fill_OfficeHuntGroup_List(displaySchema As DisplaySchemaData, displayKey As String)

            Dim view As New Schema.OfficeHuntGroup
            ' This replaces the SourceSchema set in Fill_OfficeHuntGroup with the same instance
            ' that is iterated and named below. The table name, the columns and SourceSchema
            ' therefore all come from one object.
            displaySchema.SourceSchema = view
            With view
                For Each field As DBField In .DBFields
                    ' Visibility is decided by the Fn match, but read-only by the literal "GUID"
                    ' test. The key column is read-only only when its PermName is exactly "GUID".
                    ' Every other column is editable and shown.
                    If field.PermName = .Fn(Schema.OfficeHuntGroup.Fields.GUID, False) Then
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, field, _
                            FillReadOnlyBooleanToEnum(field.PermName = "GUID"), view.TableName, _
                            BaseDisplayCustomization.Visibility.FalseValue)
                    Else
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, field, _
                        FillReadOnlyBooleanToEnum(field.PermName = "GUID"), view.TableName, _
                        BaseDisplayCustomization.Visibility.TrueValue)
                    End If
                Next

            End With
            displaySchema.DisplayTable.TableName = view.TableName

        End Sub

#End Region

    End Class
#End Region

#Region " OfficeHuntGroupMember "

    ''' <summary>
    ''' Display layouts for office hunt group members: List and InsertUpdate read the table, and
    ''' SelectByNumber reads the member list view.
    ''' </summary>
    Public Class OfficeHuntGroupMember
        Inherits DisplayClassBase

        ''' <remarks>
        ''' This class name is positioned within two underscores on either side, example: spOffice___SwitchSetupTier1.
        ''' Change or customization based on the sites stored procedures. 
        ''' </remarks>
#Region "Class constants - acts as a restriction on the string names of things"

        ' Deliberotely internal, if there is a need make this public it can be done.
        ' Most classes should be internal as they are not to be referenced directly, but will be accessed
        ' through the base class Key.vb
        ' The display key constants should be referenced in the Key.vb file
        Friend Const ClassName As String = "OfficeHuntGroupMember"

        Public Const List As String = ClassName & ".List"
        Public Const [InsertUpdate] As String = ClassName & ".InsertUpdate"
        ''' <summary>
        ''' The text is "OfficeHuntGroupMember.SelectByNumber". It selects the view-based layout,
        ''' not the table-based one.
        ''' </summary>
        Public Const [SelectByNumber] As String = ClassName & ".SelectByNumber"

#End Region

#Region "Properties"

        Public Overrides ReadOnly Property Description As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName As String
            Get
                Return ClassName
            End Get
        End Property

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

#End Region

#Region "Fill methods"

#Region "Fill method overrides"

        ''' <summary>
        ''' Fill displaySchema
        ''' </summary>
        ''' <param name="displaySchema"></param>
        ''' <param name="displayKey"></param>
        ''' <remarks></remarks>
        Public Overrides Sub FillDisplaySchema(displaySchema As DisplaySchemaData, displayKey As String)
            Fill_OfficeHuntGroupMember(displaySchema, displayKey)
        End Sub


#End Region

        ''' <summary>
        ''' Responsible for filling in display specific columns.
        ''' This selects between different fill functions within the class to fill in the columns for that
        ''' particular display.
        ''' </summary>
        ''' <param name="displaySchema">Display schema</param>
        ''' <param name="displayKey">Display key associated</param>
        ''' <remarks>The display key argument is a string so classes can be defined different to the
        ''' enum list and still be called effectively, allowing source control to not bottleneck on the enum
        ''' which can be changed frequently by different developers.</remarks>
        Private Sub Fill_OfficeHuntGroupMember(displaySchema As DisplaySchemaData, displayKey As String)


            ' No SourceSchema is set here, unlike the other dispatchers. Each branch assigns its
            ' own, since SelectByNumber reads the OfficeHuntGroupMemberList view while List and
            ' InsertUpdate read the OfficeHuntGroupMember table.
            Select Case displayKey
                Case List
                    Fill_OfficeHuntGroupMember_List(displaySchema, displayKey)
                Case [InsertUpdate]
                    Fill_OfficeHuntGroupMember_InsertUpdate(displaySchema, displayKey)
                Case [SelectByNumber]
                    Fill_OfficeHuntGroupMember_SelectByNumber(displaySchema, displayKey)
                Case Else
                    ThrowDisplayItemClassNotFoundException(displayKey)
            End Select

        End Sub


        ''' <summary>
        ''' Fill the list display schema
        ''' </summary>
        ''' <param name="displaySchema">Display Schema to fill</param>
        ''' <param name="displayKey">Display key name</param>
        ''' <remarks></remarks>
        Private Sub Fill_OfficeHuntGroupMember_List(displaySchema As DisplaySchemaData, displayKey As String)

            displaySchema.SourceSchema = New Schema.OfficeHuntGroupMember
            Dim table = New Schema.OfficeHuntGroupMember
            With table
                For Each field As DBField In .DBFields
                    ' The parent hunt group key is hidden and locked on existing records, so a
                    ' member cannot be moved to another group from the list. GUID is read-only and
                    ' hidden. The remaining columns are shown and editable.
                    If field.PermName = Schema.OfficeHuntGroupMember.Fields.OfficeHuntGroupGUID.ToString Then
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, field, _
                                          BaseDisplayCustomization.IsReadonly.ForExistingRecords, _
                                          table.TableName, _
                                          BaseDisplayCustomization.Visibility.FalseValue)
                    Else
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, field, _
                                          FillReadOnlyBooleanToEnum(field.PermName = "GUID"), _
                                          table.TableName, _
                                          FillVisibleBooleanToEnum(field.PermName <> "GUID"))
                    End If
                Next
            End With
            displaySchema.DisplayTable.TableName = table.TableName
        End Sub


        ''' <summary>
        ''' Insert/Update
        ''' </summary>
        ''' <param name="displaySchema"></param>
        ''' <param name="displayKey"></param>
        ''' <remarks></remarks>
        Private Sub Fill_OfficeHuntGroupMember_InsertUpdate(displaySchema As DisplaySchemaData, displayKey As String)

            displaySchema.SourceSchema = New Schema.OfficeHuntGroupMember
            With New Schema.OfficeHuntGroupMember
                For Each field As DBField In .DBFields
                    ' Same column rules as the List screen: OfficeHuntGroupGUID hidden and locked
                    ' on existing records, GUID read-only and hidden, all others editable and
                    ' shown.
                    If field.PermName = Schema.OfficeHuntGroupMember.Fields.OfficeHuntGroupGUID.ToString Then
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, field, _
                                          BaseDisplayCustomization.IsReadonly.ForExistingRecords, _
                                          .TableName, _
                                          BaseDisplayCustomization.Visibility.FalseValue)
                    Else
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, field, _
                                          FillReadOnlyBooleanToEnum(field.PermName = "GUID"), _
                                          .TableName, _
                                          FillVisibleBooleanToEnum(field.PermName <> "GUID"))
                    End If
                Next

                ' The table name is taken from the same instance whose fields were just added,
                ' while still inside the With block.
                displaySchema.DisplayTable.TableName = .TableName
            End With

        End Sub

        ''' <summary>
        ''' The select-by-number layout reads from the OfficeHuntGroupMemberList view. Fields
        ''' therefore come from ViewFields, and the display table is named after the view.
        ''' </summary>
        Private Sub Fill_OfficeHuntGroupMember_SelectByNumber(displaySchema As DisplaySchemaData, displayKey As String)

            Dim view As New Schema.View.OfficeHuntGroupMemberList
            ' SourceSchema is assigned here, before the loop, because each field below reads
            ' displaySchema.SourceSchema.TableOrViewName. Reordering would name the columns after
            ' the previous schema.
            displaySchema.SourceSchema = New Schema.View.OfficeHuntGroupMemberList

            With view
                For Each field As DBField In .ViewFields
                    ' Only the field named exactly "GUID" is read-only and hidden. Every other
                    ' view column is shown and editable.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, field, _
                                      FillReadOnlyBooleanToEnum(field.PermName = "GUID"), _
                                      displaySchema.SourceSchema.TableOrViewName, _
                                      FillVisibleBooleanToEnum(field.PermName <> "GUID"))
                Next
            End With
            displaySchema.DisplayTable.TableName = view.ViewName
        End Sub

#End Region

    End Class
#End Region


#Region " SwitchHuntGroup "

    Partial Public Class SwitchHuntGroup
        Inherits DisplayClassBase

        ''' <remarks>
        ''' This class name is positioned within two underscores on either side, example: spSwitch___SwitchSetupTier1.
        ''' Change or customization based on the sites stored procedures. 
        ''' </remarks>
#Region "Class constants - acts as a restriction on the string names of things"

        ' Deliberotely internal, if there is a need make this public it can be done.
        ' Most classes should be internal as they are not to be referenced directly, but will be accessed
        ' through the base class Key.vb
        ' The display key constants should be referenced in the Key.vb file
        Friend Const ClassName As String = "SwitchHuntGroup"

        Public Const List As String = ClassName & ".List"
        Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

#End Region

#Region "Properties"

        Public Overrides ReadOnly Property Description As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName As String
            Get
                Return ClassName
            End Get
        End Property

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

#End Region

#Region "Fill methods"

#Region "Fill method overrides"

        ''' <summary>Fill displaySchema</summary>
        ''' <param name="displaySchema"></param>
        ''' <param name="displayKey"></param>
        ''' <remarks></remarks>
        Public Overrides Sub FillDisplaySchema(displaySchema As DisplaySchemaData, displayKey As String)
            ' Unlike the Fill_ dispatchers in this file, layout comes from
            ' FillDisplaySchemaDefault, with the per-key item class chosen in GetDisplayItemClass
            ' below.
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

#End Region

        ''' <summary>
        ''' Responsible for filling in display specific columns. 
        ''' If sub-classed inherited classes can define specialised columns
        ''' that are defined more specifically for that display. 
        ''' Otherwise if on this general base class, use the Default columns.
        ''' </summary>
        ''' <remarks>The display key argument is a string so classes can be defined different to the
        ''' enum list and still be called effectively, allowing source control to not bottleneck on the enum
        ''' which can be changed frequently by different developers.</remarks>
        Public Overloads Overrides Function GetDisplayItemClass(displayKey As String) As DisplayItemBase

            ' Reference all display name subclass equivalents that are custom specific
            Select Case displayKey
                ' List and InsertUpdate map to the nested display item classes. Any other key
                ' falls through to the base lookup, so unknown keys are handled there rather than
                ' by a Throw here.
                Case List
                    Return New Keys.SwitchHuntGroup.DisplayList
                Case InsertUpdate
                    Return New Keys.SwitchHuntGroup.DisplayInsertUpdate

                Case Else
                    ' If not covered above, do default
                    Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

#End Region


    End Class
#End Region

#Region "SwitchHuntGroupMember"

    Partial Public Class SwitchHuntGroupMember
        Inherits DisplayClassBase

        ''' <remarks>
        ''' This class name is positioned within two underscores on either side, example: spSwitch___SwitchSetupTier1.
        ''' Change or customization based on the sites stored procedures. 
        ''' </remarks>
#Region "Class constants - acts as a restriction on the string names of things"

        ' Deliberotely internal, if there is a need make this public it can be done.
        ' Most classes should be internal as they are not to be referenced directly, but will be accessed
        ' through the base class Key.vb
        ' The display key constants should be referenced in the Key.vb file
        Friend Const ClassName As String = "SwitchHuntGroupMember"

        Public Const List As String = ClassName & ".List"
        Public Const InsertUpdate As String = ClassName & ".InsertUpdate"


#End Region

#Region "Properties"

        Public Overrides ReadOnly Property Description As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName As String
            Get
                Return ClassName
            End Get
        End Property

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

#End Region

#Region "Fill methods"

#Region "Fill method overrides"

        ''' <summary>Fill displaySchema</summary>
        ''' <param name="displaySchema"></param>
        ''' <param name="displayKey"></param>
        ''' <remarks></remarks>
        Public Overrides Sub FillDisplaySchema(displaySchema As DisplaySchemaData, displayKey As String)
            ' Columns are filled by FillDisplaySchemaDefault. The key-specific item class comes
            ' from GetDisplayItemClass.
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

#End Region

        ''' <summary>
        ''' Responsible for filling in display specific columns. 
        ''' If sub-classed inherited classes can define specialised columns
        ''' that are defined more specifically for that display. 
        ''' Otherwise if on this general base class, use the Default columns.
        ''' </summary>
        ''' <remarks>The display key argument is a string so classes can be defined different to the
        ''' enum list and still be called effectively, allowing source control to not bottleneck on the enum
        ''' which can be changed frequently by different developers.</remarks>
        Public Overloads Overrides Function GetDisplayItemClass(displayKey As String) As DisplayItemBase

            ' Reference all display name subclass equivalents that are custom specific
            Select Case displayKey
                ' List and InsertUpdate map to the nested member display item classes. Other keys
                ' go to the base GetDisplayItemClass.
                Case List
                    Return New Keys.SwitchHuntGroupMember.DisplayList
                Case InsertUpdate
                    Return New Keys.SwitchHuntGroupMember.DisplayInsertUpdate

                Case Else
                    ' If not covered above, do default
                    Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

#End Region


    End Class
#End Region
#Region "Intercom Group"

    ''' <summary>
    ''' Class constants - acts as a restriction on the string names of things
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class IntercomGroup
        Inherits DisplayClassBase

        ''' <remarks>
        ''' This class name is positioned within two underscores on either side, example: spOffice___SwitchFeaturesDetailed.
        ''' Change or customization based on the sites stored procedures. 
        ''' </remarks>
#Region "Class constants - acts as a restriction on the string names of things"

        ' Deliberotely internal, if there is a need make this public it can be done.
        ' Most classes should be internal as they are not to be referenced directly, but will be accessed
        ' through the base class Key.vb
        ' The display key constants should be referenced in the Key.vb file
        Friend Const ClassName As String = "IntercomGroup"

        Public Const InsertUpdate As String = ClassName & ".InsertUpdate" '/New/Update/Delete


#End Region

#Region "Properties"

        Public Overrides ReadOnly Property Description As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName As String
            Get
                Return ClassName
            End Get
        End Property

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

#End Region


#Region "Fill methods"


#Region "Fill method overrides"

        ''' <summary>
        ''' Fill displaySchema
        ''' </summary>
        ''' <param name="displaySchema"></param>
        ''' <param name="displayKey"></param>
        ''' <remarks></remarks>
        Public Overrides Sub FillDisplaySchema(displaySchema As DisplaySchemaData, displayKey As String)
            Fill_IntercomGroup(displaySchema, displayKey)
        End Sub


#End Region

        ''' <summary>
        ''' Responsible for filling in display specific columns.
        ''' This selects between different fill functions within the class to fill in the columns for that
        ''' particular display.
        ''' </summary>
        ''' <param name="displaySchema">Display schema</param>
        ''' <param name="displayKey">Display key associated</param>
        ''' <remarks>The display key argument is a string so classes can be defined different to the
        ''' enum list and still be called effectively, allowing source control to not bottleneck on the enum
        ''' which can be changed frequently by different developers.</remarks>
        Private Sub Fill_IntercomGroup(displaySchema As DisplaySchemaData, displayKey As String)

            ' Set before dispatch so the sub-fills can read the IntercomGroup schema from
            ' displaySchema.
            displaySchema.SourceSchema = New Schema.IntercomGroup

            ' SourceSchema has already been replaced by the time an unknown key reaches the Case
            ' Else.
            Select Case displayKey
                Case InsertUpdate
                    Fill_IntercomGroup_InsertUpdate(displaySchema, displayKey)
                Case List
                    Fill_IntercomGroup_List(displaySchema, displayKey)

                Case Else
                    ThrowDisplayItemClassNotFoundException(displayKey)
            End Select

        End Sub



#End Region

    End Class

#End Region

End Class
End Namespace
