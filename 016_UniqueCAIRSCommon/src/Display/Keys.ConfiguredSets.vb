' Defines display classes for configured sets, nested in Keys and derived from DisplayClassBase;
' they cover the sets themselves plus their features, switches, hunt groups, locations, directory
' number appearances, set management and multiline hunt groups. Callers name a layout with a key
' string such as "ConfiguredSets.List". FillDisplaySchema sends that key through a Select Case to
' one fill method, and a key with no case ends in an exception. Each fill method creates a view
' schema and stores it as the display schema's SourceSchema. It then passes every view field to
' Fill__SingleField with read-only and visibility settings, and finally names the display table
' after the view. SetManagement, SetMain and ConfiguredDevice instead fill through
' FillDisplaySchemaDefault and map keys to nested display item classes in GetDisplayItemClass,
' sending unmatched keys to the base class.
Imports System.Windows.Forms
Imports Unique.Cairs.APIBase
Imports Unique.CAIRS.Common.Data.DisplayItems
Imports Unique.CAIRS.Common.Display.Defaults
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Validation
Imports Unique.CoreBase
Imports Unique.Meta
Imports Unique.SchemaBase
Imports Unique.Utilities
Imports Unique.Utilities.OptionsFilters

Namespace Display
Partial Public Class Keys

    Partial Public Class ConfiguredSetsButtonProperties
        Inherits DisplayClassBase

        ''' <summary>
        ''' Returns the class name, so FriendlyName and DisplayClassName always give the same text.
        ''' </summary>
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' InsertUpdate is the only key this router handles, so any other key falls out of the
        ''' Select Case and reaches the throw below.
        ''' </summary>
        Private Sub Fill_ConfiguredSetsButtonProperties(ByVal displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, ByVal displayKey As String)
            Select Case displayKey
                Case InsertUpdate
                    ' Exit Sub is what keeps a handled key away from the throw that follows End
                    ' Select.
                    Fill_ConfiguredSetsButtonProperties_InsertUpdate(displaySchema, displayKey)
                    Exit Sub
                Case Else
            End Select
            ' Only get here if the caller has not implemented a display key in the case statement
            Throw New Exception("Display key not available: Key name = " & displayKey)
        End Sub
        ''' <summary>
        ''' Builds an editable layout from the ConfiguredSetButtonProperties view. Fields whose
        ''' source table is the SetButton table are added without a visibility argument, so they
        ''' take whatever default Fill__SingleField applies. Fields from any other table are visible
        ''' unless their PermName is exactly "GUID".
        ''' </summary>
        Private Sub Fill_ConfiguredSetsButtonProperties_InsertUpdate(ByVal displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim viewSchema As New Schema.View.ConfiguredSetButtonProperties
            displaySchema.SourceSchema = viewSchema
            ' This instance is created only so its TableName can be compared with each field's
            ' TableName in the loop.
            Dim setsDB As New Schema.SetButton
            For Each f As DBField In viewSchema.ViewFields
                If f.TableName = setsDB.TableName Then
                    ' Every field here is passed IsReadonly.Editable, unlike the list layouts
                    ' below, which use ForExistingRecords.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, f, BaseDisplayCustomization.IsReadonly.Editable, viewSchema.ViewName)
                Else
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, f, BaseDisplayCustomization.IsReadonly.Editable, viewSchema.ViewName, FillVisibleBooleanToEnum(f.PermName <> "GUID"))
                End If
            Next
            ' Set after the loop, so the display table ends up with the same view name that was
            ' passed with each field.
            displaySchema.DisplayTable.TableName = viewSchema.ViewName

        End Sub

    End Class
    ''' <summary>
    ''' List layout for the features of a configured set; List is its only key, so FillDisplaySchema
    ''' throws for any other key.
    ''' </summary>
    Public Class ConfiguredSetFeatures
        Inherits DisplayClassBase
        ''' <summary>
        ''' Returned by DisplayClassName and, through it, by FriendlyName.
        ''' </summary>
        Friend Const ClassName As String = "ConfiguredSetFeatures"

