' Builds display schemas for portal trouble-history and charge views by copying fields from View
' schema objects into the DisplayTable of a DisplaySchemaData. Each class inherits
' DisplayClassBase and exposes string key constants. FillDisplaySchema hands the requested key to
' a private dispatcher, which either picks a private fill method or passes the key to
' ThrowDisplayItemClassNotFoundException. The loop-based fills walk every view field, hide
' Guid-typed columns, skip a fixed set of fields, add the rest through Fill__SingleField, and then
' set the table name and the DISTINCT flag. The trouble-history fill instead names its fields one
' by one and registers site, organization, ownership and account limits.
Option Strict On
Imports System.Reflection.MethodBase
Imports Unique.Utilities.ExceptionExtensions.ExceptionManager
Imports Unique.Utilities
Imports Unique.CAIRS.APIBase.Extensions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.ViewExtensions
Imports Unique.CAIRS.Common.Display.Interfaces

Namespace Display
Partial Public Class Keys
  Partial Public Class PortalTroubleHistoryList
    Inherits DisplayClassBase

#Region " Methods: Private "

    ''' <summary>
    ''' Adds fourteen fields of View.PortalTroubleHistoryList one call at a time, each read-only for
    ''' existing records. It then names the display table after the view and registers four limit
    ''' filters on columns that are never added as display fields.
    ''' </summary>
    Private Sub Fill_PortalTroubleHistoryList_List(displaySchema As Defaults.DisplaySchemaData,
                                        displayKey As String)

      ' A fresh view schema supplies both the field objects and ViewName. The same name is passed
      ' to every Fill__SingleField call and later becomes the table name, so the two always match.
      Dim viewSchema As New View.PortalTroubleHistoryList
      With viewSchema.ViewFields
        ' fn is never assigned; it only serves as a short qualifier for the Fields enumeration
        ' members passed to viewSchema.Fn below.
        Dim fn As View.PortalTroubleHistoryList.Fields

        ' GUID is the only field here added with Visibility.FalseValue, so it sits in the display
        ' table hidden while the thirteen fields after it are visible.
        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(viewSchema.Fn(fn.GUID)), BaseDisplayCustomization.IsReadonly.ForExistingRecords, viewSchema.ViewName, BaseDisplayCustomization.Visibility.FalseValue)

        ' The remaining calls share one form and differ only in the field, so a new visible field
        ' is added by copying a call and changing only the Fields member.
        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(viewSchema.Fn(fn.Order_Number)), BaseDisplayCustomization.IsReadonly.ForExistingRecords, viewSchema.ViewName, BaseDisplayCustomization.Visibility.TrueValue)

        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(viewSchema.Fn(fn.Reported_By)), BaseDisplayCustomization.IsReadonly.ForExistingRecords, viewSchema.ViewName, BaseDisplayCustomization.Visibility.TrueValue)

        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(viewSchema.Fn(fn.Open_Date)), BaseDisplayCustomization.IsReadonly.ForExistingRecords, viewSchema.ViewName, BaseDisplayCustomization.Visibility.TrueValue)

        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(viewSchema.Fn(fn.Organization)), BaseDisplayCustomization.IsReadonly.ForExistingRecords, viewSchema.ViewName, BaseDisplayCustomization.Visibility.TrueValue)

        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(viewSchema.Fn(fn.Site)), BaseDisplayCustomization.IsReadonly.ForExistingRecords, viewSchema.ViewName, BaseDisplayCustomization.Visibility.TrueValue)

        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(viewSchema.Fn(fn.Status)), BaseDisplayCustomization.IsReadonly.ForExistingRecords, viewSchema.ViewName, BaseDisplayCustomization.Visibility.TrueValue)

        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(viewSchema.Fn(fn.Building)), BaseDisplayCustomization.IsReadonly.ForExistingRecords, viewSchema.ViewName, BaseDisplayCustomization.Visibility.TrueValue)

        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(viewSchema.Fn(fn.WorkFlow_Name)), BaseDisplayCustomization.IsReadonly.ForExistingRecords, viewSchema.ViewName, BaseDisplayCustomization.Visibility.TrueValue)

        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(viewSchema.Fn(fn.Trouble_Description)), BaseDisplayCustomization.IsReadonly.ForExistingRecords, viewSchema.ViewName, BaseDisplayCustomization.Visibility.TrueValue)

        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(viewSchema.Fn(fn.Contact_Name)), BaseDisplayCustomization.IsReadonly.ForExistingRecords, viewSchema.ViewName, BaseDisplayCustomization.Visibility.TrueValue)

        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(viewSchema.Fn(fn.Contact_Phone)), BaseDisplayCustomization.IsReadonly.ForExistingRecords, viewSchema.ViewName, BaseDisplayCustomization.Visibility.TrueValue)

        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(viewSchema.Fn(fn.Portal_Request)), BaseDisplayCustomization.IsReadonly.ForExistingRecords, viewSchema.ViewName, BaseDisplayCustomization.Visibility.TrueValue)

        ' Close_date is the last display field. SiteGUID, OrgGUID, SubscriberGUID, TCOGuid and
        ' BillingAccountGUID are used by the limits below but are not added to the display table.
        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(viewSchema.Fn(fn.Close_date)), BaseDisplayCustomization.IsReadonly.ForExistingRecords, viewSchema.ViewName, BaseDisplayCustomization.Visibility.TrueValue)

      End With

      ' Runs after all fields are added, giving the table the same ViewName that each field was
      ' registered with.
      displaySchema.DisplayTable.TableName = viewSchema.ViewName
      ' Here ViewFields is indexed by the Fields value directly rather than through .Item and Fn
      ' as above. The site limit is bound to the SiteGUID column.
      displaySchema.SetLimitBySite(viewSchema.ViewFields(View.PortalTroubleHistoryList.Fields.SiteGUID))

      displaySchema.SetLimitByOrg(viewSchema.ViewFields(View.PortalTroubleHistoryList.Fields.OrgGUID))

      ' The ownership limit takes two columns in a fixed order, SubscriberGUID first and TCOGuid
      ' second; swapping them would bind each column to the other parameter.
      displaySchema.SetLimitByOwnership(
        viewSchema.ViewFields(View.PortalTroubleHistoryList.Fields.SubscriberGUID), viewSchema.ViewFields(View.PortalTroubleHistoryList.Fields.TCOGuid))

      ' The account limit is bound to BillingAccountGUID, the last of the four limits set on this
      ' schema.
      displaySchema.SetLimitByAccount(viewSchema.ViewFields(View.PortalTroubleHistoryList.Fields.BillingAccountGUID))

    End Sub

#End Region

  End Class

  ''' <summary>
  ''' Serves one-time charge summary rows under two keys that differ only in whether
  ''' BillingAccountGUID is kept and whether DISTINCT is applied.
  ''' </summary>
  Public Class PortalTCOOneTimeChargeSummary
    Inherits DisplayClassBase

    ''' <summary>
    ''' The class used for detail views
    ''' </summary>
    Friend Const ClassName As String = "PortalTCOOneTimeChargeSummary"

    ''' <summary>
    ''' The key name for a default list view
    ''' </summary>
    Public Const List As String = "PortalTCOOneTimeChargeSummary.List"

    ''' <summary>
    ''' The key name for a default list view that includes the Billing Account GUID Field
    ''' </summary>
    Public Const ListWithAccountGuid As String = "PortalTCOOneTimeChargeSummary.List.WithAccount"

    ''' <summary>
    ''' Returns String.Empty, so FriendlyName below, not Description, is what carries a readable
    ''' label, and that label is just the ClassName constant.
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
    ''' This override is the class's only entry point into the private fill methods; it forwards
    ''' both arguments unchanged to the dispatcher.
    ''' </summary>
    Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData,
                                           displayKey As String)

      Fill_PortalTCOOneTimeChargeSummary(displaySchema, displayKey)

    End Sub

    Public Overrides ReadOnly Property FriendlyName As String
      Get
        Return DisplayClassName
      End Get
    End Property

