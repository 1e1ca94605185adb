' Builds display-schema rows that tell the UI which fields of a data definition to show, in what
' order, and whether they can be edited. Private shared walkers loop over a source definition's
' fields and pick a visibility and a read-only mode for each one. They first set the
' DisplaySchemaData's SourceSchema, then append one DataRow per field to its DisplayTable, and
' name the table last. Every walker goes through Fill__SingleField, which turns the enum flags
' into booleans for Fill__SingleFieldOld, the only method that writes rows. The nested bulk-import
' display classes declare display-key strings, pass schema filling to the inherited default, and
' map keys to display item types.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.Table
Imports Unique.CAIRS.Common.Schema.View

Namespace Display
Partial Public Class Keys

    ''' <summary>
    ''' Turns the enums into booleans for Fill__SingleFieldOld. Only IsReadonly.ForExistingRecords
    ''' becomes True for read-only, and only Visibility.TrueValue becomes True for visible; any
    ''' other member, such as Editable or FalseValue, becomes False. With no optional arguments, the
    ''' field is editable and visible, and its table name is the empty string.
    ''' </summary>
    Private Shared Sub Fill__SingleField(ByVal displaySchema As DataTable, ByVal displayKey As String, ByVal fld As Unique.Utilities.DBField, Optional ByVal readOnlyValue As BaseDisplayCustomization.IsReadonly = BaseDisplayCustomization.IsReadonly.Editable, Optional ByVal tableName As String = "", Optional ByVal visibility As BaseDisplayCustomization.Visibility = BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleFieldOld(displaySchema, displayKey, fld, readOnlyValue = BaseDisplayCustomization.IsReadonly.ForExistingRecords, tableName, visibility = BaseDisplayCustomization.Visibility.TrueValue)
    End Sub

    ''' <summary>
    ''' Lets callers pass a computed condition where a Visibility is expected: True gives TrueValue
    ''' and False gives FalseValue.
    ''' </summary>
    Private Shared Function FillVisibleBooleanToEnum(ByVal isVisible As Boolean) As BaseDisplayCustomization.Visibility
        If isVisible Then
            Return BaseDisplayCustomization.Visibility.TrueValue
        Else
            Return BaseDisplayCustomization.Visibility.FalseValue
        End If
    End Function

    ''' <summary>
    ''' True gives ForExistingRecords and False gives Editable. These are the only two modes the
    ''' boolean path through Fill__SingleField can tell apart.
    ''' </summary>
    Private Shared Function FillReadOnlyBooleanToEnum(ByVal isReadOnly As Boolean) As BaseDisplayCustomization.IsReadonly
        If isReadOnly Then
            Return BaseDisplayCustomization.IsReadonly.ForExistingRecords
        Else
            Return BaseDisplayCustomization.IsReadonly.Editable
        End If
    End Function

    ''' <summary>
    ''' Appends one row describing one field. NewRow gives the row displaySchema's columns, so the
    ''' table must already have every column named below; the DataRow indexer throws
    ''' ArgumentException for an unknown column name.
    ''' </summary>
    Private Shared Sub Fill__SingleFieldOld(ByVal displaySchema As DataTable, ByVal displayKey As String, ByVal fld As Unique.Utilities.DBField, ByVal isReadOnly As Boolean, ByVal tableName As String, Optional ByVal isVisible As Boolean = True)
        ' This instance only resolves the column names of the display table from the Fields enum
        ' and FnReadOnly.
        Dim displayCustomization As New DisplayCustomization
        Dim row As DataRow
        row = displaySchema.NewRow
        row(displayCustomization(BaseDisplayCustomization.Fields.DisplayKey)) = displayKey
        ' Stores the field's NameInView, not its PermName, so each row carries the name the field
        ' has in the view.
        row(displayCustomization(BaseDisplayCustomization.Fields.Field_Name)) = fld.NameInView
        ' The read-only column name comes from FnReadOnly, while the other columns are resolved
        ' through the Fields indexer.
        row(displayCustomization.FnReadOnly) = isReadOnly
        row(displayCustomization(BaseDisplayCustomization.Fields.Visible)) = isVisible
        ' Position is one-based and follows insertion order because it is read before the Add
        ' below. An empty table gives 1, and a table already holding 4 rows gives 5, so changing a
        ' caller's loop order changes the display order.
        row(displayCustomization(BaseDisplayCustomization.Fields.Position)) = displaySchema.Rows.Count + 1
        row(displayCustomization(BaseDisplayCustomization.Fields.Table_Name)) = tableName
        ' The row joins the table only after every column is set.
        displaySchema.Rows.Add(row)
    End Sub

    ''' <summary>
    ''' Fills the display for a directory-type definition given as any IClsDataDefinition. Every
    ''' field gets ForExistingRecords, so only visibility differs between the three cases below.
    ''' </summary>
    Private Shared Sub Fill_DirectoryDefault(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String, ByVal obj As Unique.Utilities.IClsDataDefinition)
        ' Recorded before the loop so the schema object holds the definition its rows were built
        ' from.
        displaySchema.SourceSchema = obj
        For Each fld As Unique.Utilities.DBField In obj.DataFields
            ' Compares each field's NameInView with enum member names turned into strings by
            ' ToString. Cases are tested top to bottom and the first match wins.
            Select Case fld.NameInView

                ' These three DirectoryUnofficial flags still get a row and a position, but they
                ' are hidden.
                Case View.DirectoryUnofficial.Fields.IsMultiLineHuntMember.ToString, _
                     View.DirectoryUnofficial.Fields.IsMultiLineHuntPrimary.ToString, View.DirectoryUnofficial.Fields.IsSpeedDialGroup.ToString
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, fld, BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.TableOrViewName, BaseDisplayCustomization.Visibility.FalseValue)

                ' These five DirectoryList fields are always visible, so the GUID test in the Case
                ' Else does not apply to them.
                Case View.DirectoryList.Fields.Class_Of_Service.ToString, View.DirectoryList.Fields.Class_Of_Service_Name.ToString, _
                      View.DirectoryList.Fields.Class_Of_Restriction.ToString, View.DirectoryList.Fields.Class_Of_Restriction_Name.ToString, _
                      View.DirectoryList.Fields.Account_Number.ToString
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, fld, BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.TableOrViewName, BaseDisplayCustomization.Visibility.TrueValue)

                Case Else

                    ' Any other field is visible unless its PermName contains "GUID". The test
                    ' uses PermName, not NameInView, and String.Contains is case-sensitive: a
                    ' PermName of "BuildingGUID" is hidden, while "BuildingGuid" stays visible.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, fld, BaseDisplayCustomization.IsReadonly.ForExistingRecords, obj.TableOrViewName, FillVisibleBooleanToEnum(Not fld.PermName.Contains("GUID")))

            End Select
        Next fld

        ' The table is named after the source only once all rows exist, using TableOrViewName as
        ' the Table_Name column did.
        displaySchema.DisplayTable.TableName = obj.TableOrViewName

        ' Both flags are set only after the rows and the table name are in place.
        displaySchema.SkipFillSchema = True
        displaySchema.LimitBySite = True
    End Sub


    ''' <summary>Display schema for terminal connection path table by Terminals, Frames, or Paths as required</summary>
    Private Shared Sub Fill_TerminalConnectionPath(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        ' Chooses the list layout from the key: TerminalConnectionPath.List gives ByTerminal,
        ' FrameConnectionPath.List gives ByFrame, and TerminalAppearance.List gives ByPath. A key
        ' matching none of the four cases leaves displaySchema untouched, with no SourceSchema and
        ' no rows.
        Select Case displayKey
            Case TerminalConnectionPath.List
                Fill_TerminalConnectionPath_List(displaySchema, displayKey, TerminalPathListType.ByTerminal)
            Case FrameConnectionPath.List
                Fill_TerminalConnectionPath_List(displaySchema, displayKey, TerminalPathListType.ByFrame)
            Case TerminalAppearance.List
                Fill_TerminalConnectionPath_List(displaySchema, displayKey, TerminalPathListType.ByPath)
            Case TerminalConnectionPath.InsertUpdate
                Fill_TerminalConnectionPath_InsertUpdate(displaySchema, displayKey)
        End Select
    End Sub

    ''' <summary>
    ''' The source is always a new TerminalAppearanceList, and every field gets ForExistingRecords;
    ''' listType changes only visibility. Traced per type: ByTerminal hides Building_Name and
    ''' TerminalGUID and shows FrameGUID and Path_Number. ByFrame hides Building_Name, TerminalGUID
    ''' and FrameGUID and shows Path_Number. ByPath shows Building_Name, TerminalGUID and FrameGUID
    ''' and hides Path_Number.
    ''' </summary>
    Private Shared Sub Fill_TerminalConnectionPath_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String, ByVal listType As TerminalPathListType)
        Dim appearanceList As New Schema.View.TerminalAppearanceList
        displaySchema.SourceSchema = appearanceList

        ' Reads the fields back through SourceSchema, which was just set to appearanceList, so the
        ' Fn names in the cases below come from the same object.
        For Each fld As Unique.Utilities.DBField In displaySchema.SourceSchema.DataFields

            ' These are declared inside the loop, and every branch of the Select assigns both, so
            ' no value carries over from the previous field.
            Dim isVisible As BaseDisplayCustomization.Visibility
            Dim isReadOnly As BaseDisplayCustomization.IsReadonly

            ' The case values are computed at run time by appearanceList.Fn and tested in order;
            ' if two of them gave the same name, only the first branch would apply.
            Select Case fld.NameInView
                ' The row's own GUID is hidden for every list type.
                Case appearanceList.Fn(View.TerminalAppearanceList.Fields.GUID)
                    isVisible = BaseDisplayCustomization.Visibility.FalseValue
                    isReadOnly = BaseDisplayCustomization.IsReadonly.ForExistingRecords

                ' The building name is shown only when listing by path.
                Case appearanceList.Fn(View.TerminalAppearanceList.Fields.Building_Name)
                    isVisible = FillVisibleBooleanToEnum(listType = TerminalPathListType.ByPath)
                    isReadOnly = BaseDisplayCustomization.IsReadonly.ForExistingRecords

                ' Follows the same rule as Building_Name: visible only for ByPath.
                Case appearanceList.Fn(View.TerminalAppearanceList.Fields.TerminalGUID)
                    isVisible = FillVisibleBooleanToEnum(listType = TerminalPathListType.ByPath)
                    isReadOnly = BaseDisplayCustomization.IsReadonly.ForExistingRecords

                ' This field, ConnectionPathGUID and Connection_Name below are hidden for every
                ' list type but still take a position.
                Case appearanceList.Fn(View.TerminalAppearanceList.Fields.ConnectionGUID)
                    isVisible = BaseDisplayCustomization.Visibility.FalseValue
                    isReadOnly = BaseDisplayCustomization.IsReadonly.ForExistingRecords

                Case appearanceList.Fn(View.TerminalAppearanceList.Fields.ConnectionPathGUID)
                    isVisible = BaseDisplayCustomization.Visibility.FalseValue
                    isReadOnly = BaseDisplayCustomization.IsReadonly.ForExistingRecords

                Case appearanceList.Fn(View.TerminalAppearanceList.Fields.Connection_Name)
                    isVisible = BaseDisplayCustomization.Visibility.FalseValue
                    isReadOnly = BaseDisplayCustomization.IsReadonly.ForExistingRecords

                ' Shown for ByTerminal and ByPath, hidden for ByFrame.
                Case appearanceList.Fn(View.TerminalAppearanceList.Fields.FrameGUID)
                    isVisible = FillVisibleBooleanToEnum(listType <> TerminalPathListType.ByFrame)
                    isReadOnly = BaseDisplayCustomization.IsReadonly.ForExistingRecords

                ' The reverse of Building_Name: shown for ByTerminal and ByFrame, hidden for
                ' ByPath.
                Case appearanceList.Fn(View.TerminalAppearanceList.Fields.Path_Number)
                    isVisible = FillVisibleBooleanToEnum(listType <> TerminalPathListType.ByPath)
                    isReadOnly = BaseDisplayCustomization.IsReadonly.ForExistingRecords

                ' Hidden in all three list types, like the other GUID columns except TerminalGUID
                ' and FrameGUID.
                Case appearanceList.Fn(View.TerminalAppearanceList.Fields.BuildingGUID)
                    isVisible = BaseDisplayCustomization.Visibility.FalseValue
                    isReadOnly = BaseDisplayCustomization.IsReadonly.ForExistingRecords

                ' Any field not named above is visible.
                Case Else
                    isVisible = BaseDisplayCustomization.Visibility.TrueValue
                    isReadOnly = BaseDisplayCustomization.IsReadonly.ForExistingRecords
            End Select
            ' The Table_Name column gets the view name of the source, so every row of this display
            ' carries the same table name.
            Fill__SingleField(displaySchema.DisplayTable, displayKey, fld, isReadOnly, displaySchema.SourceSchema.TableOrViewName, isVisible)
        Next
        ' Named after the rows are added, matching the other walkers.
        displaySchema.DisplayTable.TableName = displaySchema.SourceSchema.TableOrViewName
    End Sub

    ''' <summary>
    ''' Builds the insert/update form from a new ConnectionMultiple. Unlike the list walkers, it
    ''' reads DBFields and TableName instead of DataFields and TableOrViewName.
    ''' </summary>
    Private Shared Sub Fill_TerminalConnectionPath_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        Dim con As New ConnectionMultiple
        displaySchema.SourceSchema = con
        For Each fld As Unique.Utilities.DBField In con.DBFields
            ' Only a field whose PermName is exactly "GUID" becomes hidden and read-only for
            ' existing records; every other field is editable and visible. Because this is an
            ' equality test rather than the Contains test used for directories, a PermName of
            ' "ConnectionGUID" stays visible and editable here.
            Fill__SingleField(displaySchema.DisplayTable, displayKey, fld, FillReadOnlyBooleanToEnum(fld.PermName = "GUID"), con.TableName, FillVisibleBooleanToEnum(fld.PermName <> "GUID"))
        Next
        ' Uses the same TableName passed to each row, so the table name and the Table_Name column
        ' agree.
        displaySchema.DisplayTable.TableName = con.TableName
    End Sub

    Partial Public Class BulkImportWorkOrder
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' Prefix for this class's display keys and the value of DisplayClassName.
        ''' </summary>
        Friend Const ClassName As String = "BulkImportWorkOrder"

        ''' <summary>
        ''' Always the empty string, as in every bulk-import class below.
        ''' </summary>
        Public Overrides ReadOnly Property Description As String
            Get
                Return ""
            End Get
        End Property

        ''' <summary>
        ''' Each key is the class name plus a suffix, so List is "BulkImportWorkOrder.List" and
        ''' InsertUpdate is "BulkImportWorkOrder.InsertUpdate". These strings are what
        ''' GetDisplayItemClass matches.
        ''' </summary>
        Public Const List As String = ClassName & ".List"
        Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

        ''' <summary>
        ''' Every key, known or not, goes to the inherited FillDisplaySchemaDefault; none of the
        ''' Keys walkers above is called from here.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        ''' <summary>
        ''' FriendlyName and DisplayClassName both end at ClassName, so all three give the same
        ''' text.
        ''' </summary>
        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName As String
            Get
                Return ClassName
            End Get
        End Property

        ''' <summary>
        ''' Maps the two keys to new nested display item objects, creating a new instance on each
        ''' call. Any other key falls through to the base implementation.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case BulkImportWorkOrder.List : Return New BulkImportWorkOrder.DisplayList
                Case BulkImportWorkOrder.InsertUpdate : Return New BulkImportWorkOrder.DisplayInsertUpdate

            End Select
            Return MyBase.GetDisplayItemClass(displayKey)
        End Function
    End Class

    Partial Public Class BulkImportProjectWorkOrderDefault
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' Name used as the prefix of this class's only key.
        ''' </summary>
        Friend Const ClassName As String = "BulkImportProjectWorkOrderDefault"

        Public Overrides ReadOnly Property Description As String
            Get
                Return ""
            End Get
        End Property

        ''' <summary>
        ''' Equals "BulkImportProjectWorkOrderDefault.List"; this class declares no InsertUpdate
        ''' key.
        ''' </summary>
        Public Const List As String = ClassName & ".List"

        ''' <summary>
        ''' Delegates to the inherited default filling for every key.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName As String
            Get
                Return ClassName
            End Get
        End Property

        ''' <summary>
        ''' Only List maps to a nested item type here; every other key is resolved by the base
        ''' class.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case BulkImportProjectWorkOrderDefault.List : Return New BulkImportProjectWorkOrderDefault.DisplayList

            End Select
            Return MyBase.GetDisplayItemClass(displayKey)
        End Function
    End Class

    Partial Public Class BulkImportProjectFacilitiesSettings
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' Key prefix and display class name for this class.
        ''' </summary>
        Friend Const ClassName As String = "BulkImportProjectFacilitiesSettings"

        Public Overrides ReadOnly Property Description As String
            Get
                Return ""
            End Get
        End Property

        ''' <summary>
        ''' Evaluates to "BulkImportProjectFacilitiesSettings.List", the only key this class maps
        ''' itself.
        ''' </summary>
        Public Const List As String = ClassName & ".List"

        ''' <summary>
        ''' The key is passed through unchanged to the inherited default filling.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName As String
            Get
                Return ClassName
            End Get
        End Property

        ''' <summary>
        ''' The List key gives a new DisplayList; anything else goes to MyBase.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case BulkImportProjectFacilitiesSettings.List : Return New BulkImportProjectFacilitiesSettings.DisplayList

            End Select
            Return MyBase.GetDisplayItemClass(displayKey)
        End Function
    End Class


    Partial Public Class BulkImportProjectLocationDefault
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' Prefix for the single List key below.
        ''' </summary>
        Friend Const ClassName As String = "BulkImportProjectLocationDefault"

        Public Overrides ReadOnly Property Description As String
            Get
                Return ""
            End Get
        End Property

        ''' <summary>
        ''' Evaluates to "BulkImportProjectLocationDefault.List".
        ''' </summary>
        Public Const List As String = ClassName & ".List"

        ''' <summary>
        ''' Same delegation as the other bulk-import classes: the inherited default builds the
        ''' schema.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName As String
            Get
                Return ClassName
            End Get
        End Property

        ''' <summary>
        ''' Only the List key is handled here; unknown keys reach the base implementation.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case BulkImportProjectLocationDefault.List : Return New BulkImportProjectLocationDefault.DisplayList

            End Select
            Return MyBase.GetDisplayItemClass(displayKey)
        End Function
    End Class

    Partial Public Class BulkImportProjectAccountingSettings
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' Used both as the key prefix and as the reported class name.
        ''' </summary>
        Friend Const ClassName As String = "BulkImportProjectAccountingSettings"

        Public Overrides ReadOnly Property Description As String
            Get
                Return ""
            End Get
        End Property

        ''' <summary>
        ''' Evaluates to "BulkImportProjectAccountingSettings.List".
        ''' </summary>
        Public Const List As String = ClassName & ".List"

        ''' <summary>
        ''' Schema filling is left entirely to the inherited default.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName As String
            Get
                Return ClassName
            End Get
        End Property

        ''' <summary>
        ''' Returns a new DisplayList for List and defers every other key to MyBase.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case BulkImportProjectAccountingSettings.List : Return New BulkImportProjectAccountingSettings.DisplayList

            End Select
            Return MyBase.GetDisplayItemClass(displayKey)
        End Function
    End Class

    Partial Public Class BulkImportProjectAccountingDefault
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' Key prefix and the DisplayClassName value for this class.
        ''' </summary>
        Friend Const ClassName As String = "BulkImportProjectAccountingDefault"

        Public Overrides ReadOnly Property Description As String
            Get
                Return ""
            End Get
        End Property

        ''' <summary>
        ''' Evaluates to "BulkImportProjectAccountingDefault.List".
        ''' </summary>
        Public Const List As String = ClassName & ".List"

        ''' <summary>
        ''' Delegates to the inherited default filling for every key.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName As String
            Get
                Return ClassName
            End Get
        End Property

        ''' <summary>
        ''' A new DisplayList for the List key; other keys go to the base class.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case BulkImportProjectAccountingDefault.List : Return New BulkImportProjectAccountingDefault.DisplayList

            End Select
            Return MyBase.GetDisplayItemClass(displayKey)
        End Function
    End Class

    Partial Public Class BulkImportCellPhone
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' Prefix shared by this class's List and InsertUpdate keys.
        ''' </summary>
        Friend Const ClassName As String = "BulkImportCellPhone"

        Public Overrides ReadOnly Property Description As String
            Get
                Return ""
            End Get
        End Property

        ''' <summary>
        ''' List and InsertUpdate differ only in suffix, e.g. "BulkImportCellPhone.List" and
        ''' "BulkImportCellPhone.InsertUpdate".
        ''' </summary>
        Public Const List As String = ClassName & ".List"
        Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

        ''' <summary>
        ''' Both keys are filled by the same inherited default routine.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName As String
            Get
                Return ClassName
            End Get
        End Property

        ''' <summary>
        ''' Each of the two keys gets its own new display item type; the rest fall through to
        ''' MyBase.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case BulkImportCellPhone.List : Return New BulkImportCellPhone.DisplayList
                Case BulkImportCellPhone.InsertUpdate : Return New BulkImportCellPhone.DisplayInsertUpdate

            End Select
            Return MyBase.GetDisplayItemClass(displayKey)
        End Function
    End Class

    Partial Public Class BulkImportProjectCellPhoneDefault
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' Prefix for this class's single key.
        ''' </summary>
        Friend Const ClassName As String = "BulkImportProjectCellPhoneDefault"

        Public Overrides ReadOnly Property Description As String
            Get
                Return ""
            End Get
        End Property

        ''' <summary>
        ''' Evaluates to "BulkImportProjectCellPhoneDefault.List".
        ''' </summary>
        Public Const List As String = ClassName & ".List"

        ''' <summary>
        ''' Delegates to the inherited default filling.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName As String
            Get
                Return ClassName
            End Get
        End Property

        ''' <summary>
        ''' Only List is mapped here; the base class handles every other key.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case BulkImportProjectCellPhoneDefault.List : Return New BulkImportProjectCellPhoneDefault.DisplayList

            End Select
            Return MyBase.GetDisplayItemClass(displayKey)
        End Function
    End Class

    Partial Public Class BulkImportCircuit
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' Key prefix and display class name.
        ''' </summary>
        Friend Const ClassName As String = "BulkImportCircuit"

        Public Overrides ReadOnly Property Description As String
            Get
                Return ""
            End Get
        End Property

        ''' <summary>
        ''' Together with InsertUpdate below, gives "BulkImportCircuit.List" and
        ''' "BulkImportCircuit.InsertUpdate".
        ''' </summary>
        Public Const List As String = ClassName & ".List"
        Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

        ''' <summary>
        ''' Both keys use the inherited default schema filling.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName As String
            Get
                Return ClassName
            End Get
        End Property

        ''' <summary>
        ''' Two keys map to distinct new display items; any other key goes to MyBase.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case BulkImportCircuit.List : Return New BulkImportCircuit.DisplayList
                Case BulkImportCircuit.InsertUpdate : Return New BulkImportCircuit.DisplayInsertUpdate

            End Select
            Return MyBase.GetDisplayItemClass(displayKey)
        End Function
    End Class

    Partial Public Class BulkImportProjectCircuitDefault
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' Prefix for the single key below.
        ''' </summary>
        Friend Const ClassName As String = "BulkImportProjectCircuitDefault"

        Public Overrides ReadOnly Property Description As String
            Get
                Return ""
            End Get
        End Property

        ''' <summary>
        ''' Evaluates to "BulkImportProjectCircuitDefault.List".
        ''' </summary>
        Public Const List As String = ClassName & ".List"

        ''' <summary>
        ''' Filling is left to the inherited default.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName As String
            Get
                Return ClassName
            End Get
        End Property

        ''' <summary>
        ''' Handles List only and defers the rest to the base class.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case BulkImportProjectCircuitDefault.List : Return New BulkImportProjectCircuitDefault.DisplayList

            End Select
            Return MyBase.GetDisplayItemClass(displayKey)
        End Function
    End Class

    Partial Public Class BulkImportHardware
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' Key prefix and DisplayClassName value.
        ''' </summary>
        Friend Const ClassName As String = "BulkImportHardware"

        Public Overrides ReadOnly Property Description As String
            Get
                Return ""
            End Get
        End Property

        ''' <summary>
        ''' List and InsertUpdate give "BulkImportHardware.List" and
        ''' "BulkImportHardware.InsertUpdate".
        ''' </summary>
        Public Const List As String = ClassName & ".List"
        Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

        ''' <summary>
        ''' Both keys are filled by the inherited default routine.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName As String
            Get
                Return ClassName
            End Get
        End Property

        ''' <summary>
        ''' Returns a new list or insert/update item for the matching key; other keys reach MyBase.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case BulkImportHardware.List : Return New BulkImportHardware.DisplayList
                Case BulkImportHardware.InsertUpdate : Return New BulkImportHardware.DisplayInsertUpdate

            End Select
            Return MyBase.GetDisplayItemClass(displayKey)
        End Function
    End Class

    Partial Public Class BulkImportProjectHardwareDefault
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' Prefix for this class's only key.
        ''' </summary>
        Friend Const ClassName As String = "BulkImportProjectHardwareDefault"

        Public Overrides ReadOnly Property Description As String
            Get
                Return ""
            End Get
        End Property

        ''' <summary>
        ''' Evaluates to "BulkImportProjectHardwareDefault.List".
        ''' </summary>
        Public Const List As String = ClassName & ".List"

        ''' <summary>
        ''' Delegates every key to the inherited default filling.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName As String
            Get
                Return ClassName
            End Get
        End Property

        ''' <summary>
        ''' Only List is handled locally.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case BulkImportProjectHardwareDefault.List : Return New BulkImportProjectHardwareDefault.DisplayList

            End Select
            Return MyBase.GetDisplayItemClass(displayKey)
        End Function
    End Class


    Partial Public Class BulkImportStandardDirectory
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' Key prefix and display class name.
        ''' </summary>
        Friend Const ClassName As String = "BulkImportStandardDirectory"

        Public Overrides ReadOnly Property Description As String
            Get
                Return ""
            End Get
        End Property

        ''' <summary>
        ''' Gives "BulkImportStandardDirectory.List" and, with the next line,
        ''' "BulkImportStandardDirectory.InsertUpdate".
        ''' </summary>
        Public Const List As String = ClassName & ".List"
        Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

        ''' <summary>
        ''' The inherited default fills both keys; Fill_DirectoryDefault above is not called from
        ''' here.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName As String
            Get
                Return ClassName
            End Get
        End Property

        ''' <summary>
        ''' Each key maps to its own new nested display item; other keys go to MyBase.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case BulkImportStandardDirectory.List : Return New BulkImportStandardDirectory.DisplayList
                Case BulkImportStandardDirectory.InsertUpdate : Return New BulkImportStandardDirectory.DisplayInsertUpdate

            End Select
            Return MyBase.GetDisplayItemClass(displayKey)
        End Function
    End Class

    Partial Public Class BulkImportProjectStandardDirectoryDefault
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' Serves as DisplayClassName; this class declares no key constants built from it.
        ''' </summary>
        Friend Const ClassName As String = "BulkImportProjectStandardDirectoryDefault"

        ''' <summary>
        ''' Empty, like every other Description here.
        ''' </summary>
        Public Overrides ReadOnly Property Description As String
            Get
                Return ""
            End Get
        End Property


        ''' <summary>
        ''' Delegates to the inherited default filling for any key it receives.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        ''' <summary>
        ''' Resolves through DisplayClassName to the class name string.
        ''' </summary>
        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Since this class does not override GetDisplayItemClass, the inherited implementation
        ''' resolves every display key for it.
        ''' </summary>
        Public Overrides ReadOnly Property DisplayClassName As String
            Get
                Return ClassName
            End Get
        End Property
    End Class
End Class
End Namespace
