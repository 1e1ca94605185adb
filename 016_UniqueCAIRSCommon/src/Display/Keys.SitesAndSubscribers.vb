' Builds display schemas for expansion modules, sites, site levels, SMA logging and subscribers.
' Each class derives from DisplayClassBase and exposes string keys made of its ClassName plus a
' suffix. A caller passes one of these keys to FillDisplaySchema, which either hands off to the
' shared default fill or picks a private fill routine by key. Most fill routines set the schema's
' SourceSchema, walk the field list of a schema or view object, and add each field to the display
' table through Fill__SingleField with a read-only and a visibility setting. In SMALogging and
' Subscribers, an unrecognised key ends in ThrowDisplayItemClassNotFoundException.
Option Strict Off
Option Explicit On
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.Utilities
Namespace Display
Partial Public Class Keys

  Partial Public Class ExpansionModule
    Inherits DisplayClassBase

#Region "InsertUpdate"

    ''' <summary>
    ''' Adds one display column per field of a fresh ExpansionModule schema. The field whose
    ''' PermName is "GUID" is passed with the read-only flag True and visibility False, and every
    ''' other field the reverse. The key column is therefore carried in the table without being
    ''' shown.
    ''' </summary>
    Private Sub Fill_ExpansionModule_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

      Dim display_Expansion As New Unique.CAIRS.Common.Schema.ExpansionModule()

      For Each dbField As DBField In display_Expansion.DBFields

        Fill__SingleField(displaySchema.DisplayTable, displayKey, dbField, _
                          FillReadOnlyBooleanToEnum((dbField.PermName = "GUID")), _
                          display_Expansion.TableName, _
                          FillVisibleBooleanToEnum((dbField.PermName <> "GUID")))

      Next

      ' The table name comes from the same schema instance whose fields were just added, so the
      ' columns and the table name share one source.
      displaySchema.DisplayTable.TableName = display_Expansion.TableName

    End Sub

#End Region


  End Class

  Partial Public Class Site
    Inherits DisplayClassBase

#Region "Definitions"
    ''' <summary>
    ''' ClassName is the prefix of every key of this class, so List becomes "Site.List" and
    ''' InsertUpdate becomes "Site.InsertUpdate".
    ''' </summary>
    Friend Const ClassName As String = "Site"
    Public Const List As String = ClassName & ".List"
    Public Const InsertUpdate As String = ClassName & ".InsertUpdate"
#End Region

#Region "Constructor"

    Public Sub New()
      ' Do Nothing....
    End Sub

#End Region

#Region "Properties"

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
    ''' No per-key logic here: every Site key is filled by the base class's default routine.
    ''' </summary>
    Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
      FillDisplaySchemaDefault(displaySchema, displayKey)
    End Sub

    ''' <summary>
    ''' FriendlyName is just the class name, so Site shows as "Site", while Description stays empty.
    ''' </summary>
    Public Overrides ReadOnly Property FriendlyName() As String
      Get
        Return DisplayClassName
      End Get
    End Property

    ''' <summary>
    ''' Maps a key to the nested display item class that handles it, so "Site.List" yields a new
    ''' Site.DisplayList. Any other key goes to the base implementation, which decides how unknown
    ''' keys are treated.
    ''' </summary>
    Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
      Select Case displayKey
        Case Keys.Site.List
          Return New Site.DisplayList()
        Case Keys.Site.InsertUpdate
          Return New Site.DisplayInsertUpdate()
        Case Else
          Return MyBase.GetDisplayItemClass(displayKey)
      End Select
    End Function

#End Region

  End Class

  Partial Public Class SiteLevel
    Inherits DisplayClassBase