#Region " Methods: Private "

    Private Sub Fill_PortalTCOOneTimeChargeSummary(displaySchema As Defaults.DisplaySchemaData,
                                    displayKey As String)

      ' The key must equal a constant exactly. For example,
      ' "PortalTCOOneTimeChargeSummary.List.WithAccount" reaches the second case with
      ' includeBACGuidField True, "PortalTCOOneTimeChargeSummary.List" gets False, and any other
      ' string, including one with different casing, goes to the exception helper.
      Select Case displayKey
        Case List : Fill_PortalTCOOneTimeChargeSummary_List(displaySchema, displayKey, False)
        Case ListWithAccountGuid : Fill_PortalTCOOneTimeChargeSummary_List(displaySchema, displayKey, True)
        Case Else
          ThrowDisplayItemClassNotFoundException(displayKey)
      End Select

    End Sub

    Private Sub Fill_PortalTCOOneTimeChargeSummary_List(displaySchema As Defaults.DisplaySchemaData,
                                        displayKey As String,
                                        includeBACGuidField As Boolean)

      ' SourceSchema is set to the same view object whose fields are copied in the loop, so the
      ' schema and its display table describe one view.
      Dim viewSchema As New View.PortalTCOOneTimeChargeSummary : displaySchema.SourceSchema = viewSchema
      For Each fld As DBField In viewSchema.ViewFields
        Dim visibility As BaseDisplayCustomization.Visibility
        ' Visibility is decided by data type alone, so every Guid column is hidden and every other
        ' type is shown. It is computed before the skip test, so a skipped field's value is simply
        ' discarded.
        If fld.DataType Is GetType(Guid) Then
          visibility = BaseDisplayCustomization.Visibility.FalseValue
        Else
          visibility = BaseDisplayCustomization.Visibility.TrueValue
        End If
        ' Matching is by NameInView against the names Fn gives for four Fields members.
        ' SubscriberGUID, Bill_From_Date and Bill_To_Date are always skipped. BillingAccountGUID
        ' is skipped only when includeBACGuidField is False; when it is True, the inner If does
        ' not fire, the Select ends and the field falls through to be added. Any field matching no
        ' case is added.
        Select Case fld.NameInView
          Case viewSchema.Fn(View.PortalTCOOneTimeChargeSummary.Fields.SubscriberGUID) : Continue For
          Case viewSchema.Fn(View.PortalTCOOneTimeChargeSummary.Fields.BillingAccountGUID) : If Not includeBACGuidField Then Continue For
          Case viewSchema.Fn(View.PortalTCOOneTimeChargeSummary.Fields.Bill_From_Date) : Continue For
          Case viewSchema.Fn(View.PortalTCOOneTimeChargeSummary.Fields.Bill_To_Date) : Continue For
        End Select

        ' Reached only by fields that survived the Select, using the type-based visibility
        ' computed above.
        Fill__SingleField(displaySchema.DisplayTable, displayKey, fld, BaseDisplayCustomization.IsReadonly.ForExistingRecords, viewSchema.ViewName, visibility)

      Next

      ' Named after the loop, once every kept field has been added.
      displaySchema.DisplayTable.TableName = viewSchema.ViewName

      ' DISTINCT follows the flag: False for the List key and True for the WithAccount key.
      displaySchema.UseDistinctKeyword = includeBACGuidField

    End Sub

