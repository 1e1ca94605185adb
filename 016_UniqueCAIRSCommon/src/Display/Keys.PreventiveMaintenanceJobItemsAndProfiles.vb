' Defines display settings for preventive-maintenance job sub-items, profiles, profile-switch
' links, report templates and repricing requests, each as a nested class of Keys that derives from
' DisplayClassBase. Each display class builds its keys by appending ".List" or ".InsertUpdate" to
' its ClassName. DisplayClassName returns that same ClassName, so every key starts with the name
' of the class that owns it. A caller passes a key to FillDisplaySchema to populate a
' DisplaySchemaData, and to GetDisplayItemClass to get a display item. Most classes hand schema
' filling to FillDisplaySchemaDefault; Profile, ProfileSwitchAssoc and RepriceCallsRequest set
' SourceSchema themselves and dispatch on the key.
Imports Unique.Utilities
Imports System.Collections.Generic
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema
Imports Unique.CUtil
Imports Unique.CUtil.User
Imports Unique.CairsAPI

Namespace Display

  Partial Public Class Keys
#Region " PreventiveMaintenanceJobAccounts "
    Partial Public Class PreventiveMaintenanceJobAccounts
      Inherits DisplayClassBase

      ''' <summary>
      ''' Prefix for every display key of this class and the value DisplayClassName returns.
      ''' Renaming it changes the key strings callers pass in; for example, List would no longer be
      ''' "PreventiveMaintenanceJobAccounts.List".
      ''' </summary>
      Friend Const ClassName As String = "PreventiveMaintenanceJobAccounts"

      ''' <summary>
      ''' Built by constant concatenation, so it equals ClassName followed by the
      ''' StandardDisplayType.List suffix. GetDisplayItemClass compares incoming keys against this
      ''' string in its Select Case.
      ''' </summary>
      Public Const List As String = ClassName & ".List"
      ''' <summary>
      ''' Key for the insert/update display, "PreventiveMaintenanceJobAccounts.InsertUpdate", formed
      ''' the same way with the StandardDisplayType.InsertUpdate suffix.
      ''' </summary>
      Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

      ''' <summary>
      ''' Empty for every display class here. FriendlyName falls back to DisplayClassName rather
      ''' than to this text.
      ''' </summary>
      Public Overrides ReadOnly Property Description() As String
        Get
          Return String.Empty
        End Get
      End Property

      ''' <summary>
      ''' Returns the same constant used as the key prefix, so a key and its owning class name
      ''' always agree.
      ''' </summary>
      Public Overrides ReadOnly Property DisplayClassName() As String
        Get
          Return PreventiveMaintenanceJobAccounts.ClassName
        End Get
      End Property

      ''' <summary>
      ''' This class chooses no fields itself; the base default fills the schema for whatever key is
      ''' given.
      ''' </summary>
      Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        FillDisplaySchemaDefault(displaySchema, displayKey)
      End Sub

      ''' <summary>
      ''' Resolves through the overridable DisplayClassName, so here it yields
      ''' "PreventiveMaintenanceJobAccounts".
      ''' </summary>
      Public Overrides ReadOnly Property FriendlyName() As String
        Get
          Return DisplayClassName
        End Get
      End Property
      ''' <summary>
      ''' Returns a new item object on every call for the two keys this class declares. Any other
      ''' key, including a key that belongs to another class, is passed to the base implementation.
      ''' </summary>
      Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
        Select Case displayKey
          Case List : Return New DisplayList()
          Case InsertUpdate : Return New DisplayInsertUpdate()
          ' A key such as "PreventiveMaintenanceJobAccounts.Search" has no constant here and ends
          ' up in MyBase.GetDisplayItemClass.
          Case Else : Return MyBase.GetDisplayItemClass(displayKey)
        End Select
      End Function
    End Class
#End Region