#Region "Definitions"
    ''' <summary>
    ''' Same key pattern as Site, giving "SiteLevel.List" and "SiteLevel.InsertUpdate".
    ''' </summary>
    Friend Const ClassName As String = "SiteLevel"
    Public Const List As String = ClassName & ".List"
    Public Const InsertUpdate As String = ClassName & ".InsertUpdate"
#End Region

#Region "Constructor"

    Public Sub New()
      ' Do Nothing....
    End Sub

#End Region

#Region "Properties"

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

    Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
      FillDisplaySchemaDefault(displaySchema, displayKey)
    End Sub

    Public Overrides ReadOnly Property FriendlyName() As String
      Get
        Return DisplayClassName
      End Get
    End Property

    ''' <summary>
    ''' Same mapping as Site.GetDisplayItemClass, but returns the SiteLevel nested classes and
    ''' defers every other key to the base.
    ''' </summary>
    Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
      Select Case displayKey
        Case Keys.SiteLevel.List
          Return New SiteLevel.DisplayList()
        Case Keys.SiteLevel.InsertUpdate
          Return New SiteLevel.DisplayInsertUpdate()
        Case Else
          Return MyBase.GetDisplayItemClass(displayKey)
      End Select
    End Function

#End Region

  End Class

  ''' <summary>
  ''' Unlike its sibling classes, this one is not partial, and it builds its display schema itself
  ''' instead of using the default fill.
  ''' </summary>
  Public Class SMALogging
    Inherits Interfaces.DisplayClassBase

#Region "Definitions"
    Friend Const ClassName As String = "SMALogging"
    Public Const List As String = ClassName & ".List"
    ''' <summary>
    ''' The suffix is upper case, giving the key "SMALogging.GETSESSIONSBYSWITCH", unlike the
    ''' mixed-case suffixes used by the other keys.
    ''' </summary>
    Public Const GetSessionsBySwitch As String = ClassName & ".GETSESSIONSBYSWITCH"
#End Region

#Region "Constructor"

    Public Sub New()
      ' Do Nothing....
    End Sub

#End Region

#Region "Properties"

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

    Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
      Fill_SMALogging(displaySchema, displayKey)
    End Sub

    Public Overrides ReadOnly Property FriendlyName() As String
      Get
        Return DisplayClassName
      End Get
    End Property

    ''' <summary>
    ''' Chooses the fill routine by key and accepts only List and GetSessionsBySwitch. Because
    ''' SourceSchema is not touched before the Select, an unrecognised key raises the exception with
    ''' nothing written to the schema.
    ''' </summary>
    Private Sub Fill_SMALogging(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
      Select Case displayKey
        Case Keys.SMALogging.List
          Fill_SMALogging_List(displaySchema, displayKey)
        Case Keys.SMALogging.GetSessionsBySwitch
          Fill_SMALogging_GetSessionsBySwitch(displaySchema, displayKey)
        Case Else
          ThrowDisplayItemClassNotFoundException(displayKey)
      End Select

    End Sub

    ''' <summary>
    ''' Every column of the SMALogging table is shown and marked read-only for existing records.
    ''' SourceSchema gets its own instance, separate from the one iterated, so the columns come from
    ''' the same schema type but not the same object.
    ''' </summary>
    Private Sub Fill_SMALogging_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
      displaySchema.SourceSchema = New Schema.SMALogging()
      Dim display_smaLogging As New Schema.SMALogging()

      For Each dbField As DBField In display_smaLogging.DBFields
        Fill__SingleField(displaySchema.DisplayTable, displayKey, dbField, _
                          BaseDisplayCustomization.IsReadonly.ForExistingRecords, _
                                     display_smaLogging.TableName, _
                                     BaseDisplayCustomization.Visibility.TrueValue)

      Next

      displaySchema.DisplayTable.TableName = display_smaLogging.TableName
    End Sub

    ''' <summary>
    ''' Builds columns from the SmaSessions view's ViewFields rather than DBFields, passing the
    ''' literal "SmaSessions" as the table name for each field. Unlike the list fill, this routine
    ''' does not set the display table's name.
    ''' </summary>
    Private Sub Fill_SMALogging_GetSessionsBySwitch(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
      displaySchema.SourceSchema = New Schema.View.SmaSessions()
      Dim display_pendingUserId As New Schema.View.SmaSessions()
      For Each dbField As DBField In display_pendingUserId.ViewFields
        Fill__SingleField(displaySchema.DisplayTable, displayKey, dbField, _
                          BaseDisplayCustomization.IsReadonly.ForExistingRecords, _
                                     "SmaSessions", _
                                     BaseDisplayCustomization.Visibility.TrueValue)

      Next
    End Sub

#End Region

  End Class

  Partial Public Class Subscribers
    Inherits DisplayClassBase

#Region "Definitions"
    Friend Const ClassName As String = "Subscribers"
    Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

    ''' <summary>
    ''' List keys share the "Subscribers.List." prefix, so ListLoggedInInfo becomes
    ''' "Subscribers.List.LoggedInInfo". InsertForWorkOrders extends the InsertUpdate key to
    ''' "Subscribers.InsertUpdate.InsertForWorkOrders".
    ''' </summary>
    Public Const ListLoggedInInfo As String = ClassName & ".List.LoggedInInfo"
    Public Const ListWithAssociation As String = ClassName & ".List.WithAssoc"
    Public Const ListWithTCOGuid As String = ClassName & ".List.ListWithTCOGuid"
    Public Const ListUnofficialDetail As String = ClassName & ".List.ListUnofficialDetail"
    Public Const ListAccountCurrent As String = ClassName & ".List.ListAccountCurrent"
    Public Const ListWithCOGuid As String = ClassName & ".List.ListWithCOGuid"
    Public Const InsertForWorkOrders As String = ClassName & ".InsertUpdate.InsertForWorkOrders"
    Public Const ListProfile As String = ClassName & ".List.ListProfile"
#End Region

#Region "Constructor"

    Public Sub New()
      ' Do Nothing....
    End Sub

#End Region

#Region "Properties"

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

    Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
      Fill_Subscribers(displaySchema, displayKey)
    End Sub

    Public Overrides ReadOnly Property FriendlyName() As String
      Get
        Return DisplayClassName
      End Get
    End Property

    ''' <summary>
    ''' Overridden to return False. Subscribers has no GetDisplayItemClass override and does all of
    ''' its work in FillDisplaySchema.
    ''' </summary>
    Protected Overrides ReadOnly Property IsDisplayItemClassSupported() As Boolean
      Get
        Return False
      End Get
    End Property

    Private Sub Fill_Subscribers(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
      ' SubscriberMain is set as the source before dispatch for every key. The two insert routines
      ' below replace it with a SubscriberBillingAccountView.
      displaySchema.SourceSchema = New Schema.SubscriberMain()
      Select Case displayKey
        Case Keys.Subscribers.InsertForWorkOrders
          Fill_Subscriber_InsertForWorkOrders(displaySchema, displayKey)
        Case Keys.Subscribers.InsertUpdate
          Fill_Subscriber_InsertUpdate(displaySchema, displayKey)
        Case Keys.Subscribers.List
          Fill_Subscriber_List(displaySchema, displayKey)
        Case Keys.Subscribers.ListWithAssociation
          Fill_Subscriber_ListWithAssoc(displaySchema, displayKey)
        Case Keys.Subscribers.ListWithTCOGuid
          Fill_Subscriber_ListWithTCOGuid(displaySchema, displayKey)
        Case Keys.Subscribers.ListWithCOGuid
          Fill_Subscriber_ListWithCOGuid(displaySchema, displayKey)
        Case Keys.Subscribers.ListLoggedInInfo
          Fill_Subscriber_LoggedInInfo(displaySchema, displayKey)
        Case Keys.Subscribers.ListUnofficialDetail
          Fill_Subscriber_Unofficial_Detail(displaySchema, displayKey)
        Case Keys.Subscribers.ListAccountCurrent
          Fill_Subscriber_Account_Current(displaySchema, displayKey)
        Case Keys.Subscribers.ListProfile
          Fill_Subscriber_ListProfile(displaySchema, displayKey)
        ' An unknown key still leaves SourceSchema set to SubscriberMain when the exception is
        ' raised, because that assignment happens before the Select.
        Case Else
          ThrowDisplayItemClassNotFoundException(displayKey)
      End Select
    End Sub

#Region "Insert"

    ''' <summary>
    ''' Builds an insert form over the subscriber billing account view. The key and internal fields
    ''' (the three GUIDs, AddedFrom and both password fields) are hidden and read-only for existing
    ''' records, and every other field is visible and editable.
    ''' </summary>
    Private Sub Fill_Subscriber_InsertForWorkOrders(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

      Dim displaySubscriber As New Schema.View.SubscriberBillingAccountView()
      displaySchema.SourceSchema = displaySubscriber
      Dim allow_Single As Boolean
      allow_Single = True

      For Each dbField As DBField In displaySchema.SourceSchema.DataFields
        ' Both values are assigned in every branch below, so nothing carries over from the
        ' previous field.
        Dim _visibility As BaseDisplayCustomization.Visibility
        Dim _readonly As BaseDisplayCustomization.IsReadonly
        ' Fields are matched by their view name against the names Fn returns for each listed
        ' field.
        Select Case dbField.NameInView
          Case displaySubscriber.Fn(Schema.View.SubscriberBillingAccountView.Fields.GUID, False), _
            displaySubscriber.Fn(Schema.View.SubscriberBillingAccountView.Fields.ProfileGUID, False), _
            displaySubscriber.Fn(Schema.View.SubscriberBillingAccountView.Fields.BillingAccountGUID, False), _
            displaySubscriber.Fn(Schema.View.SubscriberBillingAccountView.Fields.AddedFrom, False), _
            displaySubscriber.Fn(Schema.View.SubscriberBillingAccountView.Fields.Password, False), _
            displaySubscriber.Fn(Schema.View.SubscriberBillingAccountView.Fields.Password_Reset, False)
            _visibility = BaseDisplayCustomization.Visibility.FalseValue
            _readonly = BaseDisplayCustomization.IsReadonly.ForExistingRecords

          Case Else
            _visibility = BaseDisplayCustomization.Visibility.TrueValue
            _readonly = BaseDisplayCustomization.IsReadonly.Editable
        End Select
        If allow_Single Then
          Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, dbField, _
                                 _readonly, _
                                 displaySubscriber.ViewName, _
                               _visibility)
        End If
      Next

      ' The display table is named after the view rather than a base table, matching the view name
      ' passed for each field.
      displaySchema.DisplayTable.TableName = displaySubscriber.ViewName
    End Sub

    ''' <summary>
    ''' Uses the same hidden field set as the work-order insert, with two differences. Both depend
    ''' on the visibility and read-only variables being declared outside the loop, so they keep
    ''' their values from one field to the next.
    ''' </summary>
    Private Sub Fill_Subscriber_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

      Dim displaySubscriber As New Schema.View.SubscriberBillingAccountView()
      displaySchema.SourceSchema = displaySubscriber
      Dim _visibility As BaseDisplayCustomization.Visibility
      Dim _readonly As BaseDisplayCustomization.IsReadonly
      Dim allow_Single As Boolean
      allow_Single = True

      For Each dbField As DBField In displaySchema.SourceSchema.DataFields
        Select Case dbField.NameInView
          ' Site and Organization assign nothing, so each takes the settings of the field
          ' processed just before it. If one of them comes first, the variables still hold their
          ' initial default values.
          Case displaySubscriber.Fn(Schema.View.SubscriberBillingAccountView.Fields.Site, False), _
             displaySubscriber.Fn(Schema.View.SubscriberBillingAccountView.Fields.Organization, False)

          Case displaySubscriber.Fn(Schema.View.SubscriberBillingAccountView.Fields.GUID, False), _
            displaySubscriber.Fn(Schema.View.SubscriberBillingAccountView.Fields.ProfileGUID, False), _
            displaySubscriber.Fn(Schema.View.SubscriberBillingAccountView.Fields.BillingAccountGUID, False), _
            displaySubscriber.Fn(Schema.View.SubscriberBillingAccountView.Fields.AddedFrom, False), _
            displaySubscriber.Fn(Schema.View.SubscriberBillingAccountView.Fields.Password, False), _
            displaySubscriber.Fn(Schema.View.SubscriberBillingAccountView.Fields.Password_Reset, False)
            _visibility = BaseDisplayCustomization.Visibility.FalseValue
            _readonly = BaseDisplayCustomization.IsReadonly.ForExistingRecords

          ' Customer_Code only becomes read-only for existing records. Its visibility is whatever
          ' the preceding field left: True after an ordinary field, or False after a hidden one
          ' such as Password.
          Case displaySubscriber.Fn(Schema.View.SubscriberBillingAccountView.Fields.Customer_Code, False)
            _readonly = BaseDisplayCustomization.IsReadonly.ForExistingRecords
          Case Else
            _visibility = BaseDisplayCustomization.Visibility.TrueValue
            _readonly = BaseDisplayCustomization.IsReadonly.Editable
        End Select
        If allow_Single Then
          Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, dbField, _
                                 _readonly, _
                                 displaySubscriber.ViewName, _
                               _visibility)
        End If
      Next

      displaySchema.DisplayTable.TableName = displaySubscriber.ViewName
    End Sub

#End Region

#End Region

  End Class


End Class
End Namespace