#End Region

  End Class

  ''' <summary>
  ''' Mirrors PortalTCOOneTimeChargeSummary over View.PortalTCOOneTimeChargeDetail, with the same
  ''' keys, skip set and DISTINCT rule. The code is duplicated rather than shared, so a change to
  ''' one class's skip list does not reach the other.
  ''' </summary>
  Public Class PortalTCOOneTimeChargeDetail
    Inherits DisplayClassBase

    ''' <summary>
    ''' The class used for detail views
    ''' </summary>
    Friend Const ClassName As String = "PortalTCOOneTimeChargeDetail"

    ''' <summary>
    ''' The key name for a default list view
    ''' </summary>
    Public Const List As String = "PortalTCOOneTimeChargeDetail.List"

    ''' <summary>
    ''' The key name for a default list view that includes the Billing Account GUID Field
    ''' </summary>
    Public Const ListWithAccountGuid As String = "PortalTCOOneTimeChargeDetail.List.WithAccount"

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

    Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData,
                                           displayKey As String)

      Fill_PortalTCOOneTimeChargeDetail(displaySchema, displayKey)

    End Sub

    Public Overrides ReadOnly Property FriendlyName As String
      Get
        Return DisplayClassName
      End Get
    End Property

#Region " Methods: Private "

    Private Sub Fill_PortalTCOOneTimeChargeDetail(displaySchema As Defaults.DisplaySchemaData,
                                    displayKey As String)

      ' Same exact-match dispatch as the summary class: List passes False, ListWithAccountGuid
      ' passes True, and anything else goes to ThrowDisplayItemClassNotFoundException.
      Select Case displayKey
        Case List : Fill_PortalTCOOneTimeChargeDetail_List(displaySchema, displayKey, False)
        Case ListWithAccountGuid : Fill_PortalTCOOneTimeChargeDetail_List(displaySchema, displayKey, True)
        Case Else
          ThrowDisplayItemClassNotFoundException(displayKey)
      End Select

    End Sub

    Private Sub Fill_PortalTCOOneTimeChargeDetail_List(displaySchema As Defaults.DisplaySchemaData,
                                        displayKey As String,
                                        includeBACGuidField As Boolean)

      ' As in the summary fill, the view object becomes SourceSchema before its fields are walked.
      Dim viewSchema As New View.PortalTCOOneTimeChargeDetail : displaySchema.SourceSchema = viewSchema
      For Each fld As DBField In viewSchema.ViewFields
        Dim visibility As BaseDisplayCustomization.Visibility
        If fld.DataType Is GetType(Guid) Then
          visibility = BaseDisplayCustomization.Visibility.FalseValue
        Else
          visibility = BaseDisplayCustomization.Visibility.TrueValue
        End If
        ' Skips SubscriberGUID and both bill dates unconditionally, and skips BillingAccountGUID
        ' unless includeBACGuidField is True.
        Select Case fld.NameInView
          Case viewSchema.Fn(View.PortalTCOOneTimeChargeDetail.Fields.SubscriberGUID) : Continue For
          Case viewSchema.Fn(View.PortalTCOOneTimeChargeDetail.Fields.BillingAccountGUID) : If Not includeBACGuidField Then Continue For
          Case viewSchema.Fn(View.PortalTCOOneTimeChargeDetail.Fields.Bill_From_Date) : Continue For
          Case viewSchema.Fn(View.PortalTCOOneTimeChargeDetail.Fields.Bill_To_Date) : Continue For
        End Select

        Fill__SingleField(displaySchema.DisplayTable, displayKey, fld, BaseDisplayCustomization.IsReadonly.ForExistingRecords, viewSchema.ViewName, visibility)

      Next

      displaySchema.DisplayTable.TableName = viewSchema.ViewName

      ' DISTINCT is on only when the account field is included, matching the WithAccount key.
      displaySchema.UseDistinctKeyword = includeBACGuidField

    End Sub

