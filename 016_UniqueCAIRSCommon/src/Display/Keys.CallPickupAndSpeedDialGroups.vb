' Declares the display definitions for call pickup groups, speed dial groups, switch speed dial
' groups and automatic call distribution groups, each nested in Keys and derived from
' DisplayClassBase. Each class exposes a class name and one or more display-key strings that
' callers pass back in as displayKey. Some classes let FillDisplaySchemaDefault and
' GetDisplayItemClass map a key to a DisplayList or DisplayInsertUpdate item. Others fill the
' schema themselves: they set SourceSchema, switch on the key, add columns one at a time through
' Fill__SingleField, and then name the display table after the schema's table or view.
Imports System.Collections.Generic
Imports Unique.CAIRS.Common.Display.Classes
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Display.Defaults

Namespace Display
Partial Public Class Keys

    Partial Public Class CallPickUpGroupMember
        Inherits DisplayClassBase

#Region "Display Item: CallPickUpGroupMember"

        ''' <summary>
        ''' Builds a member edit layout from two schemas. The member table supplies its own columns,
        ''' and the group table supplies a Description column. In this file only the three Guid
        ''' columns are built with True as the third DBField argument; CPU_Options and Description
        ''' get False. The member GUID is the only hidden column here, and every column is editable.
        ''' </summary>
        Private Sub Fill_CallPickUpGroupMember_InsertUpdate(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
            ' Each schema object is created only to read its TableName and field names through Fn;
            ' no rows are loaded here.
            Dim setButton As New Schema.CallPickUpGroupMember
            Dim pickUpGroup As New Schema.CallPickUpGroup


            With setButton.DBFields
                Fill__SingleField(displaySchema.DisplayTable, displayKey, New DBField(setButton.TableName, setButton.Fn(Schema.CallPickUpGroupMember.Fields.GUID), True, GetType(Guid)), BaseDisplayCustomization.IsReadonly.Editable, setButton.TableName, BaseDisplayCustomization.Visibility.FalseValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, New DBField(setButton.TableName, setButton.Fn(Schema.CallPickUpGroupMember.Fields.CallPickUpGroupGUID), True, GetType(Guid)), BaseDisplayCustomization.IsReadonly.Editable, setButton.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, New DBField(setButton.TableName, setButton.Fn(Schema.CallPickUpGroupMember.Fields.SetButtonGUID), True, GetType(Guid)), BaseDisplayCustomization.IsReadonly.Editable, setButton.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                ' CPU_Options is declared as a String column, unlike the three Guid columns above
                ' it.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, New DBField(setButton.TableName, setButton.Fn(Schema.CallPickUpGroupMember.Fields.CPU_Options), False, GetType(String)), BaseDisplayCustomization.IsReadonly.Editable, setButton.TableName, BaseDisplayCustomization.Visibility.TrueValue)


            End With
            With pickUpGroup.DBFields
                ' This column keeps pickUpGroup.TableName as its source table in both the DBField
                ' and the Fill__SingleField call. It is still added to the same DisplayTable as
                ' the member columns.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, New DBField(pickUpGroup.TableName, pickUpGroup.Fn(Schema.CallPickUpGroup.Fields.Description), False, GetType(String)), BaseDisplayCustomization.IsReadonly.Editable, pickUpGroup.TableName, BaseDisplayCustomization.Visibility.TrueValue)


            End With

            ' The name is assigned after all columns exist and takes the member table's name, so a
            ' table that mixes member and group columns is identified as the member table.
            displaySchema.DisplayTable.TableName = setButton.TableName
        End Sub

#End Region

    End Class

    Partial Public Class ConfiguredSetByCallPickupGroup
        Inherits DisplayClassBase

#Region "Display class: ConfiguredSetByCallPickupGroup"

        ''' <summary>
        ''' DisplayClassName returns this value, and FriendlyName returns DisplayClassName, so all
        ''' three read the same text.
        ''' </summary>
        Friend Const ClassName As [String] = "ConfiguredSetByCallPickupGroup"

#End Region

#Region "Shared Constants"


#End Region

#Region "Display Item Lists: ConfiguredSetByCallPickupGroup"

        ''' <summary>
        ''' The key is prefixed with the class name, so it stays distinct from same-named List keys
        ''' on the other classes in this file.
        ''' </summary>
        Public Const List As [String] = "ConfiguredSetByCallPickupGroup.List"

#End Region

#Region "New"


#End Region

#Region "DisplayName"

        Public Overrides ReadOnly Property Description() As [String]
            Get
                ' Every class in this file returns an empty Description, so callers needing a
                ' readable label must use FriendlyName.
                Return String.Empty
            End Get
        End Property

#End Region

#Region "DisplayClassName"

        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property

#End Region

#Region "FillDisplaySchema"

        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As [String])


            ' Layout creation is left entirely to the base default, which receives the same schema
            ' and key unchanged.
            FillDisplaySchemaDefault(displaySchema, displayKey)


        End Sub

#End Region

#Region "FriendlyName"

        Public Overrides ReadOnly Property FriendlyName() As [String]
            Get
                Return DisplayClassName
            End Get
        End Property

#End Region

#Region "GetDisplayItemClass"

        ''' <summary>
        ''' Maps a display key to the item object that renders it. Matching uses VB string
        ''' comparison, so it follows the project's Option Compare setting.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As [String]) As DisplayItemBase
            Select Case displayKey

                Case List
                    ' A new DisplayList is returned on every call, so callers never share an item
                    ' instance.
                    Return New DisplayList


                ' The empty Case Else lets every key other than List, including Nothing, fall
                ' through to the base lookup below instead of returning here.
                Case Else

            End Select
            Return MyBase.GetDisplayItemClass(displayKey)
        End Function




#End Region
    End Class

    Partial Public Class CallPickupGroupMemberDetail
        Inherits DisplayClassBase

#Region "Display class: CallPickupGroupMemberDetail"

        ''' <summary>
        ''' This is the value reported through DisplayClassName and FriendlyName for this class.
        ''' </summary>
        Friend Const ClassName As [String] = "CallPickupGroupMemberDetail"

#End Region

#Region "Shared Constants"


#End Region

#Region "Display Item Lists: CallPickupGroupMemberDetail"

        Public Const List As [String] = "CallPickupGroupMemberDetail.List"

#End Region

#Region "New"


#End Region

#Region "DisplayName"

        Public Overrides ReadOnly Property Description() As [String]
            Get
                Return String.Empty
            End Get
        End Property

#End Region

#Region "DisplayClassName"

        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property

#End Region

#Region "FillDisplaySchema"

        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As [String])


            ' Like ConfiguredSetByCallPickupGroup, this class adds no columns itself and relies on
            ' the base default fill.
            FillDisplaySchemaDefault(displaySchema, displayKey)


        End Sub