#Region " PreventiveMaintenanceJobSubscribers "
    Partial Public Class PreventiveMaintenanceJobSubscribers
      Inherits DisplayClassBase

      ''' <summary>
      ''' Same layout as the accounts class; the keys read
      ''' "PreventiveMaintenanceJobSubscribers.List" and
      ''' "PreventiveMaintenanceJobSubscribers.InsertUpdate".
      ''' </summary>
      Friend Const ClassName As String = "PreventiveMaintenanceJobSubscribers"

      Public Const List As String = ClassName & ".List"
      Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

      Public Overrides ReadOnly Property Description() As String
        Get
          Return String.Empty
        End Get
      End Property

      Public Overrides ReadOnly Property DisplayClassName() As String
        Get
          Return PreventiveMaintenanceJobSubscribers.ClassName
        End Get
      End Property

      ''' <summary>
      ''' Filling is left to the base default; no per-field choices are made for subscribers.
      ''' </summary>
      Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        FillDisplaySchemaDefault(displaySchema, displayKey)
      End Sub

      Public Overrides ReadOnly Property FriendlyName() As String
        Get
          Return DisplayClassName
        End Get
      End Property
      ''' <summary>
      ''' Maps the two subscriber keys to fresh item objects and sends anything else to the base
      ''' class.
      ''' </summary>
      Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
        Select Case displayKey
          Case List : Return New DisplayList()
          Case InsertUpdate : Return New DisplayInsertUpdate()
          Case Else : Return MyBase.GetDisplayItemClass(displayKey)
        End Select
      End Function
    End Class
#End Region

#Region " PreventiveMaintenanceJobHardware "
    Partial Public Class PreventiveMaintenanceJobHardware
      Inherits DisplayClassBase

      ''' <summary>
      ''' Key prefix for hardware job items, giving "PreventiveMaintenanceJobHardware.List" and
      ''' "PreventiveMaintenanceJobHardware.InsertUpdate".
      ''' </summary>
      Friend Const ClassName As String = "PreventiveMaintenanceJobHardware"

      Public Const List As String = ClassName & ".List"
      Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

      Public Overrides ReadOnly Property Description() As String
        Get
          Return String.Empty
        End Get
      End Property

      Public Overrides ReadOnly Property DisplayClassName() As String
        Get
          Return PreventiveMaintenanceJobHardware.ClassName
        End Get
      End Property

      ''' <summary>
      ''' Delegates to the base default, like the other preventive-maintenance job classes.
      ''' </summary>
      Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        FillDisplaySchemaDefault(displaySchema, displayKey)
      End Sub

      Public Overrides ReadOnly Property FriendlyName() As String
        Get
          Return DisplayClassName
        End Get
      End Property
      ''' <summary>
      ''' Dispatches hardware keys exactly as the accounts class does; because matching is by the
      ''' full string, a key with another class prefix does not match here.
      ''' </summary>
      Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
        Select Case displayKey
          Case List : Return New DisplayList()
          Case InsertUpdate : Return New DisplayInsertUpdate()
          Case Else : Return MyBase.GetDisplayItemClass(displayKey)
        End Select
      End Function
    End Class
#End Region

#Region " PreventiveMaintenanceJobStandardSetDevice "
    Partial Public Class PreventiveMaintenanceJobStandardSetDevice
      Inherits DisplayClassBase

      ''' <summary>
      ''' Prefix for standard-set device keys; the List key becomes
      ''' "PreventiveMaintenanceJobStandardSetDevice.List".
      ''' </summary>
      Friend Const ClassName As String = "PreventiveMaintenanceJobStandardSetDevice"

      Public Const List As String = ClassName & ".List"
      Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

      Public Overrides ReadOnly Property Description() As String
        Get
          Return String.Empty
        End Get
      End Property

      Public Overrides ReadOnly Property DisplayClassName() As String
        Get
          Return PreventiveMaintenanceJobStandardSetDevice.ClassName
        End Get
      End Property

      Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        FillDisplaySchemaDefault(displaySchema, displayKey)
      End Sub

      Public Overrides ReadOnly Property FriendlyName() As String
        Get
          Return DisplayClassName
        End Get
      End Property
      ''' <summary>
      ''' Creates a new list or insert/update item per call; other keys go to the base class.
      ''' </summary>
      Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
        Select Case displayKey
          Case List : Return New DisplayList()
          Case InsertUpdate : Return New DisplayInsertUpdate()
          Case Else : Return MyBase.GetDisplayItemClass(displayKey)
        End Select
      End Function
    End Class