#End Region

  End Class

  ''' <summary>
  ''' Handles a single key and copies every field of View.PortalOneTimeChargeDetail without a skip
  ''' list. It always turns on DISTINCT and SkipFillSchema.
  ''' </summary>
  Public Class PortalOneTimeChargeDetail
    Inherits DisplayClassBase

    ''' <summary>
    ''' The class used for detail views
    ''' </summary>
    Friend Const ClassName As String = "PortalOneTimeChargeDetail"

    ''' <summary>
    ''' The key name for a default list view
    ''' </summary>
    Public Const List As String = "PortalOneTimeChargeDetail.List"

    ''' <summary>
    ''' The key name for a default list view that includes the Billing Account GUID Field
    ''' </summary>
    Public Const ListWithAccountGuid As String = "PortalOneTimeChargeDetail.List.WithAccount"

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

    Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData,
                                           displayKey As String)

      Fill_PortalOneTimeChargeDetail(displaySchema, displayKey)

    End Sub

    Public Overrides ReadOnly Property FriendlyName As String
      Get
        Return DisplayClassName
      End Get
    End Property

#Region " Methods: Private "

    Private Sub Fill_PortalOneTimeChargeDetail(displaySchema As Defaults.DisplaySchemaData,
                                    displayKey As String)

      ' Only the List constant is accepted; any other string, including ListWithAccountGuid, goes
      ' to ThrowDisplayItemClassNotFoundException.
      Select Case displayKey
        Case List : Fill_PortalOneTimeChargeDetail_List(displaySchema, displayKey)
        Case Else
          ThrowDisplayItemClassNotFoundException(displayKey)
      End Select

    End Sub

    Private Sub Fill_PortalOneTimeChargeDetail_List(displaySchema As Defaults.DisplaySchemaData,
                                        displayKey As String)

      Dim viewSchema As New View.PortalOneTimeChargeDetail : displaySchema.SourceSchema = viewSchema
      ' There is no Select here, so every view field is added; Guid-typed columns are still hidden
      ' by the type check.
      For Each fld As DBField In viewSchema.ViewFields
        Dim visibility As BaseDisplayCustomization.Visibility
        If fld.DataType Is GetType(Guid) Then
          visibility = BaseDisplayCustomization.Visibility.FalseValue
        Else
          visibility = BaseDisplayCustomization.Visibility.TrueValue
        End If

        Fill__SingleField(displaySchema.DisplayTable, displayKey, fld, BaseDisplayCustomization.IsReadonly.ForExistingRecords, viewSchema.ViewName, visibility)

      Next

      displaySchema.DisplayTable.TableName = viewSchema.ViewName

      ' Set to True for every call, unlike the TCO classes, where it follows includeBACGuidField.
      displaySchema.UseDistinctKeyword = True

      ' Set only in this class and PortalRecurringChargeDetail; the TCO fills leave SkipFillSchema
      ' untouched.
      displaySchema.SkipFillSchema = True

    End Sub

#End Region

  End Class

  ''' <summary>
  ''' Serves recurring charge summary rows over View.PortalTCORecurringChargeSummary. Its key
  ''' handling, skip set and DISTINCT rule are the same as the one-time TCO classes.
  ''' </summary>
  Public Class PortalTCORecurringChargeSummary
    Inherits DisplayClassBase

    ''' <summary>
    ''' The class used for detail views
    ''' </summary>
    Friend Const ClassName As String = "PortalTCORecurringChargeSummary"

    ''' <summary>
    ''' The key name for a default list view
    ''' </summary>
    Public Const List As String = "PortalTCORecurringChargeSummary.List"

    ''' <summary>
    ''' The key name for a default list view that includes the Billing Account GUID Field
    ''' </summary>
    Public Const ListWithAccountGuid As String = "PortalTCORecurringChargeSummary.List.WithAccount"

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

    Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData,
                                           displayKey As String)

      Fill_PortalTCORecurringChargeSummary(displaySchema, displayKey)

    End Sub

    Public Overrides ReadOnly Property FriendlyName As String
      Get
        Return DisplayClassName
      End Get
    End Property