#End Region

#Region "FriendlyName"

        Public Overrides ReadOnly Property FriendlyName() As [String]
            Get
                Return DisplayClassName
            End Get
        End Property

#End Region

#Region "GetDisplayItemClass"

        ''' <summary>
        ''' Only the List key is resolved here, to a fresh DisplayList. Any other key falls through
        ''' to MyBase.GetDisplayItemClass.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As [String]) As DisplayItemBase
            Select Case displayKey

                Case List
                    Return New DisplayList


                Case Else

            End Select
            Return MyBase.GetDisplayItemClass(displayKey)
        End Function




#End Region
    End Class

    ''' <summary>
    ''' Unlike the call pickup classes, this class does not override GetDisplayItemClass. Its
    ''' FillDisplaySchema builds columns itself from a view schema instead of using the base
    ''' default.
    ''' </summary>
    Public Class SpeedDialGroupManagement
        Inherits DisplayClassBase

#Region "Display class: SpeedDialGroupManagement"


        Friend Const ClassName As [String] = "SpeedDialGroupManagement"

#End Region

#Region "Shared Constants"


#End Region

#Region "Display Item Lists: SpeedDialGroupManagement"


        ''' <summary>
        ''' This is the only key Fill_SpeedDialGroupManagement accepts; every other key ends in
        ''' ThrowDisplayItemClassNotFoundException.
        ''' </summary>
        Public Const InsertUpdateList As String = "SpeedDialGroupManagement.InsertUpdate"