#End Region

#Region " PreventiveMaintenanceJobStandardSetImportProject "
    Partial Public Class PreventiveMaintenanceJobStandardSetImportProject
      Inherits DisplayClassBase

      ''' <summary>
      ''' Prefix for standard-set import project keys, for example
      ''' "PreventiveMaintenanceJobStandardSetImportProject.InsertUpdate".
      ''' </summary>
      Friend Const ClassName As String = "PreventiveMaintenanceJobStandardSetImportProject"

      Public Const List As String = ClassName & ".List"
      Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

      Public Overrides ReadOnly Property Description() As String
        Get
          Return String.Empty
        End Get
      End Property

      Public Overrides ReadOnly Property DisplayClassName() As String
        Get
          Return PreventiveMaintenanceJobStandardSetImportProject.ClassName
        End Get
      End Property

      Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        FillDisplaySchemaDefault(displaySchema, displayKey)
      End Sub

      Public Overrides ReadOnly Property FriendlyName() As String
        Get
          Return DisplayClassName
        End Get
      End Property
      ''' <summary>
      ''' Same two-key dispatch with a base-class fallback.
      ''' </summary>
      Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
        Select Case displayKey
          Case List : Return New DisplayList()
          Case InsertUpdate : Return New DisplayInsertUpdate()
          Case Else : Return MyBase.GetDisplayItemClass(displayKey)
        End Select
      End Function
    End Class
#End Region

#Region " PreventiveMaintenanceJobAuthCodes "
    Partial Public Class PreventiveMaintenanceJobAuthCodes
      Inherits DisplayClassBase

      ''' <summary>
      ''' Prefix for authorisation-code keys, for example "PreventiveMaintenanceJobAuthCodes.List".
      ''' </summary>
      Friend Const ClassName As String = "PreventiveMaintenanceJobAuthCodes"

      Public Const List As String = ClassName & ".List"
      Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

      Public Overrides ReadOnly Property Description() As String
        Get
          Return String.Empty
        End Get
      End Property

      Public Overrides ReadOnly Property DisplayClassName() As String
        Get
          Return PreventiveMaintenanceJobAuthCodes.ClassName
        End Get
      End Property

      Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        FillDisplaySchemaDefault(displaySchema, displayKey)
      End Sub

      Public Overrides ReadOnly Property FriendlyName() As String
        Get
          Return DisplayClassName
        End Get
      End Property
      ''' <summary>
      ''' Same two-key dispatch with a base-class fallback.
      ''' </summary>
      Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
        Select Case displayKey
          Case List : Return New DisplayList()
          Case InsertUpdate : Return New DisplayInsertUpdate()
          Case Else : Return MyBase.GetDisplayItemClass(displayKey)
        End Select
      End Function
    End Class
#End Region

#Region " PreventiveMaintenanceJobGenTask "
    Partial Public Class PreventiveMaintenanceJobGenTask
      Inherits DisplayClassBase

      ''' <summary>
      ''' Prefix for generated-task keys, for example "PreventiveMaintenanceJobGenTask.List".
      ''' </summary>
      Friend Const ClassName As String = "PreventiveMaintenanceJobGenTask"

      Public Const List As String = ClassName & ".List"
      Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

      Public Overrides ReadOnly Property Description() As String
        Get
          Return String.Empty
        End Get
      End Property

      Public Overrides ReadOnly Property DisplayClassName() As String
        Get
          Return PreventiveMaintenanceJobGenTask.ClassName
        End Get
      End Property

      Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        FillDisplaySchemaDefault(displaySchema, displayKey)
      End Sub

      Public Overrides ReadOnly Property FriendlyName() As String
        Get
          Return DisplayClassName
        End Get
      End Property
      ''' <summary>
      ''' Same two-key dispatch with a base-class fallback.
      ''' </summary>
      Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
        Select Case displayKey
          Case List : Return New DisplayList()
          Case InsertUpdate : Return New DisplayInsertUpdate()
          Case Else : Return MyBase.GetDisplayItemClass(displayKey)
        End Select
      End Function
    End Class
#End Region

#Region " PreventiveMaintenanceJobLandRadio "
    Partial Public Class PreventiveMaintenanceJobLandRadio
      Inherits DisplayClassBase

      ''' <summary>
      ''' Prefix for land radio keys, for example "PreventiveMaintenanceJobLandRadio.InsertUpdate".
      ''' </summary>
      Friend Const ClassName As String = "PreventiveMaintenanceJobLandRadio"

      Public Const List As String = ClassName & ".List"
      Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

      Public Overrides ReadOnly Property Description() As String
        Get
          Return String.Empty
        End Get
      End Property

      Public Overrides ReadOnly Property DisplayClassName() As String
        Get
          Return PreventiveMaintenanceJobLandRadio.ClassName
        End Get
      End Property

      Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        FillDisplaySchemaDefault(displaySchema, displayKey)
      End Sub

      Public Overrides ReadOnly Property FriendlyName() As String
        Get
          Return DisplayClassName
        End Get
      End Property
      ''' <summary>
      ''' Same two-key dispatch with a base-class fallback.
      ''' </summary>
      Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
        Select Case displayKey
          Case List : Return New DisplayList()
          Case InsertUpdate : Return New DisplayInsertUpdate()
          Case Else : Return MyBase.GetDisplayItemClass(displayKey)
        End Select
      End Function
    End Class
#End Region

#Region " PreventiveMaintenanceJobAS5300 "
    Partial Public Class PreventiveMaintenanceJobAS5300
      Inherits DisplayClassBase

      ''' <summary>
      ''' Prefix for the AS5300 job keys, used as written in "PreventiveMaintenanceJobAS5300.List".
      ''' </summary>
      Friend Const ClassName As String = "PreventiveMaintenanceJobAS5300"

      Public Const List As String = ClassName & ".List"
      Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

      Public Overrides ReadOnly Property Description() As String
        Get
          Return String.Empty
        End Get
      End Property

      Public Overrides ReadOnly Property DisplayClassName() As String
        Get
          Return PreventiveMaintenanceJobAS5300.ClassName
        End Get
      End Property

      Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        FillDisplaySchemaDefault(displaySchema, displayKey)
      End Sub

      Public Overrides ReadOnly Property FriendlyName() As String
        Get
          Return DisplayClassName
        End Get
      End Property
      ''' <summary>
      ''' Same two-key dispatch with a base-class fallback.
      ''' </summary>
      Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
        Select Case displayKey
          Case List : Return New DisplayList()
          Case InsertUpdate : Return New DisplayInsertUpdate()
          Case Else : Return MyBase.GetDisplayItemClass(displayKey)
        End Select
      End Function
    End Class
#End Region

#Region " PreventiveMaintenanceJobCisco "
    Partial Public Class PreventiveMaintenanceJobCisco
      Inherits DisplayClassBase

      ''' <summary>
      ''' Prefix for the Cisco job keys, for example "PreventiveMaintenanceJobCisco.InsertUpdate".
      ''' </summary>
      Friend Const ClassName As String = "PreventiveMaintenanceJobCisco"

      Public Const List As String = ClassName & ".List"
      Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

      Public Overrides ReadOnly Property Description() As String
        Get
          Return String.Empty
        End Get
      End Property

      Public Overrides ReadOnly Property DisplayClassName() As String
        Get
          Return PreventiveMaintenanceJobCisco.ClassName
        End Get
      End Property

      Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        FillDisplaySchemaDefault(displaySchema, displayKey)
      End Sub

      Public Overrides ReadOnly Property FriendlyName() As String
        Get
          Return DisplayClassName
        End Get
      End Property
      ''' <summary>
      ''' Same two-key dispatch with a base-class fallback.
      ''' </summary>
      Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
        Select Case displayKey
          Case List : Return New DisplayList()
          Case InsertUpdate : Return New DisplayInsertUpdate()
          Case Else : Return MyBase.GetDisplayItemClass(displayKey)
        End Select
      End Function
    End Class
#End Region

#Region " Profile "
    ''' <summary>
    ''' Profile display class. Unlike the job classes above, it builds its own field list for each
    ''' key and offers no display item object.
    ''' </summary>
    Public Class Profile
      Inherits DisplayClassBase

      Friend Const ClassName As String = "Profile"

      ''' <summary>
      ''' Declared before List, but the order does not matter because the Select Case branches test
      ''' distinct strings.
      ''' </summary>
      Public Const InsertUpdate As String = ClassName & ".InsertUpdate"
      Public Const List As String = ClassName & ".List"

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
      ''' Routes to Fill_Profile instead of the base default, so the fields shown are the ones
      ''' selected below.
      ''' </summary>
      Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        Fill_Profile(displaySchema, displayKey)
      End Sub

      Public Overrides ReadOnly Property FriendlyName() As String
        Get
          Return DisplayClassName
        End Get
      End Property

      ''' <summary>
      ''' Reports that no item class exists, in line with GetDisplayItemClass returning Nothing for
      ''' every key.
      ''' </summary>
      Protected Overrides ReadOnly Property IsDisplayItemClassSupported() As Boolean
        Get
          Return False
        End Get
      End Property

      ''' <summary>
      ''' Callers get Nothing for every key, including "Profile.List" and "Profile.InsertUpdate".
      ''' </summary>
      Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
        'No custom interface available for this class.
        Return Nothing
      End Function

      ''' <summary>
      ''' Entry point for both Profile keys. It assigns a fresh Profile schema to SourceSchema
      ''' before dispatching, so SourceSchema is set even on the insert/update path, which does not
      ''' set it again.
      ''' </summary>
      Private Sub Fill_Profile(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        displaySchema.SourceSchema = New Unique.CAIRS.Common.Schema.Profile()
        Select Case displayKey
          Case InsertUpdate : Fill_Profile_InsertUpdate(displaySchema, displayKey)
          Case List : Fill_Profile_List(displaySchema, displayKey)
          ' Any other key, such as "Profile.Search", reaches
          ' ThrowDisplayItemClassNotFoundException after SourceSchema has already been assigned.
          Case Else : ThrowDisplayItemClassNotFoundException(displayKey)
        End Select
      End Sub

      ''' <summary>
      ''' Adds every DBField of a new Profile schema, in the order the schema enumerates them,
      ''' choosing read-only and visibility settings for each field.
      ''' </summary>
      Private Sub Fill_Profile_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        Dim Schema As New Unique.CAIRS.Common.Schema.Profile()
        With Schema.DBFields
          For Each field As DBField In Schema.DBFields
            Select Case field.PermName
              ' The ownership-limit field is singled out: it is read-only once a record exists and
              ' is hidden on the insert/update display.
              Case Schema.Fn(Unique.CAIRS.Common.Schema.Profile.Fields.Limit_By_Ownership)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, field, BaseDisplayCustomization.IsReadonly.ForExistingRecords, Schema.TableName, BaseDisplayCustomization.Visibility.FalseValue)
              Case Else
                ' Every other field gets both settings from whether its PermName is "GUID". The
                ' GUID field gets read-only True and visible False; any other field gets read-only
                ' False and visible True.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, field, FillReadOnlyBooleanToEnum(field.PermName = "GUID"), Schema.TableName, FillVisibleBooleanToEnum(field.PermName <> "GUID"))
            End Select
          Next
        End With
        ' Set after all fields are added, giving the display table the Profile schema's table
        ' name.
        displaySchema.DisplayTable.TableName = Schema.TableName
      End Sub

      ''' <summary>
      ''' Adds a fixed set of four Profile fields, all read-only for existing records, with only the
      ''' GUID hidden.
      ''' </summary>
      Private Sub Fill_Profile_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        Dim Schema As New Unique.CAIRS.Common.Schema.Profile()
        ' Replaces the SourceSchema set by Fill_Profile with this instance, whose fields are the
        ' ones added below.
        displaySchema.SourceSchema = Schema
        With Schema.DBFields
          ' The GUID is included but hidden, so each row keeps its record key without showing it.
          Fill__SingleField(displaySchema.DisplayTable, displayKey, Schema(Unique.CAIRS.Common.Schema.Profile.Fields.GUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, Schema.TableName, BaseDisplayCustomization.Visibility.FalseValue)
          ' Name, description and the disabled flag are the visible columns of the list.
          Fill__SingleField(displaySchema.DisplayTable, displayKey, Schema(Unique.CAIRS.Common.Schema.Profile.Fields.Profile_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, Schema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
          Fill__SingleField(displaySchema.DisplayTable, displayKey, Schema(Unique.CAIRS.Common.Schema.Profile.Fields.Description), BaseDisplayCustomization.IsReadonly.ForExistingRecords, Schema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
          Fill__SingleField(displaySchema.DisplayTable, displayKey, Schema(Unique.CAIRS.Common.Schema.Profile.Fields.Disabled), BaseDisplayCustomization.IsReadonly.ForExistingRecords, Schema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
        End With
        ' Copies the Profile table name onto the display table once the four fields are in place.
        displaySchema.DisplayTable.TableName = Schema.TableName
      End Sub
    End Class
#End Region

#Region " ProfileSwitchAssoc "
    ''' <summary>
    ''' Display class for profile-to-switch associations. It fills its own schema like Profile but
    ''' does not override GetDisplayItemClass, so item lookups reach the base class, and
    ''' IsDisplayItemClassSupported reports False.
    ''' </summary>
    Public Class ProfileSwitchAssoc
      Inherits DisplayClassBase

      Friend Const ClassName As String = "ProfileSwitchAssoc"

      Public Const List As String = ClassName & ".List"
      Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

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
      ''' Uses the class's own fill routine rather than the base default.
      ''' </summary>
      Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        Fill_ProfileSwitchAssoc(displaySchema, displayKey)
      End Sub

      Public Overrides ReadOnly Property FriendlyName() As String
        Get
          Return DisplayClassName
        End Get
      End Property

      Protected Overrides ReadOnly Property IsDisplayItemClassSupported() As Boolean
        Get
          Return False
        End Get
      End Property

      Private Sub Fill_ProfileSwitchAssoc(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        ' SourceSchema is set once here for both keys; neither fill routine below assigns it
        ' again.
        displaySchema.SourceSchema = New ProfileSwitchAssociation()
        Select Case displayKey
          Case List : Fill_ProfileSwitchAssoc_List(displaySchema, displayKey)
          Case InsertUpdate : Fill_ProfileSwitchAssoc_InsertUpdate(displaySchema, displayKey)
          ' Keys other than "ProfileSwitchAssoc.List" and "ProfileSwitchAssoc.InsertUpdate" reach
          ' ThrowDisplayItemClassNotFoundException.
          Case Else : ThrowDisplayItemClassNotFoundException(displayKey)
        End Select
      End Sub

      ''' <summary>
      ''' Adds three fields, all read-only for existing records: the profile GUID hidden, and the
      ''' switch GUID and SMA permission flag visible.
      ''' </summary>
      Private Sub Fill_ProfileSwitchAssoc_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        Dim Schema As New ProfileSwitchAssociation()
        With Schema.DBFields
          Fill__SingleField(displaySchema.DisplayTable, displayKey, Schema(ProfileSwitchAssociation.Fields.ProfileGUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, Schema.TableName, BaseDisplayCustomization.Visibility.FalseValue)
          Fill__SingleField(displaySchema.DisplayTable, displayKey, Schema(ProfileSwitchAssociation.Fields.SwitchGUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, Schema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
          Fill__SingleField(displaySchema.DisplayTable, displayKey, Schema(ProfileSwitchAssociation.Fields.Grant_SMA_Permission), BaseDisplayCustomization.IsReadonly.ForExistingRecords, Schema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
        End With
        displaySchema.DisplayTable.TableName = Schema.TableName
      End Sub

      ''' <summary>
      ''' Adds the same three fields with the same settings as the list routine, so a layout change
      ''' made in one must be copied to the other if the two displays are to stay alike.
      ''' </summary>
      Private Sub Fill_ProfileSwitchAssoc_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        Dim Schema As New ProfileSwitchAssociation()
        With Schema.DBFields
          Fill__SingleField(displaySchema.DisplayTable, displayKey, Schema(ProfileSwitchAssociation.Fields.ProfileGUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, Schema.TableName, BaseDisplayCustomization.Visibility.FalseValue)
          Fill__SingleField(displaySchema.DisplayTable, displayKey, Schema(ProfileSwitchAssociation.Fields.SwitchGUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, Schema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
          Fill__SingleField(displaySchema.DisplayTable, displayKey, Schema(ProfileSwitchAssociation.Fields.Grant_SMA_Permission), BaseDisplayCustomization.IsReadonly.ForExistingRecords, Schema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
        End With
        ' Gives the display table the association schema's table name after the fields are added.
        displaySchema.DisplayTable.TableName = Schema.TableName
      End Sub
    End Class
#End Region

#Region " StandardDisplayType "
    ''' <summary>
    ''' Key suffixes shared by the display classes. ClassName joined with one of them gives a key
    ''' such as "Profile.List", which equals Profile.List. This class does not derive from
    ''' DisplayClassBase and has no ClassName. No class in this file declares keys with the Search,
    ''' UserList or Select suffixes.
    ''' </summary>
    Public Class StandardDisplayType
      Public Const InsertUpdate As String = ".InsertUpdate"
      Public Const List As String = ".List"
      Public Const Search As String = ".Search"
      Public Const UserList As String = ".UserList"
      ''' <summary>
      ''' The brackets escape Select, a Visual Basic keyword, so it can be used as a constant name.
      ''' </summary>
      Public Const [Select] As String = ".Select"
    End Class
#End Region

#Region " ReportTemplate "
    Partial Public Class ReportTemplate
      Inherits DisplayClassBase

      ''' <summary>
      ''' Prefix for report template keys, for example "ReportTemplate.InsertUpdate".
      ''' </summary>
      Friend Const ClassName As String = "ReportTemplate"

      Public Const List As String = ClassName & ".List"
      Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

      Public Overrides ReadOnly Property Description() As String
        Get
          Return String.Empty
        End Get
      End Property

      Public Overrides ReadOnly Property DisplayClassName() As String
        Get
          Return ReportTemplate.ClassName
        End Get
      End Property

      ''' <summary>
      ''' Filled by the base default for either key.
      ''' </summary>
      Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        FillDisplaySchemaDefault(displaySchema, displayKey)
      End Sub

      Public Overrides ReadOnly Property FriendlyName() As String
        Get
          Return DisplayClassName
        End Get
      End Property
      ''' <summary>
      ''' Only the insert/update key is matched here, so "ReportTemplate.List" is passed to the base
      ''' implementation even though List is declared above.
      ''' </summary>
      Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
        Select Case displayKey
          Case InsertUpdate : Return New DisplayInsertUpdate()
          Case Else : Return MyBase.GetDisplayItemClass(displayKey)
        End Select
      End Function


    End Class
#End Region

#Region " BillingReportTemplate "
    Partial Public Class BillingReportTemplate
      Inherits DisplayClassBase

      ''' <summary>
      ''' Prefix for billing report template keys, for example "BillingReportTemplate.List".
      ''' </summary>
      Friend Const ClassName As String = "BillingReportTemplate"

      Public Const List As String = ClassName & ".List"
      Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

      Public Overrides ReadOnly Property Description() As String
        Get
          Return String.Empty
        End Get
      End Property

      Public Overrides ReadOnly Property DisplayClassName() As String
        Get
          Return BillingReportTemplate.ClassName
        End Get
      End Property

      Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        FillDisplaySchemaDefault(displaySchema, displayKey)
      End Sub

      Public Overrides ReadOnly Property FriendlyName() As String
        Get
          Return DisplayClassName
        End Get
      End Property
      ''' <summary>
      ''' As with ReportTemplate, only InsertUpdate gets a local item object; the List key goes to
      ''' the base class.
      ''' </summary>
      Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
        Select Case displayKey
          Case InsertUpdate : Return New DisplayInsertUpdate()
          Case Else : Return MyBase.GetDisplayItemClass(displayKey)
        End Select
      End Function


    End Class
#End Region

#Region " CustomReportTemplate "
    Partial Public Class CustomReportTemplate
      Inherits DisplayClassBase

      ''' <summary>
      ''' Prefix for custom report template keys.
      ''' </summary>
      Friend Const ClassName As String = "CustomReportTemplate"

      Public Const List As String = ClassName & ".List"
      Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

      Public Overrides ReadOnly Property Description() As String
        Get
          Return String.Empty
        End Get
      End Property

      Public Overrides ReadOnly Property DisplayClassName() As String
        Get
          Return CustomReportTemplate.ClassName
        End Get
      End Property

      Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        FillDisplaySchemaDefault(displaySchema, displayKey)
      End Sub

      Public Overrides ReadOnly Property FriendlyName() As String
        Get
          Return DisplayClassName
        End Get
      End Property
      ''' <summary>
      ''' Handles both declared keys locally; other keys go to the base class.
      ''' </summary>
      Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
        Select Case displayKey
          Case List : Return New DisplayList()
          Case InsertUpdate : Return New DisplayInsertUpdate()
          Case Else : Return MyBase.GetDisplayItemClass(displayKey)
        End Select
      End Function

    End Class
#End Region

#Region " CustomReportTemplateCell "
    Partial Public Class CustomReportTemplateCell
      Inherits DisplayClassBase

      ''' <summary>
      ''' Prefix for custom report template cell keys, for example "CustomReportTemplateCell.List".
      ''' </summary>
      Friend Const ClassName As String = "CustomReportTemplateCell"

      Public Const List As String = ClassName & ".List"
      Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

      Public Overrides ReadOnly Property Description() As String
        Get
          Return String.Empty
        End Get
      End Property

      Public Overrides ReadOnly Property DisplayClassName() As String
        Get
          Return CustomReportTemplateCell.ClassName
        End Get
      End Property

      Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        FillDisplaySchemaDefault(displaySchema, displayKey)
      End Sub

      Public Overrides ReadOnly Property FriendlyName() As String
        Get
          Return DisplayClassName
        End Get
      End Property
      ''' <summary>
      ''' Only the List key is matched here; "CustomReportTemplateCell.InsertUpdate" falls through
      ''' to the base implementation.
      ''' </summary>
      Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
        Select Case displayKey
          Case List : Return New DisplayList()
          Case Else : Return MyBase.GetDisplayItemClass(displayKey)
        End Select
      End Function

    End Class
#End Region

#Region "RepriceCallsRequest"
    Partial Public Class RepriceCallsRequest
      Inherits DisplayClassBase

      ''' <summary>
      ''' Prefix for repricing request keys; List is the only key this class declares.
      ''' </summary>
      Friend Const ClassName As String = "RepriceCallsRequest"

      Public Const List As String = ClassName & ".List"

      Public Overrides ReadOnly Property Description() As String
        Get
          Return String.Empty
        End Get
      End Property

      Public Overrides ReadOnly Property DisplayClassName() As String
        Get
          Return RepriceCallsRequest.ClassName
        End Get
      End Property

      ''' <summary>
      ''' Uses its own fill routine instead of the base default; GetDisplayItemClass is not
      ''' overridden, so item lookups go to the base class.
      ''' </summary>
      Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        Fill_RepriceCallsRequest(displaySchema, displayKey)
      End Sub

      Public Overrides ReadOnly Property FriendlyName() As String
        Get
          Return DisplayClassName
        End Get
      End Property

      ''' <summary>
      ''' Assigns an ArchiveHistory schema, not one named after this class, as SourceSchema before
      ''' dispatching on the key.
      ''' </summary>
      Private Sub Fill_RepriceCallsRequest(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        displaySchema.SourceSchema = New Schema.ArchiveHistory()
        Select Case displayKey
          Case List : Fill_RepriceCallsRequest_List(displaySchema, displayKey)
          ' Any key other than "RepriceCallsRequest.List" reaches
          ' ThrowDisplayItemClassNotFoundException, with SourceSchema already set.
          Case Else : ThrowDisplayItemClassNotFoundException(displayKey)
        End Select
      End Sub

    End Class
#End Region
  End Class

End Namespace