#Region " Methods: Private "

    Private Sub Fill_PortalTCORecurringChargeSummary(displaySchema As Defaults.DisplaySchemaData,
                                    displayKey As String)

      ' The List key gives includeBACGuidField False and ListWithAccountGuid gives True; other
      ' keys reach the exception helper.
      Select Case displayKey
        Case List : Fill_PortalTCORecurringChargeSummary_List(displaySchema, displayKey, False)
        Case ListWithAccountGuid : Fill_PortalTCORecurringChargeSummary_List(displaySchema, displayKey, True)
        Case Else
          ThrowDisplayItemClassNotFoundException(displayKey)
      End Select

    End Sub

    Private Sub Fill_PortalTCORecurringChargeSummary_List(displaySchema As Defaults.DisplaySchemaData,
                                        displayKey As String,
                                        includeBACGuidField As Boolean)

      Dim viewSchema As New View.PortalTCORecurringChargeSummary : displaySchema.SourceSchema = viewSchema
      For Each fld As DBField In viewSchema.ViewFields
        Dim visibility As BaseDisplayCustomization.Visibility
        If fld.DataType Is GetType(Guid) Then
          visibility = BaseDisplayCustomization.Visibility.FalseValue
        Else
          visibility = BaseDisplayCustomization.Visibility.TrueValue
        End If
        ' Drops SubscriberGUID, Bill_From_Date and Bill_To_Date on every key, and drops
        ' BillingAccountGUID only for the plain List key.
        Select Case fld.NameInView
          Case viewSchema.Fn(View.PortalTCORecurringChargeSummary.Fields.SubscriberGUID) : Continue For
          Case viewSchema.Fn(View.PortalTCORecurringChargeSummary.Fields.BillingAccountGUID) : If Not includeBACGuidField Then Continue For
          Case viewSchema.Fn(View.PortalTCORecurringChargeSummary.Fields.Bill_From_Date) : Continue For
          Case viewSchema.Fn(View.PortalTCORecurringChargeSummary.Fields.Bill_To_Date) : Continue For
        End Select

        Fill__SingleField(displaySchema.DisplayTable, displayKey, fld, BaseDisplayCustomization.IsReadonly.ForExistingRecords, viewSchema.ViewName, visibility)

      Next

      displaySchema.DisplayTable.TableName = viewSchema.ViewName

      ' With the List key this is False, so the query runs without DISTINCT; with the WithAccount
      ' key it is True.
      displaySchema.UseDistinctKeyword = includeBACGuidField

    End Sub