#End Region

#Region "New"


#End Region

#Region "DisplayName"

        Public Overrides ReadOnly Property Description() As [String]
            Get
                Return String.Empty
            End Get
        End Property

#End Region

#Region "DisplayClassName"

        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property

#End Region

#Region "FillDisplaySchema"

        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As [String])

            ' The private fill is called directly, so the layout for this class is built entirely
            ' from the view fields below.
            Fill_SpeedDialGroupManagement(displaySchema, displayKey)

        End Sub

#End Region

#Region "FriendlyName"

        Public Overrides ReadOnly Property FriendlyName() As [String]
            Get
                Return DisplayClassName
            End Get
        End Property

#End Region

#Region "GetDisplayItemClass"

        ''' <summary>
        ''' SourceSchema is replaced before the key is checked. A call with an unknown key therefore
        ''' still leaves displaySchema pointing at a new SpeedDialGroupManagement view, even though
        ''' no columns are added.
        ''' </summary>
        Private Sub Fill_SpeedDialGroupManagement(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New Schema.View.SpeedDialGroupManagement

            Select Case displayKey

                Case InsertUpdateList
                    Fill_SpeedDialGroupManagement_InsertUpdateList(displaySchema, displayKey)
                Case Else
                    ' The unknown key is passed on so the reported error can name it.
                    ThrowDisplayItemClassNotFoundException(displayKey)
            End Select
        End Sub

        Private Sub Fill_SpeedDialGroupManagement_InsertUpdateList(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
            ' Columns come from the view's ViewFields collection in its iteration order. A field
            ' added to the view therefore appears here without any change to this method.
            Dim sus As New [View].SpeedDialGroupManagement()


            With sus.ViewFields
                For Each field As DBField In sus.ViewFields
                    ' Each field's PermName is compared with the names the view indexer returns
                    ' for SwitchType and SwitchGUID. Those two fields are always hidden, and they
                    ' are read-only only if their PermName is also "GUID".
                    If field.PermName = sus([View].SpeedDialGroupManagement.Fields.SwitchType) OrElse field.PermName = sus([View].SpeedDialGroupManagement.Fields.SwitchGUID) Then
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, field, FillReadOnlyBooleanToEnum(field.PermName = "GUID"), sus.ViewName, BaseDisplayCustomization.Visibility.FalseValue)
                    Else
                        ' For the remaining fields a single test on PermName = "GUID" drives both
                        ' flags. A field named "GUID" becomes read-only and hidden, and any other
                        ' field becomes editable and visible.
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, field, FillReadOnlyBooleanToEnum(field.PermName = "GUID"), sus.ViewName, FillVisibleBooleanToEnum(field.PermName <> "GUID"))
                    End If
                Next field

            End With

            ' The display table takes the view's name rather than a base table's name, matching
            ' the SourceSchema set in Fill_SpeedDialGroupManagement.
            displaySchema.DisplayTable.TableName = sus.ViewName
        End Sub

#End Region

    End Class


    ''' <summary>
    ''' Builds its layout from the SpeedDialGroup table schema using a fixed list of four columns
    ''' rather than iterating the schema's fields.
    ''' </summary>
    Public Class SpeedDialGroup
        Inherits DisplayClassBase

#Region "Display class: SpeedDialGroup"


        Friend Const ClassName As [String] = "SpeedDialGroup"

#End Region

#Region "Shared Constants"


#End Region

#Region "Display Item Lists: SpeedDialGroup"


        ''' <summary>
        ''' This is the only key Fill_SpeedDialGroup accepts.
        ''' </summary>
        Public Const InsertUpdateList As String = "SpeedDialGroup.InsertUpdate"


#End Region

#Region "New"


#End Region

#Region "DisplayName"

        Public Overrides ReadOnly Property Description() As [String]
            Get
                Return String.Empty
            End Get
        End Property