#Region "Display keys"

        ''' <summary>
        ''' Key strings are the class name plus a suffix, and the router compares whole strings, so
        ''' callers should pass this constant rather than retyped text.
        ''' </summary>
        Public Const List As String = "ConfiguredSetFeatures.List"

#End Region

        ''' <summary>
        ''' Description is empty in every class in this file; only the name properties carry text.
        ''' </summary>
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

        ''' <summary>
        ''' Overrides the base entry point and delegates straight to the private router below, which
        ''' throws for unknown keys.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
            Fill_ConfiguredSetFeatures(displaySchema, displayKey)
        End Sub
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

#Region "Fill functions"
        ''' <summary>
        ''' One case per display key; each case calls its fill method and leaves with Exit Sub, so
        ''' control reaches the throw only for an unmatched key.
        ''' </summary>
        Private Sub Fill_ConfiguredSetFeatures(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
            Select Case displayKey
                Case List
                    Fill_ConfiguredSetFeatures_List(displaySchema, displayKey)
                    Exit Sub
                Case Else
            End Select
            ' Only get here if the caller has not implemented a display key in the case statement
            Throw New Exception("Display key not available: Key name = " & displayKey)
        End Sub
        ''' <summary>
        ''' Every field of the ConfiguredSetFeatures view is added with ForExistingRecords and is
        ''' visible unless its PermName is exactly "GUID". The match is on the whole name, so a
        ''' field named, for example, "SetGUID" stays visible.
        ''' </summary>
        Private Sub Fill_ConfiguredSetFeatures_List(ByVal displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim viewSchema As New Schema.View.ConfiguredSetFeatures
            ' SourceSchema is assigned before any field is added, and the same view object
            ' supplies both the field list and the ViewName used for each field and for the table.
            displaySchema.SourceSchema = viewSchema
            For Each f As DBField In viewSchema.ViewFields
                Fill__SingleField(displaySchema.DisplayTable, displayKey, f,
                         BaseDisplayCustomization.IsReadonly.ForExistingRecords,
                         viewSchema.ViewName, FillVisibleBooleanToEnum(f.PermName <> "GUID"))
            Next
            ' The table name is written after the fields, so it matches the view name passed with
            ' each field.
            displaySchema.DisplayTable.TableName = viewSchema.ViewName
        End Sub
#End Region

    End Class
    ''' <summary>
    ''' Same pattern as ConfiguredSetFeatures, but built from the ActiveSwitchFeatures view; List is
    ''' the only key.
    ''' </summary>
    Public Class ActiveSwitchFeatures
        Inherits DisplayClassBase
        Friend Const ClassName As String = "ActiveSwitchFeatures"

#Region "Display keys"

        Public Const List As String = "ActiveSwitchFeatures.List"

#End Region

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

        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
            Fill_ActiveSwitchFeatures(displaySchema, displayKey)
        End Sub
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

#Region "Fill functions"
        ''' <summary>
        ''' Handles only List; anything else reaches the throw.
        ''' </summary>
        Private Sub Fill_ActiveSwitchFeatures(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
            Select Case displayKey
                Case List
                    Fill_ActiveSwitchFeatures_List(displaySchema, displayKey)
                    Exit Sub
                Case Else
            End Select
            ' Only get here if the caller has not implemented a display key in the case statement
            Throw New Exception("Display key not available: Key name = " & displayKey)
        End Sub
        ''' <summary>
        ''' Fields are read-only for existing records, and only the field named exactly "GUID" is
        ''' hidden.
        ''' </summary>
        Private Sub Fill_ActiveSwitchFeatures_List(ByVal displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim viewSchema As New Schema.View.ActiveSwitchFeatures
            displaySchema.SourceSchema = viewSchema
            For Each f As DBField In viewSchema.ViewFields
                Fill__SingleField(displaySchema.DisplayTable, displayKey, f,
                         BaseDisplayCustomization.IsReadonly.ForExistingRecords,
                         viewSchema.ViewName, FillVisibleBooleanToEnum(f.PermName <> "GUID"))
            Next
            displaySchema.DisplayTable.TableName = viewSchema.ViewName
        End Sub
#End Region

    End Class
    ''' <summary>
    ''' List layout for configured-set switch hunt groups; the key is the only one this class
    ''' accepts.
    ''' </summary>
    Public Class ConfiguredSetsSwitchHunt
        Inherits DisplayClassBase
        Friend Const ClassName As String = "ConfiguredSetsSwitchHunt"

#Region "Display keys"

        Public Const List As String = "ConfiguredSetsSwitchHunt.List"

#End Region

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

        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
            Fill_ConfiguredSetsSwitchHunt(displaySchema, displayKey)
        End Sub
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

#Region "Fill functions"
        Private Sub Fill_ConfiguredSetsSwitchHunt(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
            Select Case displayKey
                Case List
                    Fill_ConfiguredSetsSwitchHunt_List(displaySchema, displayKey)
                    Exit Sub
                Case Else
            End Select
            ' Only get here if the caller has not implemented a display key in the case statement
            Throw New Exception("Display key not available: Key name = " & displayKey)
        End Sub
        Private Sub Fill_ConfiguredSetsSwitchHunt_List(ByVal displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, ByVal displayKey As String)
            ' The class and key say ConfiguredSetsSwitchHunt, but the fields come from the
            ' ConfiguredSetSwitchHuntGroup view, so the display table is named after that view,
            ' not after the key.
            Dim viewSchema As New Schema.View.ConfiguredSetSwitchHuntGroup
            displaySchema.SourceSchema = viewSchema
            For Each f As DBField In viewSchema.ViewFields
                Fill__SingleField(displaySchema.DisplayTable, displayKey, f,
                         BaseDisplayCustomization.IsReadonly.ForExistingRecords,
                         viewSchema.ViewName, FillVisibleBooleanToEnum(f.PermName <> "GUID"))
            Next
            displaySchema.DisplayTable.TableName = viewSchema.ViewName
        End Sub
#End Region

    End Class
    ''' <summary>
    ''' List layout for configured sets; it hides one more field than the other single-key lists.
    ''' </summary>
    Public Class ConfiguredSets
        Inherits DisplayClassBase
        Friend Const ClassName As String = "ConfiguredSets"

#Region "Display keys"

        Public Const List As String = "ConfiguredSets.List"

#End Region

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

        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
            Fill_ConfiguredSets(displaySchema, displayKey)
        End Sub
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

#Region "Fill functions"
        ''' <summary>
        ''' Only List is routed; other keys reach the throw.
        ''' </summary>
        Private Sub Fill_ConfiguredSets(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
            Select Case displayKey
                Case List
                    Fill_ConfiguredSets_List(displaySchema, displayKey)
                    Exit Sub
                Case Else
            End Select
            ' Only get here if the caller has not implemented a display key in the case statement
            Throw New Exception("Display key not available: Key name = " & displayKey)
        End Sub
        ''' <summary>
        ''' Hides two fields: the one named exactly "GUID" and the subscriber GUID field.
        ''' </summary>
        Private Sub Fill_ConfiguredSets_List(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
            Dim viewSchema As New Schema.View.ConfiguredSets
            displaySchema.SourceSchema = viewSchema
            For Each f As DBField In viewSchema.ViewFields
                ' The subscriber field name comes from viewSchema.Fn applied to the Fields enum,
                ' not from a literal. A field whose PermName equals that name gives True AndAlso
                ' False, which is False, so it is hidden; a field named "GUID" short-circuits to
                ' False as well.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, f,
                         BaseDisplayCustomization.IsReadonly.ForExistingRecords,
                         viewSchema.ViewName, FillVisibleBooleanToEnum((f.PermName <> "GUID") AndAlso (f.PermName <> viewSchema.Fn(Schema.View.ConfiguredSets.Fields.SubscriberGUID))))
            Next
            displaySchema.DisplayTable.TableName = viewSchema.ViewName
        End Sub
#End Region

    End Class

    ''' <summary>
    ''' Offers two layouts over different views: List reads the ConfiguredSetsLocation view, and
    ''' ListAll reads the DirectoryNumberAppearances view.
    ''' </summary>
    Public Class ConfiguredSetsLocation
        Inherits DisplayClassBase
        Friend Const ClassName As String = "ConfiguredSetsLocation"

#Region "Display keys"

        Public Const List As String = "ConfiguredSetsLocation.List"
        Public Const ListAll As String = "ConfiguredSetsLocation.ListAll"
#End Region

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

        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
            Fill_ConfiguredSetsLocation(displaySchema, displayKey)
        End Sub
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

#Region "Fill functions"
        ''' <summary>
        ''' Routes List and ListAll; each ends with Exit Sub, and any other key reaches the throw.
        ''' </summary>
        Private Sub Fill_ConfiguredSetsLocation(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
            Select Case displayKey
                Case List
                    Fill_ConfiguredSetsLocation_List(displaySchema, displayKey)
                    Exit Sub
                Case ListAll
                    Fill_ConfiguredSetsLocation_ListAll(displaySchema, displayKey)
                    Exit Sub
                Case Else
            End Select
            ' Only get here if the caller has not implemented a display key in the case statement
            Throw New Exception("Display key not available: Key name = " & displayKey)
        End Sub
        ''' <summary>
        ''' Hides fields by their data type as well as by name.
        ''' </summary>
        Private Sub Fill_ConfiguredSetsLocation_List(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)

            Dim viewSchema As New Schema.View.ConfiguredSetsLocation
            displaySchema.SourceSchema = viewSchema
            For Each f As DBField In viewSchema.ViewFields
                Dim visible As Boolean
                ' visible is always True here, so the If below turns on isGuid alone.
                visible = True
                Dim isGuid As Boolean
                isGuid = False
                ' Tests the field's type, not its name, so a Guid-typed field is hidden whatever
                ' it is called.
                If f.DataType Is GetType(Guid) Then isGuid = True

                ' Worked cases: a Guid-typed field takes the Else branch and gets
                ' Visibility.FalseValue. A non-Guid field named "GUID" enters this branch but is
                ' still hidden by the PermName test. Any other field is visible.
                If visible And Not isGuid Then
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, f,
                             BaseDisplayCustomization.IsReadonly.ForExistingRecords,
                             viewSchema.ViewName, FillVisibleBooleanToEnum((f.PermName <> "GUID")))
                Else
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, f,
                         BaseDisplayCustomization.IsReadonly.ForExistingRecords,
                         viewSchema.ViewName, BaseDisplayCustomization.Visibility.FalseValue)
                End If
            Next
            displaySchema.DisplayTable.TableName = viewSchema.ViewName
            ' Only this fill method sets SkipFillSchema in this file; the other fill methods leave
            ' the flag as they find it.
            displaySchema.SkipFillSchema = True
        End Sub
        ''' <summary>
        ''' Although it belongs to ConfiguredSetsLocation, ListAll builds from the
        ''' DirectoryNumberAppearances view, and the display table takes that view's name. Unlike
        ''' List, it does not set SkipFillSchema.
        ''' </summary>
        Private Sub Fill_ConfiguredSetsLocation_ListAll(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
            Dim viewSchema As New Schema.View.DirectoryNumberAppearances
            displaySchema.SourceSchema = viewSchema

            For Each f As DBField In viewSchema.ViewFields

                ' ToString on the enum member gives the member's name, which is compared with
                ' PermName. A match hides the number plan listing GUID field, and every other
                ' field follows the usual exact "GUID" rule.
                If f.PermName = Schema.View.DirectoryNumberAppearances.Fields.NumberPlanListingGUID.ToString() Then

                    Fill__SingleField(displaySchema.DisplayTable, displayKey, f,
                         BaseDisplayCustomization.IsReadonly.ForExistingRecords,
                         viewSchema.ViewName, FillVisibleBooleanToEnum(False))
                Else
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, f,
                     BaseDisplayCustomization.IsReadonly.ForExistingRecords,
                     viewSchema.ViewName, FillVisibleBooleanToEnum(f.PermName <> "GUID"))
                End If
            Next
            displaySchema.DisplayTable.TableName = viewSchema.ViewName

        End Sub
#End Region

    End Class

    ''' <summary>
    ''' List layout for configured-set switches; List is the only key.
    ''' </summary>
    Public Class ConfiguredSetsSwitch
        Inherits DisplayClassBase
        Friend Const ClassName As String = "ConfiguredSetsSwitch"

#Region "Display keys"

        Public Const List As String = "ConfiguredSetsSwitch.List"
#End Region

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

        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
            Fill_ConfiguredSetsSwitch(displaySchema, displayKey)
        End Sub
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

#Region "Fill functions"
        ''' <summary>
        ''' Only List is routed; other keys reach the throw.
        ''' </summary>
        Private Sub Fill_ConfiguredSetsSwitch(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
            Select Case displayKey
                Case List
                    Fill_ConfiguredSetsSwitch_List(displaySchema, displayKey)
                    Exit Sub
                Case Else
            End Select
            ' Only get here if the caller has not implemented a display key in the case statement
            Throw New Exception("Display key not available: Key name = " & displayKey)
        End Sub
        ''' <summary>
        ''' Fields come from the ConfiguredSetsSwitch view, are read-only for existing records and
        ''' are visible unless named exactly "GUID".
        ''' </summary>
        Private Sub Fill_ConfiguredSetsSwitch_List(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
            Dim viewSchema As New Schema.View.ConfiguredSetsSwitch
            displaySchema.SourceSchema = viewSchema
            For Each f As DBField In viewSchema.ViewFields
                Fill__SingleField(displaySchema.DisplayTable, displayKey, f,
                         BaseDisplayCustomization.IsReadonly.ForExistingRecords,
                         viewSchema.ViewName, FillVisibleBooleanToEnum(f.PermName <> "GUID"))
            Next
            displaySchema.DisplayTable.TableName = viewSchema.ViewName
        End Sub
#End Region

    End Class

    ''' <summary>
    ''' List layout over the DirectoryNumberAppearances view, the same view that
    ''' ConfiguredSetsLocation.ListAll uses, but with a broader hiding rule.
    ''' </summary>
    Public Class DirectoryNumberAppearances
        Inherits DisplayClassBase
        Friend Const ClassName As String = "DirectoryNumberAppearances"

#Region "Display keys"

        Public Const List As String = "DirectoryNumberAppearances.List"

#End Region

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

        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
            Fill_DirectoryNumberAppearances(displaySchema, displayKey)
        End Sub
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

#Region "Fill functions"
        ''' <summary>
        ''' Only List is routed; other keys reach the throw.
        ''' </summary>
        Private Sub Fill_DirectoryNumberAppearances(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
            Select Case displayKey
                Case List
                    Fill_DirectoryNumberAppearances_List(displaySchema, displayKey)
                    Exit Sub
                Case Else
            End Select
            ' Only get here if the caller has not implemented a display key in the case statement
            Throw New Exception("Display key not available: Key name = " & displayKey)
        End Sub
        ''' <summary>
        ''' Unlike the other lists, visibility here uses Contains, so any field with "GUID" anywhere
        ''' in its PermName is hidden.
        ''' </summary>
        Private Sub Fill_DirectoryNumberAppearances_List(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
            Dim viewSchema As New Schema.View.DirectoryNumberAppearances

            displaySchema.SourceSchema = viewSchema
            For Each f As DBField In viewSchema.ViewFields
                ' Example: "NumberPlanListingGUID" contains "GUID" and is hidden, while a name
                ' with "Guid" in other casing stays visible, because String.Contains compares
                ' ordinally.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, f,
                         BaseDisplayCustomization.IsReadonly.ForExistingRecords,
                         viewSchema.ViewName, FillVisibleBooleanToEnum(Not f.PermName.Contains("GUID")))
            Next
            displaySchema.DisplayTable.TableName = viewSchema.ViewName
        End Sub
#End Region

    End Class

    Partial Public Class SetManagement
        Inherits DisplayClassBase
        ''' <summary>
        ''' SetManagement has no local router; its keys are resolved through GetDisplayItemClass.
        ''' </summary>
        Friend Const ClassName As String = "SetManagement"

#Region "Display keys"

        Public Const List As String = "SetManagement.List"
        Public Const ListSP As String = "SetManagement.ListSP"
        Public Const InsertUpdate As String = "SetManagement.InsertUpdate"
        ''' <summary>
        ''' The name is bracketed because Select is a reserved word in Visual Basic. The value uses
        ''' upper-case "SELECT", and matching is on the whole string, so callers should use the
        ''' constant.
        ''' </summary>
        Public Const [Select] As String = "SetManagement.SELECT"
        Public Const WorkOrderSelect As String = "SetManagement.WorkOrderSelect"
        Public Const ListByOrg As String = "SetManagement.ListByOrg"
        ''' <summary>
        ''' Starts with the same text as List but is a distinct key: Select Case compares whole
        ''' strings, so "SetManagement.List.SimpleMisc" never matches the List case.
        ''' </summary>
        Public Const ListSimpleMisc As String = "SetManagement.List.SimpleMisc"
#End Region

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

        ''' <summary>
        ''' Fills through the base class's FillDisplaySchemaDefault instead of a local Select Case,
        ''' so unmatched keys are dealt with by the base rather than by the throw pattern used
        ''' above.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Maps each of the seven SetManagement keys to a new instance of its nested display item
        ''' class, so every call returns a fresh object. Any other key goes to the base
        ''' implementation.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
            Select Case displayKey
                Case List
                    Return New SetManagement.DisplayList
                Case SetManagement.InsertUpdate
                    Return New SetManagement.DisplayInsertUpdate
                Case SetManagement.ListSP
                    Return New SetManagement.DisplayListSP
                Case SetManagement.[Select]
                    Return New SetManagement.DisplaySelect
                Case SetManagement.WorkOrderSelect
                    Return New SetManagement.DisplayWorkOrderSelect
                Case SetManagement.ListByOrg
                    Return New SetManagement.DisplayListByOrg
                Case SetManagement.ListSimpleMisc
                    Return New SetManagement.DisplayListSimpleMisc

                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function
    End Class

    Partial Public Class SetMain
        Inherits DisplayClassBase
        ''' <summary>
        ''' Set layouts for list, insert/update and import, all resolved through
        ''' GetDisplayItemClass.
        ''' </summary>
        Friend Const ClassName As String = "SetMain"

#Region "Display keys"

        Public Const List As String = "SetMain.List"
        Public Const InsertUpdate As String = "SetMain.InsertUpdate"
        ''' <summary>
        ''' Extends the InsertUpdate text, but as a whole-string key it never matches the
        ''' InsertUpdate case; the two keys get different item classes.
        ''' </summary>
        Public Const Import As String = "SetMain.InsertUpdate.Import"

#End Region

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

        ''' <summary>
        ''' Relies on the base default fill, as SetManagement does.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Three keys map to new nested item instances, and the rest fall to the base
        ''' implementation.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
            Select Case displayKey
                Case List
                    Return New SetMain.DisplayList
                Case SetMain.InsertUpdate
                    Return New SetMain.DisplayInsertUpdate
                Case SetMain.Import
                    Return New SetMain.DisplayImport
                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function
    End Class

    Partial Public Class ConfiguredDevice
        Inherits DisplayClassBase
        ''' <summary>
        ''' Device layouts; only InsertUpdate has its own item class.
        ''' </summary>
        Friend Const ClassName As String = "ConfiguredDevice"


        ''' <summary>
        ''' List has no case in GetDisplayItemClass, so it resolves through the base implementation.
        ''' </summary>
        Public Const List As String = "ConfiguredDevice.List"
        Public Const InsertUpdate As String = "ConfiguredDevice.InsertUpdate"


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

        ''' <summary>
        ''' Uses the base default fill, like the other item-class based displays in this file.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' The empty Case Else falls through to the Return after End Select, which gives the same
        ''' result as returning inside it; List reaches the base this way.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
            Select Case displayKey
                Case InsertUpdate
                    Return New ConfiguredDevice.DisplayInsertUpdate
                Case Else
            End Select
            Return MyBase.GetDisplayItemClass(displayKey)
        End Function
    End Class
    Partial Public Class MultilineHuntGroupManagment
        Inherits DisplayClassBase
        ''' <summary>
        ''' Multiline hunt group layouts, filled by a local router like the single-key list classes
        ''' above.
        ''' </summary>
        Friend Const ClassName As String = "MultilineHuntGroupManagment"

#Region "Display keys"

        Public Const List As String = "MultilineHuntGroupManagment.List"
        Public Const InsertUpdate As String = "MultilineHuntGroupManagment.InsertUpdate"

#End Region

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

        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
            Fill_MultilineHuntGroupManagment(displaySchema, displayKey)
        End Sub
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

#Region "Fill functions"
        ''' <summary>
        ''' InsertUpdate and List each have a case; every other key reaches the throw.
        ''' </summary>
        Private Sub Fill_MultilineHuntGroupManagment(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
            Select Case displayKey
                Case InsertUpdate
                    Fill_MultilineHuntGroupManagment_InsertUpdate(displaySchema, displayKey)
                    Exit Sub
                Case List
                    Fill_MultilineHuntGroupManagment_List(displaySchema, displayKey)
                    Exit Sub
                Case Else
            End Select
            ' Only get here if the caller has not implemented a display key in the case statement
            Throw New Exception("Display key not available: Key name = " & displayKey)
        End Sub
        ''' <summary>
        ''' Builds the insert/update layout from the MultilineHuntGroupManagment view.
        ''' </summary>
        Private Sub Fill_MultilineHuntGroupManagment_InsertUpdate(ByVal displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim viewSchema As New Schema.View.MultilineHuntGroupManagment
            ' SourceSchema keeps this first instance, while the loop and the table name use a
            ' second, separate instance of the same view type.
            displaySchema.SourceSchema = viewSchema
            Dim selectedViewSchema As New Schema.View.MultilineHuntGroupManagment
            For Each f As DBField In selectedViewSchema.ViewFields

                ' The GUID field is the only field flagged read-only and the only field hidden.
                ' For example, PermName "GUID" gives read-only True and visible False, and every
                ' other field gets read-only False and visible True.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, f,
                         FillReadOnlyBooleanToEnum(f.PermName = "GUID"),
                         selectedViewSchema.ViewName, FillVisibleBooleanToEnum(f.PermName <> "GUID"))
            Next
            ' Uses the second instance's ViewName, which is the same view type that SourceSchema
            ' holds.
            displaySchema.DisplayTable.TableName = selectedViewSchema.ViewName
        End Sub
#End Region

    End Class

End Class

End Namespace