#End Region

  End Class

  ''' <summary>
  ''' Same pattern again over View.PortalTCORecurringChargeDetail, with two keys, a four-field skip
  ''' set and DISTINCT tied to the account flag.
  ''' </summary>
  Public Class PortalTCORecurringChargeDetail
    Inherits DisplayClassBase

    ''' <summary>
    ''' The class used for detail views
    ''' </summary>
    Friend Const ClassName As String = "PortalTCORecurringChargeDetail"

    ''' <summary>
    ''' The key name for a default list view
    ''' </summary>
    Public Const List As String = "PortalTCORecurringChargeDetail.List"

    ''' <summary>
    ''' The key name for a default list view that includes the Billing Account GUID Field
    ''' </summary>
    Public Const ListWithAccountGuid As String = "PortalTCORecurringChargeDetail.List.WithAccount"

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

    Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData,
                                           displayKey As String)

      Fill_PortalTCORecurringChargeDetail(displaySchema, displayKey)

    End Sub

    Public Overrides ReadOnly Property FriendlyName As String
      Get
        Return DisplayClassName
      End Get
    End Property

#Region " Methods: Private "

    Private Sub Fill_PortalTCORecurringChargeDetail(displaySchema As Defaults.DisplaySchemaData,
                                    displayKey As String)

      ' Exact string match on the two constants; the Boolean passed decides both the account field
      ' and DISTINCT.
      Select Case displayKey
        Case List : Fill_PortalTCORecurringChargeDetail_List(displaySchema, displayKey, False)
        Case ListWithAccountGuid : Fill_PortalTCORecurringChargeDetail_List(displaySchema, displayKey, True)
        Case Else
          ThrowDisplayItemClassNotFoundException(displayKey)
      End Select

    End Sub

    Private Sub Fill_PortalTCORecurringChargeDetail_List(displaySchema As Defaults.DisplaySchemaData,
                                        displayKey As String,
                                        includeBACGuidField As Boolean)

      Dim viewSchema As New View.PortalTCORecurringChargeDetail : displaySchema.SourceSchema = viewSchema
      For Each fld As DBField In viewSchema.ViewFields
        Dim visibility As BaseDisplayCustomization.Visibility
        If fld.DataType Is GetType(Guid) Then
          visibility = BaseDisplayCustomization.Visibility.FalseValue
        Else
          visibility = BaseDisplayCustomization.Visibility.TrueValue
        End If
        ' The case order does not matter, since each field name matches at most one case;
        ' unmatched fields fall through to Fill__SingleField.
        Select Case fld.NameInView
          Case viewSchema.Fn(View.PortalTCORecurringChargeDetail.Fields.SubscriberGUID) : Continue For
          Case viewSchema.Fn(View.PortalTCORecurringChargeDetail.Fields.BillingAccountGUID) : If Not includeBACGuidField Then Continue For
          Case viewSchema.Fn(View.PortalTCORecurringChargeDetail.Fields.Bill_From_Date) : Continue For
          Case viewSchema.Fn(View.PortalTCORecurringChargeDetail.Fields.Bill_To_Date) : Continue For
        End Select

        Fill__SingleField(displaySchema.DisplayTable, displayKey, fld, BaseDisplayCustomization.IsReadonly.ForExistingRecords, viewSchema.ViewName, visibility)

      Next

      displaySchema.DisplayTable.TableName = viewSchema.ViewName

      ' As in the other TCO fills, DISTINCT is enabled only when BillingAccountGUID is part of the
      ' display.
      displaySchema.UseDistinctKeyword = includeBACGuidField

    End Sub

#End Region

  End Class

  ''' <summary>
  ''' Follows PortalOneTimeChargeDetail over View.PortalRecurringChargeDetail: one accepted key,
  ''' every field copied, Guid columns hidden, and DISTINCT and SkipFillSchema always on.
  ''' </summary>
  Public Class PortalRecurringChargeDetail
    Inherits DisplayClassBase

    ''' <summary>
    ''' The class used for detail views
    ''' </summary>
    Friend Const ClassName As String = "PortalRecurringChargeDetail"

    ''' <summary>
    ''' The key name for a default list view
    ''' </summary>
    Public Const List As String = "PortalRecurringChargeDetail.List"

    ''' <summary>
    ''' The key name for a default list view that includes the Billing Account GUID Field
    ''' </summary>
    Public Const ListWithAccountGuid As String = "PortalRecurringChargeDetail.List.WithAccount"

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

    Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData,
                                           displayKey As String)

      Fill_PortalRecurringChargeDetail(displaySchema, displayKey)

    End Sub

    Public Overrides ReadOnly Property FriendlyName As String
      Get
        Return DisplayClassName
      End Get
    End Property