#End Region

#Region "DisplayClassName"

        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property

#End Region

#Region "FillDisplaySchema"

        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As [String])

            Fill_SpeedDialGroup(displaySchema, displayKey)

        End Sub

#End Region

#Region "FriendlyName"

        Public Overrides ReadOnly Property FriendlyName() As [String]
            Get
                Return DisplayClassName
            End Get
        End Property

#End Region

#Region "GetDisplayItemClass"

        Private Sub Fill_SpeedDialGroup(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
            ' As in the management class, SourceSchema is assigned before the key is validated.
            displaySchema.SourceSchema = New Schema.SpeedDialGroup

            Select Case displayKey

                Case InsertUpdateList

                    Fill_SpeedDialGroup_InsertUpdateList(displaySchema, displayKey)

                Case Else
                    ThrowDisplayItemClassNotFoundException(displayKey)
            End Select
        End Sub

        ''' <summary>
        ''' Adds four columns in a fixed order, all declared with True as the third DBField argument
        ''' and all editable. GUID and SwitchGUID are hidden, while DirectoryLineGUID and
        ''' Description are shown.
        ''' </summary>
        Private Sub Fill_SpeedDialGroup_InsertUpdateList(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
            Dim sus As New Schema.SpeedDialGroup()


            With sus.DBFields

                Fill__SingleField(displaySchema.DisplayTable, displayKey, New DBField(sus.TableName, sus.Fn(Schema.SpeedDialGroup.Fields.GUID), True, GetType(Guid)), BaseDisplayCustomization.IsReadonly.Editable, sus.TableName, BaseDisplayCustomization.Visibility.FalseValue)
                ' SwitchGUID is kept in the table but hidden, so the value travels with the row
                ' without appearing on screen.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, New DBField(sus.TableName, sus.Fn(Schema.SpeedDialGroup.Fields.SwitchGUID), True, GetType(Guid)), BaseDisplayCustomization.IsReadonly.Editable, sus.TableName, BaseDisplayCustomization.Visibility.FalseValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, New DBField(sus.TableName, sus.Fn(Schema.SpeedDialGroup.Fields.DirectoryLineGUID), True, GetType(Guid)), BaseDisplayCustomization.IsReadonly.Editable, sus.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, New DBField(sus.TableName, sus.Fn(Schema.SpeedDialGroup.Fields.Description), True, GetType(String)), BaseDisplayCustomization.IsReadonly.Editable, sus.TableName, BaseDisplayCustomization.Visibility.TrueValue)

            End With

            ' The table is named after SpeedDialGroup's TableName, the same schema assigned as
            ' SourceSchema.
            displaySchema.DisplayTable.TableName = sus.TableName
        End Sub

#End Region

    End Class


    Public Class SpeedDialGroupMember
        Inherits DisplayClassBase

#Region "Display class: SpeedDialGroupMember"

        Friend Const ClassName As [String] = "SpeedDialGroupMember"

#End Region

#Region "Shared Constants"

        ''' <summary>
        ''' This key sits in the Shared Constants region but is dispatched the same way as List in
        ''' Fill_SpeedDialGroupMember.
        ''' </summary>
        Public Const InsertUpdate As String = "SpeedDialGroupMember.InsertUpdate"

#End Region

#Region "Display Item Lists: SpeedDialGroupMember"

        ''' <summary>
        ''' This key selects the read-oriented layout, in which Position and Number use
        ''' ForExistingRecords instead of Editable.
        ''' </summary>
        Public Const List As String = "SpeedDialGroupMember.List"

#End Region

#Region "New"


#End Region

#Region "DisplayName"

        Public Overrides ReadOnly Property Description() As [String]
            Get
                Return String.Empty
            End Get
        End Property

#End Region

#Region "DisplayClassName"

        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property

#End Region

#Region "FillDisplaySchema"

        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As [String])

            Fill_SpeedDialGroupMember(displaySchema, displayKey)

        End Sub

#End Region

#Region "FriendlyName"

        Public Overrides ReadOnly Property FriendlyName() As [String]
            Get
                Return DisplayClassName
            End Get
        End Property

#End Region

#Region "GetDisplayItemClass"

        ''' <summary>
        ''' Sets the member table as SourceSchema and then chooses between two column builders. The
        ''' two builders add the same columns and differ only in how editable Position and Number
        ''' are.
        ''' </summary>
        Private Sub Fill_SpeedDialGroupMember(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New Schema.SpeedDialGroupMember()

            Select Case displayKey
                Case List
                    Fill_SpeedDialGroupMember_List(displaySchema, displayKey)
                Case InsertUpdate
                    Fill_SpeedDialGroupMember_InsertUpdate(displaySchema, displayKey)
                Case Else
                    ' Any key other than List or InsertUpdate is reported through
                    ' ThrowDisplayItemClassNotFoundException with no columns added.
                    ThrowDisplayItemClassNotFoundException(displayKey)
            End Select
        End Sub

        ''' <summary>
        ''' In the List layout both key Guid columns are hidden. Position and Number are visible
        ''' with ForExistingRecords, so rows that already exist are treated differently from new
        ''' ones for those two columns.
        ''' </summary>
        Private Sub Fill_SpeedDialGroupMember_List(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
            Dim sus As New Schema.SpeedDialGroupMember()

            With sus.DBFields
                Fill__SingleField(displaySchema.DisplayTable, displayKey, New DBField(sus.TableName, sus.Fn(Schema.SpeedDialGroupMember.Fields.GUID), True, GetType(Guid)), BaseDisplayCustomization.IsReadonly.Editable, sus.TableName, BaseDisplayCustomization.Visibility.FalseValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, New DBField(sus.TableName, sus.Fn(Schema.SpeedDialGroupMember.Fields.SpeedDialGroupGUID), True, GetType(Guid)), BaseDisplayCustomization.IsReadonly.Editable, sus.TableName, BaseDisplayCustomization.Visibility.FalseValue)
                ' Position is declared as Byte, so by type its values lie between 0 and 255.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, New DBField(sus.TableName, sus.Fn(Schema.SpeedDialGroupMember.Fields.Position), True, GetType(Byte)), BaseDisplayCustomization.IsReadonly.ForExistingRecords, sus.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, New DBField(sus.TableName, sus.Fn(Schema.SpeedDialGroupMember.Fields.Number), True, GetType(String)), BaseDisplayCustomization.IsReadonly.ForExistingRecords, sus.TableName, BaseDisplayCustomization.Visibility.TrueValue)
            End With

            displaySchema.DisplayTable.TableName = sus.TableName
        End Sub

        ''' <summary>
        ''' Adds the same four columns in the same order as Fill_SpeedDialGroupMember_List, but
        ''' every one is Editable. A change to the column set should be made in both methods to keep
        ''' the two layouts aligned.
        ''' </summary>
        Private Sub Fill_SpeedDialGroupMember_InsertUpdate(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
            Dim sus As New Schema.SpeedDialGroupMember()

            With sus.DBFields
                Fill__SingleField(displaySchema.DisplayTable, displayKey, New DBField(sus.TableName, sus.Fn(Schema.SpeedDialGroupMember.Fields.GUID), True, GetType(Guid)), BaseDisplayCustomization.IsReadonly.Editable, sus.TableName, BaseDisplayCustomization.Visibility.FalseValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, New DBField(sus.TableName, sus.Fn(Schema.SpeedDialGroupMember.Fields.SpeedDialGroupGUID), True, GetType(Guid)), BaseDisplayCustomization.IsReadonly.Editable, sus.TableName, BaseDisplayCustomization.Visibility.FalseValue)
                ' Here Position stays editable even for existing rows, which is the one difference
                ' from the List layout besides Number.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, New DBField(sus.TableName, sus.Fn(Schema.SpeedDialGroupMember.Fields.Position), True, GetType(Byte)), BaseDisplayCustomization.IsReadonly.Editable, sus.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, New DBField(sus.TableName, sus.Fn(Schema.SpeedDialGroupMember.Fields.Number), True, GetType(String)), BaseDisplayCustomization.IsReadonly.Editable, sus.TableName, BaseDisplayCustomization.Visibility.TrueValue)
            End With

            displaySchema.DisplayTable.TableName = sus.TableName
        End Sub
#End Region

    End Class

#Region "Switch Speed Dial Group"
    Partial Public Class SwitchSpeedDialGroup
        Inherits DisplayClassBase

#Region "Display class: SwitchSpeedDialGroup"
        ''' <summary>
        ''' This class, the member class and the view class below all follow the same pattern: two
        ''' keys resolved by GetDisplayItemClass, and a layout filled by the base default.
        ''' </summary>
        Friend Const ClassName As String = "SwitchSpeedDialGroup"
#End Region

#Region "Display Item Lists"

        Public Const List As String = "SwitchSpeedDialGroup.List"
        ''' <summary>
        ''' GetDisplayItemClass maps this key to a DisplayInsertUpdate item rather than a
        ''' DisplayList.
        ''' </summary>
        Public Const InsertUpdate As String = "SwitchSpeedDialGroup.InsertUpdate"

#End Region

#Region "New"

#End Region

#Region "DisplayName"

        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property

#End Region

#Region "DisplayClassName"

        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property

#End Region

#Region "FillDisplaySchema"

        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            ' No columns are defined in this class; the base default builds the layout, using the
            ' key passed in.
            FillDisplaySchemaDefault(displaySchema, displayKey)

        End Sub

#End Region

#Region "FriendlyName"

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

#End Region

#Region "GetDisplayItemClass"

        ''' <summary>
        ''' Maps List to a new DisplayList and InsertUpdate to a new DisplayInsertUpdate. Any other
        ''' key reaches the base lookup through the empty Case Else.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List
                    Return New DisplayList
                Case InsertUpdate
                    Return New DisplayInsertUpdate
                Case Else
            End Select
            Return MyBase.GetDisplayItemClass(displayKey)
        End Function

#End Region

    End Class

    Partial Public Class SwitchSpeedDialGroupMember
        Inherits DisplayClassBase

#Region "Display class: SwitchSpeedDialGroupMember"
        Friend Const ClassName As String = "SwitchSpeedDialGroupMember"
#End Region

#Region "Display Item Lists"

        Public Const List As String = "SwitchSpeedDialGroupMember.List"
        ''' <summary>
        ''' Paired with List, this lets callers request either a list or an edit item for the same
        ''' display class.
        ''' </summary>
        Public Const InsertUpdate As String = "SwitchSpeedDialGroupMember.InsertUpdate"

#End Region

#Region "New"

#End Region

#Region "DisplayName"

        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property

#End Region

#Region "DisplayClassName"

        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property

#End Region

#Region "FillDisplaySchema"

        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            FillDisplaySchemaDefault(displaySchema, displayKey)

        End Sub

#End Region

#Region "FriendlyName"

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

#End Region

#Region "GetDisplayItemClass"

        ''' <summary>
        ''' Uses the same two-way mapping as SwitchSpeedDialGroup, keyed on this class's own
        ''' prefixed constants, so keys from the group class do not match here.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List
                    Return New DisplayList
                Case InsertUpdate
                    Return New DisplayInsertUpdate
                Case Else
            End Select
            Return MyBase.GetDisplayItemClass(displayKey)
        End Function

#End Region

    End Class

    Partial Public Class SwitchSpeedDialGroupView
        Inherits DisplayClassBase

#Region "Display class: SwitchSpeedDialGroupView"
        Friend Const ClassName As String = "SwitchSpeedDialGroupView"
#End Region

#Region "Display Item Lists"

        Public Const List As String = "SwitchSpeedDialGroupView.List"
        ''' <summary>
        ''' The key carries the view class's own prefix, so it is distinct from the other two
        ''' SwitchSpeedDialGroup InsertUpdate keys.
        ''' </summary>
        Public Const InsertUpdate As String = "SwitchSpeedDialGroupView.InsertUpdate"

#End Region

#Region "New"

#End Region

#Region "DisplayName"

        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property

#End Region

#Region "DisplayClassName"

        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property

#End Region

#Region "FillDisplaySchema"

        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            FillDisplaySchemaDefault(displaySchema, displayKey)

        End Sub

#End Region

#Region "FriendlyName"

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

#End Region

#Region "GetDisplayItemClass"

        ''' <summary>
        ''' Resolves List and InsertUpdate to fresh item objects and defers every other key to the
        ''' base class.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List
                    Return New DisplayList
                Case InsertUpdate
                    Return New DisplayInsertUpdate
                Case Else
            End Select
            Return MyBase.GetDisplayItemClass(displayKey)
        End Function

#End Region

    End Class

#End Region

    'Added for Defect# 5446
    Partial Public Class AutomaticCallDistributionGroup
        Inherits DisplayClassBase

#Region "Display class: AutomaticCallDistributionGroup"
        ' <summary>
        '    Name of this display class
        ' </summary>
        Friend Const ClassName As String = "AutomaticCallDistributionGroup"
#End Region

#Region "Display Item Lists"

        ''' <summary>
        ''' Like the switch speed dial classes, the two keys here map to DisplayList and
        ''' DisplayInsertUpdate in GetDisplayItemClass.
        ''' </summary>
        Public Const List As String = "AutomaticCallDistributionGroup.List"
        Public Const InsertUpdate As String = "AutomaticCallDistributionGroup.InsertUpdate"

#End Region

#Region "New"

#End Region

#Region "DisplayName"

        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property

#End Region

#Region "DisplayClassName"

        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property

#End Region

#Region "FillDisplaySchema"

        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As [String])

            ' The layout is built by the base default. This class only decides which item object a
            ' key maps to.
            FillDisplaySchemaDefault(displaySchema, displayKey)

        End Sub

#End Region

#Region "FriendlyName"

        Public Overrides ReadOnly Property FriendlyName() As [String]
            Get
                Return DisplayClassName
            End Get
        End Property

#End Region

#Region "GetDisplayItemClass"

        ''' <summary>
        ''' New item objects are created per call. An unmatched key, including Nothing, goes to
        ''' MyBase.GetDisplayItemClass.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
            Select Case displayKey
                Case List
                    Return New DisplayList
                Case InsertUpdate
                    Return New DisplayInsertUpdate
                Case Else
            End Select
            Return MyBase.GetDisplayItemClass(displayKey)
        End Function

#End Region
    End Class

    Partial Public Class AutomaticCallDistributionMember
        Inherits DisplayClassBase

#Region "Display class: AutomaticCallDistributionMember"
        '''<summary>
        '''   Name of this display class
        ''' </summary>
        Friend Const ClassName As String = "AutomaticCallDistributionMember"

#End Region

#Region "Shared Constants"

#End Region

#Region "Display Item Lists: AutomaticCallDistributionMember"

        ''' <summary>
        ''' All three keys of this class begin with its class name, matching the naming used by
        ''' every other class in this file.
        ''' </summary>
        Public Const List As String = "AutomaticCallDistributionMember.List"

        'Added for Defect# 5446
        Public Const InsertUpdate As String = "AutomaticCallDistributionMember.InsertUpdate"
        ''' <summary>
        ''' The extra ConfiguredSet segment keeps this key distinct from the plain InsertUpdate key
        ''' above, so it can be recognised as a separate edit layout.
        ''' </summary>
        Public Const InsertUpdateConfiguredSet As String = "AutomaticCallDistributionMember.ConfiguredSet.InsertUpdate"

#End Region

#Region "New"


#End Region


#Region "DisplayName"

        ''' <summary>
        ''' Returns an empty string, the same as every other display class in this file.
        ''' </summary>
        Public Overrides ReadOnly Property Description() As [String]
            Get
                Return String.Empty
            End Get
        End Property

#End Region


#Region "DisplayClassName"

        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                ' This is the same text as ClassName; no FriendlyName override appears in this
                ' class.
                Return ClassName
            End Get
        End Property

#End Region

    End Class

End Class
End Namespace
