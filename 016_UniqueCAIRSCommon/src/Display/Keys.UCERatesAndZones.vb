' Builds the column layouts used to show and edit the UCE rate, zone, call-type and digits-to-add
' tables, with one nested DisplayClassBase subclass per table. A caller passes a DisplaySchemaData
' and a display key string to FillDisplaySchema. The class stores a new schema object as the
' source schema and picks the InsertUpdate or List filler by exact key match. Any other key goes
' to ThrowDisplayItemClassNotFoundException. Each filler walks the schema's DBFields in order and
' hands each field to Fill__SingleField as editable, hiding the GUID column and, for rates and
' zone times, the parent GUID column; it then names the display table after the schema's table.
Namespace Display

  Partial Public Class Keys

#Region "UCE Schemas"

    Partial Public Class UCE_RateGroup : Inherits Display.Interfaces.DisplayClassBase

      ''' <summary>
      ''' All work goes to Fill_UCE_RateGroup. The DisplaySchemaData passed in is changed in place,
      ''' so the caller reads the result from its own object rather than from a return value.
      ''' </summary>
      Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        Fill_UCE_RateGroup(displaySchema, displayKey)
      End Sub

      ''' <summary>
      ''' Returns DisplayClassName unchanged, so the user-facing name and the internal class name
      ''' are the same string here.
      ''' </summary>
      Public Overrides ReadOnly Property FriendlyName() As String
        Get
          Return DisplayClassName
        End Get
      End Property

      ''' <summary>
      ''' Sets the source schema, then routes by key. For example, Keys.UCE_RateGroup.List reaches
      ''' Fill_UCE_RateGroup_List, while a key belonging to another class, such as "UCE_Rates.List",
      ''' falls to Case Else and throws.
      ''' </summary>
      Private Sub Fill_UCE_RateGroup(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        ' This assignment runs before the key is checked. An unknown key therefore still leaves
        ' displaySchema.SourceSchema replaced when the exception propagates.
        displaySchema.SourceSchema = New Schema.UCE_RateGroups
        Select Case displayKey
          Case Keys.UCE_RateGroup.InsertUpdate
            Fill_UCE_RateGroup_InsertUpdate(displaySchema, displayKey)
          Case Keys.UCE_RateGroup.List
            Fill_UCE_RateGroup_List(displaySchema, displayKey)
          Case Else
            ' Ends the call with an exception for a key not handled above; nothing is added to the
            ' display table on this path.
            ThrowDisplayItemClassNotFoundException(displayKey)
        End Select
      End Sub

      ''' <summary>
      ''' Adds one display column per DBField of UCE_RateGroups, in the order DBFields yields them.
      ''' Every column is editable, and only the GUID column is hidden.
      ''' </summary>
      Private Sub Fill_UCE_RateGroup_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        ' This is a second, separate UCE_RateGroups instance from the one stored as SourceSchema;
        ' fields and table name are read from this local one.
        Dim sSchema = New Schema.UCE_RateGroups
        For Each field As Unique.Utilities.DBField In sSchema.DBFields
          ' Each field's NameInView is compared with the name Fn builds for the GUID field. Fn is
          ' evaluated again on each pass of the loop.
          Select Case field.NameInView
            Case sSchema.Fn(Schema.UCE_RateGroups.Fields.GUID, False)
              ' The GUID column is still added to the display table, marked editable, but with
              ' Visibility.FalseValue so it stays in the layout while hidden.
              Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.Editable, sSchema.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
            Case Else
              ' Any field not matched above, including one newly added to UCE_RateGroups, becomes
              ' a visible, editable column with no change needed here.
              Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.Editable, sSchema.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
          End Select
        Next
        ' Set after the loop. With an empty DBFields only the name changes; if Fill__SingleField
        ' throws partway through, the table keeps its previous name.
        displaySchema.DisplayTable.TableName = sSchema.TableName
      End Sub

      ''' <summary>
      ''' Applies exactly the same rules as the InsertUpdate filler, so both keys currently yield
      ''' identical layouts. A change meant for both views must be made in both methods.
      ''' </summary>
      Private Sub Fill_UCE_RateGroup_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        Dim sSchema = New Schema.UCE_RateGroups
        For Each field As Unique.Utilities.DBField In sSchema.DBFields
          Select Case field.NameInView
            Case sSchema.Fn(Schema.UCE_RateGroups.Fields.GUID, False)
              Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.Editable, sSchema.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
            Case Else
              Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.Editable, sSchema.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
          End Select
        Next
        displaySchema.DisplayTable.TableName = sSchema.TableName
      End Sub

    End Class

    ''' <summary>
    ''' Display class for Schema.UCE_Rates. It differs from the rate-group layout by also hiding the
    ''' RateGroupsGUID column.
    ''' </summary>
    Public Class UCE_Rates : Inherits Display.Interfaces.DisplayClassBase
      ''' <summary>
      ''' The value reported by DisplayClassName, and through it by FriendlyName, for example
      ''' "UCE_Rates". Friend keeps it visible only within this assembly.
      ''' </summary>
      Friend Const ClassName As String = "UCE_Rates"

      ''' <summary>
      ''' Display keys are ClassName plus "." plus an action. Fill_UCE_Rates matches them as whole
      ''' strings, so a key with an extra or missing part does not match either case.
      ''' </summary>
      Public Const InsertUpdate As String = "UCE_Rates.InsertUpdate"
      Public Const List As String = "UCE_Rates.List"

      ''' <summary>
      ''' No description text is supplied for this display class.
      ''' </summary>
      Public Overrides ReadOnly Property Description As String
        Get
          Return String.Empty
        End Get
      End Property

      Public Overrides ReadOnly Property DisplayClassName() As String
        Get
          Return ClassName
        End Get
      End Property

      ''' <summary>
      ''' Entry point reached through DisplayClassBase; it delegates straight to Fill_UCE_Rates.
      ''' </summary>
      Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        Fill_UCE_Rates(displaySchema, displayKey)
      End Sub

      Public Overrides ReadOnly Property FriendlyName() As String
        Get
          Return DisplayClassName
        End Get
      End Property

      ''' <summary>
      ''' For example, "UCE_Rates.InsertUpdate" runs Fill_UCE_Rates_InsertUpdate, and
      ''' "UCE_Rates.Edit" reaches Case Else and throws after SourceSchema has already been set.
      ''' </summary>
      Private Sub Fill_UCE_Rates(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        displaySchema.SourceSchema = New Schema.UCE_Rates
        Select Case displayKey
          Case Keys.UCE_Rates.InsertUpdate
            Fill_UCE_Rates_InsertUpdate(displaySchema, displayKey)
          Case Keys.UCE_Rates.List
            Fill_UCE_Rates_List(displaySchema, displayKey)
          Case Else
            ThrowDisplayItemClassNotFoundException(displayKey)
        End Select
      End Sub

      ''' <summary>
      ''' Hides two columns, GUID and RateGroupsGUID, and shows every other UCE_Rates field as
      ''' editable.
      ''' </summary>
      Private Sub Fill_UCE_Rates_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        Dim sSchema = New Schema.UCE_Rates
        For Each field As Unique.Utilities.DBField In sSchema.DBFields
          Select Case field.NameInView
            ' Select Case takes the first matching Case, so a field whose view name equals the
            ' GUID name is settled here before RateGroupsGUID is checked.
            Case sSchema.Fn(Schema.UCE_Rates.Fields.GUID, False)
              Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.Editable, sSchema.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
            ' The link to the parent rate group is kept as a hidden column. It stays in the table,
            ' but the user does not see it.
            Case sSchema.Fn(Schema.UCE_Rates.Fields.RateGroupsGUID, False)
              Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.Editable, sSchema.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
            Case Else
              Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.Editable, sSchema.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
          End Select
        Next
        ' Names the display table from the local schema instance once every column has been added.
        displaySchema.DisplayTable.TableName = sSchema.TableName
      End Sub

      ''' <summary>
      ''' Same hiding rules as the InsertUpdate filler; editing this method alone changes only the
      ''' List layout.
      ''' </summary>
      Private Sub Fill_UCE_Rates_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        Dim sSchema = New Schema.UCE_Rates
        For Each field As Unique.Utilities.DBField In sSchema.DBFields
          Select Case field.NameInView
            Case sSchema.Fn(Schema.UCE_Rates.Fields.GUID, False)
              Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.Editable, sSchema.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
            ' Hidden in the list as well, so rate rows appear without their rate-group GUID.
            Case sSchema.Fn(Schema.UCE_Rates.Fields.RateGroupsGUID, False)
              Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.Editable, sSchema.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
            Case Else
              Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.Editable, sSchema.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
          End Select
        Next
        displaySchema.DisplayTable.TableName = sSchema.TableName
      End Sub

    End Class

    ''' <summary>
    ''' Display class for Schema.UCE_RateTypes. Its keys use the singular "UCE_RateType", so callers
    ''' must pass "UCE_RateType.List" and not the table's plural name.
    ''' </summary>
    Public Class UCE_RateType : Inherits Display.Interfaces.DisplayClassBase
      ''' <summary>
      ''' Also the FriendlyName value, since FriendlyName returns DisplayClassName, which returns
      ''' this constant.
      ''' </summary>
      Friend Const ClassName As String = "UCE_RateType"

      Public Const InsertUpdate As String = "UCE_RateType.InsertUpdate"
      Public Const List As String = "UCE_RateType.List"

      Public Overrides ReadOnly Property Description As String
        Get
          Return String.Empty
        End Get
      End Property

      Public Overrides ReadOnly Property DisplayClassName() As String
        Get
          Return ClassName
        End Get
      End Property

      ''' <summary>
      ''' Delegates to Fill_UCE_RateType, which performs the key dispatch.
      ''' </summary>
      Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        Fill_UCE_RateType(displaySchema, displayKey)
      End Sub

      Public Overrides ReadOnly Property FriendlyName() As String
        Get
          Return DisplayClassName
        End Get
      End Property

      ''' <summary>
      ''' Routes the two UCE_RateType keys to the UCE_RateTypes fillers; any other string throws via
      ''' ThrowDisplayItemClassNotFoundException.
      ''' </summary>
      Private Sub Fill_UCE_RateType(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        ' Replaced before the key is validated, as in the other classes.
        displaySchema.SourceSchema = New Schema.UCE_RateTypes
        Select Case displayKey
          Case Keys.UCE_RateType.InsertUpdate
            Fill_UCE_RateTypes_InsertUpdate(displaySchema, displayKey)
          Case Keys.UCE_RateType.List
            Fill_UCE_RateTypes_List(displaySchema, displayKey)
          Case Else
            ThrowDisplayItemClassNotFoundException(displayKey)
        End Select
      End Sub

      ''' <summary>
      ''' Only the GUID column is hidden; all other UCE_RateTypes fields are shown and editable.
      ''' </summary>
      Private Sub Fill_UCE_RateTypes_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        Dim sSchema = New Schema.UCE_RateTypes
        For Each field As Unique.Utilities.DBField In sSchema.DBFields
          Select Case field.NameInView
            Case sSchema.Fn(Schema.UCE_RateTypes.Fields.GUID, False)
              Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.Editable, sSchema.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
            Case Else
              Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.Editable, sSchema.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
          End Select
        Next
        ' The table name comes from UCE_RateTypes.TableName, not from the display key or
        ' ClassName.
        displaySchema.DisplayTable.TableName = sSchema.TableName
      End Sub

      ''' <summary>
      ''' Produces the same columns as the InsertUpdate filler for this table.
      ''' </summary>
      Private Sub Fill_UCE_RateTypes_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        Dim sSchema = New Schema.UCE_RateTypes
        For Each field As Unique.Utilities.DBField In sSchema.DBFields
          Select Case field.NameInView
            Case sSchema.Fn(Schema.UCE_RateTypes.Fields.GUID, False)
              Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.Editable, sSchema.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
            Case Else
              Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.Editable, sSchema.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
          End Select
        Next
        displaySchema.DisplayTable.TableName = sSchema.TableName
      End Sub

    End Class

    ''' <summary>
    ''' Display class for Schema.UCE_ZoneGroups. Its keys use the singular form "UCE_ZoneGroup".
    ''' </summary>
    Public Class UCE_ZoneGroup : Inherits Display.Interfaces.DisplayClassBase
      Friend Const ClassName As String = "UCE_ZoneGroup"

      Public Const InsertUpdate As String = "UCE_ZoneGroup.InsertUpdate"
      Public Const List As String = "UCE_ZoneGroup.List"

      Public Overrides ReadOnly Property Description As String
        Get
          Return String.Empty
        End Get
      End Property

      ''' <summary>
      ''' Returns ClassName, the same prefix that the two key constants carry.
      ''' </summary>
      Public Overrides ReadOnly Property DisplayClassName() As String
        Get
          Return ClassName
        End Get
      End Property

      Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        Fill_UCE_ZoneGroup(displaySchema, displayKey)
      End Sub

      Public Overrides ReadOnly Property FriendlyName() As String
        Get
          Return DisplayClassName
        End Get
      End Property

      ''' <summary>
      ''' Routes "UCE_ZoneGroup.InsertUpdate" and "UCE_ZoneGroup.List" to their fillers; anything
      ''' else throws.
      ''' </summary>
      Private Sub Fill_UCE_ZoneGroup(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        displaySchema.SourceSchema = New Schema.UCE_ZoneGroups
        Select Case displayKey
          Case Keys.UCE_ZoneGroup.InsertUpdate
            Fill_UCE_ZoneGroup_InsertUpdate(displaySchema, displayKey)
          Case Keys.UCE_ZoneGroup.List
            Fill_UCE_ZoneGroup_List(displaySchema, displayKey)
          Case Else
            ThrowDisplayItemClassNotFoundException(displayKey)
        End Select
      End Sub

      ''' <summary>
      ''' Hides only the GUID column of UCE_ZoneGroups and shows the remaining fields as editable.
      ''' </summary>
      Private Sub Fill_UCE_ZoneGroup_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        Dim sSchema = New Schema.UCE_ZoneGroups
        For Each field As Unique.Utilities.DBField In sSchema.DBFields
          Select Case field.NameInView
            Case sSchema.Fn(Schema.UCE_ZoneGroups.Fields.GUID, False)
              Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.Editable, sSchema.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
            Case Else
              Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.Editable, sSchema.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
          End Select
        Next
        ' Set last, after all columns are in place.
        displaySchema.DisplayTable.TableName = sSchema.TableName
      End Sub

      ''' <summary>
      ''' The same column rules as the InsertUpdate filler; the two differ only in the displayKey
      ''' passed on to Fill__SingleField.
      ''' </summary>
      Private Sub Fill_UCE_ZoneGroup_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        Dim sSchema = New Schema.UCE_ZoneGroups
        For Each field As Unique.Utilities.DBField In sSchema.DBFields
          Select Case field.NameInView
            Case sSchema.Fn(Schema.UCE_ZoneGroups.Fields.GUID, False)
              Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.Editable, sSchema.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
            Case Else
              Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.Editable, sSchema.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
          End Select
        Next
        displaySchema.DisplayTable.TableName = sSchema.TableName
      End Sub

    End Class

    ''' <summary>
    ''' Display class for the zone-time table. Inside Keys, the bare name UCE_ZoneTimes refers to
    ''' this class, which is why the table schema is always written as Schema.UCE_ZoneTimes.
    ''' </summary>
    Public Class UCE_ZoneTimes : Inherits Display.Interfaces.DisplayClassBase
      Friend Const ClassName As String = "UCE_ZoneTimes"

      Public Const InsertUpdate As String = "UCE_ZoneTimes.InsertUpdate"
      Public Const List As String = "UCE_ZoneTimes.List"

      Public Overrides ReadOnly Property Description As String
        Get
          Return String.Empty
        End Get
      End Property

      Public Overrides ReadOnly Property DisplayClassName() As String
        Get
          Return ClassName
        End Get
      End Property

      ''' <summary>
      ''' Delegates to Fill_UCE_ZoneTimes.
      ''' </summary>
      Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        Fill_UCE_ZoneTimes(displaySchema, displayKey)
      End Sub

      Public Overrides ReadOnly Property FriendlyName() As String
        Get
          Return DisplayClassName
        End Get
      End Property

      ''' <summary>
      ''' Routes the two UCE_ZoneTimes keys; for example "UCE_ZoneTimes.List" leads to
      ''' Fill_UCE_ZoneTimes_List.
      ''' </summary>
      Private Sub Fill_UCE_ZoneTimes(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        ' Qualified with Schema to reach the table schema rather than this display class of the
        ' same name.
        displaySchema.SourceSchema = New Schema.UCE_ZoneTimes
        Select Case displayKey
          Case Keys.UCE_ZoneTimes.InsertUpdate
            Fill_UCE_ZoneTimes_InsertUpdate(displaySchema, displayKey)
          Case Keys.UCE_ZoneTimes.List
            Fill_UCE_ZoneTimes_List(displaySchema, displayKey)
          Case Else
            ThrowDisplayItemClassNotFoundException(displayKey)
        End Select
      End Sub

      ''' <summary>
      ''' Hides GUID and ZoneGroupsGUID, mirroring how UCE_Rates hides its parent link.
      ''' </summary>
      Private Sub Fill_UCE_ZoneTimes_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        Dim sSchema = New Schema.UCE_ZoneTimes
        For Each field As Unique.Utilities.DBField In sSchema.DBFields
          Select Case field.NameInView
            Case sSchema.Fn(Schema.UCE_ZoneTimes.Fields.GUID, False)
              Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.Editable, sSchema.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
            ' The parent zone-group link stays in the display table as a hidden, editable column.
            Case sSchema.Fn(Schema.UCE_ZoneTimes.Fields.ZoneGroupsGUID, False)
              Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.Editable, sSchema.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
            Case Else
              Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.Editable, sSchema.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
          End Select
        Next
        ' Names the display table after the zone-time table.
        displaySchema.DisplayTable.TableName = sSchema.TableName
      End Sub

      ''' <summary>
      ''' Same two hidden columns in the list view as in the insert/update view.
      ''' </summary>
      Private Sub Fill_UCE_ZoneTimes_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        Dim sSchema = New Schema.UCE_ZoneTimes
        For Each field As Unique.Utilities.DBField In sSchema.DBFields
          Select Case field.NameInView
            Case sSchema.Fn(Schema.UCE_ZoneTimes.Fields.GUID, False)
              Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.Editable, sSchema.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
            Case sSchema.Fn(Schema.UCE_ZoneTimes.Fields.ZoneGroupsGUID, False)
              Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.Editable, sSchema.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
            Case Else
              Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.Editable, sSchema.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
          End Select
        Next
        displaySchema.DisplayTable.TableName = sSchema.TableName
      End Sub

    End Class

    ''' <summary>
    ''' Display class for Schema.UCE_CallTypes. It has the same name clash with the schema class as
    ''' UCE_ZoneTimes, resolved the same way with the Schema prefix.
    ''' </summary>
    Public Class UCE_CallTypes : Inherits Display.Interfaces.DisplayClassBase
      Friend Const ClassName As String = "UCE_CallTypes"

      Public Const InsertUpdate As String = "UCE_CallTypes.InsertUpdate"
      Public Const List As String = "UCE_CallTypes.List"

      Public Overrides ReadOnly Property Description As String
        Get
          Return String.Empty
        End Get
      End Property

      Public Overrides ReadOnly Property DisplayClassName() As String
        Get
          Return ClassName
        End Get
      End Property

      ''' <summary>
      ''' Delegates to Fill_UCE_CallTypes.
      ''' </summary>
      Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        Fill_UCE_CallTypes(displaySchema, displayKey)
      End Sub

      Public Overrides ReadOnly Property FriendlyName() As String
        Get
          Return DisplayClassName
        End Get
      End Property

      ''' <summary>
      ''' Dispatches on the two UCE_CallTypes keys; other keys reach
      ''' ThrowDisplayItemClassNotFoundException.
      ''' </summary>
      Private Sub Fill_UCE_CallTypes(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        ' Stored before validation, so a failing key still changes SourceSchema.
        displaySchema.SourceSchema = New Schema.UCE_CallTypes
        Select Case displayKey
          Case Keys.UCE_CallTypes.InsertUpdate
            Fill_UCE_CallTypes_InsertUpdate(displaySchema, displayKey)
          Case Keys.UCE_CallTypes.List
            Fill_UCE_CallTypes_List(displaySchema, displayKey)
          Case Else
            ThrowDisplayItemClassNotFoundException(displayKey)
        End Select
      End Sub

      ''' <summary>
      ''' Shows every UCE_CallTypes field except GUID, all editable.
      ''' </summary>
      Private Sub Fill_UCE_CallTypes_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        Dim sSchema = New Schema.UCE_CallTypes
        For Each field As Unique.Utilities.DBField In sSchema.DBFields
          Select Case field.NameInView
            Case sSchema.Fn(Schema.UCE_CallTypes.Fields.GUID, False)
              Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.Editable, sSchema.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
            Case Else
              Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.Editable, sSchema.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
          End Select
        Next
        ' Set after the loop, so it still applies when DBFields is empty.
        displaySchema.DisplayTable.TableName = sSchema.TableName
      End Sub

      ''' <summary>
      ''' Yields the same layout as the InsertUpdate filler for call types.
      ''' </summary>
      Private Sub Fill_UCE_CallTypes_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        Dim sSchema = New Schema.UCE_CallTypes
        For Each field As Unique.Utilities.DBField In sSchema.DBFields
          Select Case field.NameInView
            Case sSchema.Fn(Schema.UCE_CallTypes.Fields.GUID, False)
              Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.Editable, sSchema.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
            Case Else
              Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.Editable, sSchema.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
          End Select
        Next
        displaySchema.DisplayTable.TableName = sSchema.TableName
      End Sub

    End Class

    Partial Public Class UCE_DigitsToAdd : Inherits Display.Interfaces.DisplayClassBase
      ''' <summary>
      ''' Source of DisplayClassName and FriendlyName for the digits-to-add display class.
      ''' </summary>
      Friend Const ClassName As String = "UCE_DigitsToAdd"

      ''' <summary>
      ''' Matched as whole strings in Fill_UCE_DigitsToAdd.
      ''' </summary>
      Public Const InsertUpdate As String = "UCE_DigitsToAdd.InsertUpdate"
      Public Const List As String = "UCE_DigitsToAdd.List"

      Public Overrides ReadOnly Property Description As String
        Get
          Return String.Empty
        End Get
      End Property

      Public Overrides ReadOnly Property DisplayClassName() As String
        Get
          Return ClassName
        End Get
      End Property

      ''' <summary>
      ''' Delegates to Fill_UCE_DigitsToAdd.
      ''' </summary>
      Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        Fill_UCE_DigitsToAdd(displaySchema, displayKey)
      End Sub

      Public Overrides ReadOnly Property FriendlyName() As String
        Get
          Return DisplayClassName
        End Get
      End Property

      ''' <summary>
      ''' Sets Schema.UCE_DigitsToAdd as the source schema, then routes by key; an unmatched key
      ''' throws.
      ''' </summary>
      Private Sub Fill_UCE_DigitsToAdd(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        displaySchema.SourceSchema = New Schema.UCE_DigitsToAdd
        Select Case displayKey
          Case Keys.UCE_DigitsToAdd.InsertUpdate
            Fill_UCE_DigitsToAdd_InsertUpdate(displaySchema, displayKey)
          Case Keys.UCE_DigitsToAdd.List
            Fill_UCE_DigitsToAdd_List(displaySchema, displayKey)
          Case Else
            ThrowDisplayItemClassNotFoundException(displayKey)
        End Select
      End Sub

      ''' <summary>
      ''' Hides the GUID column of UCE_DigitsToAdd and shows all other fields as editable.
      ''' </summary>
      Private Sub Fill_UCE_DigitsToAdd_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        Dim sSchema = New Schema.UCE_DigitsToAdd
        For Each field As Unique.Utilities.DBField In sSchema.DBFields
          Select Case field.NameInView
            Case sSchema.Fn(Schema.UCE_DigitsToAdd.Fields.GUID, False)
              Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.Editable, sSchema.TableName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
            Case Else
              Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.Editable, sSchema.TableName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
          End Select
        Next
        ' Names the display table after UCE_DigitsToAdd's table once all fields are added.
        displaySchema.DisplayTable.TableName = sSchema.TableName
      End Sub

    End Class

#End Region

  End Class

End Namespace