#Region " Methods: Private "

    Private Sub Fill_PortalRecurringChargeDetail(displaySchema As Defaults.DisplaySchemaData,
                                    displayKey As String)

      ' Only List is handled here; ListWithAccountGuid and any other key go to
      ' ThrowDisplayItemClassNotFoundException.
      Select Case displayKey
        Case List : Fill_PortalRecurringChargeDetail_List(displaySchema, displayKey)
        Case Else
          ThrowDisplayItemClassNotFoundException(displayKey)
      End Select

    End Sub

    Private Sub Fill_PortalRecurringChargeDetail_List(displaySchema As Defaults.DisplaySchemaData,
                                        displayKey As String)

      Dim viewSchema As New View.PortalRecurringChargeDetail : displaySchema.SourceSchema = viewSchema
      ' With no skip list, SubscriberGUID, BillingAccountGUID and the bill dates are all added if
      ' the view has them, and are hidden when their type is Guid.
      For Each fld As DBField In viewSchema.ViewFields
        Dim visibility As BaseDisplayCustomization.Visibility
        If fld.DataType Is GetType(Guid) Then
          visibility = BaseDisplayCustomization.Visibility.FalseValue
        Else
          visibility = BaseDisplayCustomization.Visibility.TrueValue
        End If

        Fill__SingleField(displaySchema.DisplayTable, displayKey, fld, BaseDisplayCustomization.IsReadonly.ForExistingRecords, viewSchema.ViewName, visibility)

      Next

      displaySchema.DisplayTable.TableName = viewSchema.ViewName

      ' Unconditionally True, so every query built from this schema uses DISTINCT.
      displaySchema.UseDistinctKeyword = True

      ' Set last, after the table name and DISTINCT flag, exactly as in PortalOneTimeChargeDetail.
      displaySchema.SkipFillSchema = True

    End Sub

#End Region

  End Class

  Partial Public Class PortalTCOTotalChargeDetail
    Inherits DisplayClassBase

#Region " Constants "

    ''' <summary>
    ''' The class used for detail views
    ''' </summary>
    Friend Const ClassName As String = "PortalTCOTotalChargeDetail"

    ''' <summary>
    ''' The key name for a default list view
    ''' </summary>
    Public Const List As String = "PortalTCOTotalChargeDetail.List"

#End Region

#Region " Methods: Friend Overrides "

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
    ''' Forwards to a private dispatcher that carries the recurring-summary name but is declared in
    ''' this class. The method of the same name in PortalTCORecurringChargeSummary is private there
    ''' and cannot be called from here.
    ''' </summary>
    Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData,
                                           displayKey As String)

      Fill_PortalTCORecurringChargeSummary(displaySchema, displayKey)

    End Sub

    Public Overrides ReadOnly Property FriendlyName As String
      Get
        Return DisplayClassName
      End Get
    End Property

#End Region

#Region " Methods: Private "

    ''' <summary>
    ''' Accepts only the List constant, "PortalTCOTotalChargeDetail.List"; any other key goes to
    ''' ThrowDisplayItemClassNotFoundException.
    ''' </summary>
    Private Sub Fill_PortalTCORecurringChargeSummary(displaySchema As Defaults.DisplaySchemaData,
                                    displayKey As String)

      Select Case displayKey
        ' Called with two arguments, so it cannot be the private three-argument filler of
        ' PortalTCORecurringChargeSummary; the name resolves within PortalTCOTotalChargeDetail or
        ' its base.
        Case List : Fill_PortalTCORecurringChargeSummary_List(displaySchema, displayKey)
        Case Else
          ThrowDisplayItemClassNotFoundException(displayKey)
      End Select

    End Sub

#End Region

  End Class
End Class
End Namespace
