' Builds display schemas for the user activity log, record reference history and user screens.
' Each nested class maps string display keys, formed from its class name plus a suffix such as
' ".List", to a routine that fills a DisplaySchemaData. A caller passes a schema and a key to
' FillDisplaySchema. The class then sets SourceSchema to a table or view schema object and adds
' one display column per field through Fill__SingleField, giving each a read-only mode and a
' visibility flag. Finally it names the display table after that view or table, while some classes
' instead defer to FillDisplaySchemaDefault and pick a display item class in GetDisplayItemClass.
#Region " Using "

Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Display.Defaults
Imports Params = Unique.CAIRS.Common.CairsParameter.GetValue
Imports Unique.Remedy.BaseClass

#End Region

Namespace Display

Partial Public Class Keys

#Region " User Activity Log "

  Partial Public Class UserActivityLog
    Inherits DisplayClassBase

#Region " InsertUpdate Page "

    ''' <summary>
    ''' Registers ten UserActivityLogList view columns for the insert/update screen: GUID and
    ''' UserGUID are added hidden, the other eight visible, and every one is read-only for existing
    ''' records.
    ''' </summary>
    Private Sub Fill_UserActivityLog_InsertUpdate(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)   ' "UserActivityLog.InsertUpdate")
      Dim d As New Unique.CAIRS.Common.Schema.View.UserActivityLogList
      ' SourceSchema is set to the same view instance whose field items are passed below, so the
      ' display table and its source describe one view.
      displaySchema.SourceSchema = d
      With d.ViewFields
        Fill__SingleField(displaySchema.DisplayTable, displayKey, d.ViewFieldItem(Schema.View.UserActivityLogList.Fields.GUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, d.ViewName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, d.ViewFieldItem(Schema.View.UserActivityLogList.Fields.UserGUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, d.ViewName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, d.ViewFieldItem(Schema.View.UserActivityLogList.Fields.Action_Name), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, d.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, d.ViewFieldItem(Schema.View.UserActivityLogList.Fields.Activity_Date), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, d.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, d.ViewFieldItem(Schema.View.UserActivityLogList.Fields.First_Name), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, d.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, d.ViewFieldItem(Schema.View.UserActivityLogList.Fields.Last_Name), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, d.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, d.ViewFieldItem(Schema.View.UserActivityLogList.Fields.Name_Or_Number), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, d.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, d.ViewFieldItem(Schema.View.UserActivityLogList.Fields.Source), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, d.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, d.ViewFieldItem(Schema.View.UserActivityLogList.Fields.WorkOrderNumber), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, d.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, d.ViewFieldItem(Schema.View.UserActivityLogList.Fields.Security_Check_Successful), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, d.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
        ' The display table takes the view's name, matching the SourceSchema assigned above.
        displaySchema.DisplayTable.TableName = d.ViewName
      End With
    End Sub

#End Region

  End Class 'UserActivityLog


  ''' <summary>
  ''' Display keys for user activity log entries read from the deleted-set view; FillDisplaySchema
  ''' serves only the List key.
  ''' </summary>
  Public Class UserActivityLogDeletedSet
    Inherits DisplayClassBase

#Region " Class Event & Method Overrides "

    ''' <summary>
    ''' Prefix for every display key of this class; DisplayClassName returns it, and FriendlyName
    ''' returns it through DisplayClassName.
    ''' </summary>
    Friend Const ClassName As String = "UserActivityLogDeletedSet"

    ''' <summary>
    ''' Evaluates to "UserActivityLogDeletedSet.List", the only key Fill_UserActivityLogDeletedSet
    ''' accepts.
    ''' </summary>
    Public Const List As String = ClassName & ".List"
    ''' <summary>
    ''' Passing "UserActivityLogDeletedSet.InsertUpdate" to FillDisplaySchema reaches the Case Else
    ''' branch below and throws.
    ''' </summary>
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

    Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
      Fill_UserActivityLogDeletedSet(displaySchema, displayKey)
    End Sub

    Public Overrides ReadOnly Property FriendlyName() As String
      Get
        Return DisplayClassName
      End Get
    End Property

#End Region

    Private Sub Fill_UserActivityLogDeletedSet(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
      ' A new view schema is assigned before dispatch; the List builder then replaces it with its
      ' own instance, so this one remains on displaySchema only when the key is rejected.
      displaySchema.SourceSchema = New Schema.View.UserActivityLogDeletedSetList
      Select Case displayKey
        Case List
          Fill_UserActivityLog_List(displaySchema, displayKey)

        Case Else
          ' Unknown keys raise an exception naming the key rather than leaving an empty display
          ' table.
          Throw New Exception("Display key not available: Key name = " & displayKey)
      End Select
    End Sub

#Region " List Page "

    ''' <summary>
    ''' Same column layout as the UserActivityLog insert/update routine plus a visible User_Name
    ''' column: eleven fields, GUID and UserGUID hidden, all read-only for existing records.
    ''' </summary>
    Private Sub Fill_UserActivityLog_List(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
      Dim d As New Unique.CAIRS.Common.Schema.View.UserActivityLogDeletedSetList
      displaySchema.SourceSchema = d
      With d.ViewFields
        Fill__SingleField(displaySchema.DisplayTable, displayKey, d.ViewFieldItem(Schema.View.UserActivityLogDeletedSetList.Fields.GUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, d.ViewName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, d.ViewFieldItem(Schema.View.UserActivityLogDeletedSetList.Fields.UserGUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, d.ViewName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, d.ViewFieldItem(Schema.View.UserActivityLogDeletedSetList.Fields.Action_Name), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, d.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, d.ViewFieldItem(Schema.View.UserActivityLogDeletedSetList.Fields.Activity_Date), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, d.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, d.ViewFieldItem(Schema.View.UserActivityLogDeletedSetList.Fields.User_Name), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, d.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, d.ViewFieldItem(Schema.View.UserActivityLogDeletedSetList.Fields.First_Name), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, d.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, d.ViewFieldItem(Schema.View.UserActivityLogDeletedSetList.Fields.Last_Name), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, d.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, d.ViewFieldItem(Schema.View.UserActivityLogDeletedSetList.Fields.Name_Or_Number), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, d.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, d.ViewFieldItem(Schema.View.UserActivityLogDeletedSetList.Fields.Source), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, d.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, d.ViewFieldItem(Schema.View.UserActivityLogDeletedSetList.Fields.WorkOrderNumber), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, d.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, d.ViewFieldItem(Schema.View.UserActivityLogDeletedSetList.Fields.Security_Check_Successful), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, d.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
        displaySchema.DisplayTable.TableName = d.ViewName
      End With
    End Sub

#End Region

  End Class


  ''' <summary>
  ''' Display keys for field-level detail of user activity log entries, built from every column of
  ''' the detail view rather than a fixed list.
  ''' </summary>
  Public Class UserActivityLogFieldDetail
    Inherits DisplayClassBase

#Region " Class Event & Method Overrides "

    Friend Const ClassName As String = "UserActivityLogFieldDetail"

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

    Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
      Fill_UserActivityLogFieldDetailList(displaySchema, displayKey)
    End Sub

    Public Overrides ReadOnly Property FriendlyName() As String
      Get
        Return DisplayClassName
      End Get
    End Property

#End Region

    ''' <summary>
    ''' Any key other than List is ignored without error, leaving SourceSchema set to a new view and
    ''' no columns added.
    ''' </summary>
    Private Sub Fill_UserActivityLogFieldDetailList(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
      displaySchema.SourceSchema = New Schema.View.UserActivityLogFieldDetailList
      Select Case displayKey
        Case List
          Fill_UserActivityLogFieldDetail_List(displaySchema, displayKey)

      End Select
    End Sub

#Region " List Page "

    ''' <summary>
    ''' Adds every column of the view in ViewFields order; a column is hidden when its DataType is
    ''' Guid and visible otherwise, so fields typed String, Guid, Date come out visible, hidden,
    ''' visible.
    ''' </summary>
    Private Sub Fill_UserActivityLogFieldDetail_List(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
      'Select All Columns
      Dim workingTable As New Schema.View.UserActivityLogFieldDetailList
      displaySchema.SourceSchema = workingTable

      With workingTable
        For Each dbField In .ViewFields
          ' Type identity check: only a DataType that is the Guid type itself matches, so a column
          ' carrying identifiers in any other type stays visible.
          If dbField.DataType Is GetType(Guid) Then
            Fill__SingleField(displaySchema.DisplayTable, displayKey, dbField, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, workingTable.ViewName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
          Else
            Fill__SingleField(displaySchema.DisplayTable, displayKey, dbField, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, workingTable.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
          End If
        Next
        displaySchema.DisplayTable.TableName = workingTable.ViewName
        ' SkipFillSchema is raised only after all columns and the table name are in place; the
        ' fixed-list UserActivityLog routines above leave it unset.
        displaySchema.SkipFillSchema = True
      End With
    End Sub

#End Region

  End Class 'UserActivityLogFieldDetail

  ''' <summary>
  ''' Display keys listing every column of the UserActivityLogRecordDetailList view for a user
  ''' activity log entry.
  ''' </summary>
  Public Class UserActivityLogRelatedGuidDetail
    Inherits DisplayClassBase

#Region " Class Event & Method Overrides "

    Friend Const ClassName As String = "UserActivityLogRelatedGuidDetail"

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

    Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
      Fill_UserActivityLogRelatedGuid(displaySchema, displayKey)
    End Sub

    Public Overrides ReadOnly Property FriendlyName() As String
      Get
        Return DisplayClassName
      End Get
    End Property

#End Region

    ''' <summary>
    ''' Unlike the other dispatchers here, SourceSchema is not assigned before the Select, so a
    ''' non-List key leaves displaySchema completely unchanged.
    ''' </summary>
    Private Sub Fill_UserActivityLogRelatedGuid(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
      Select Case displayKey
        Case List
          UserActivityLogRelatedGuidDetail_List(displaySchema, displayKey)
      End Select
    End Sub

#Region " List Page "

    Private Sub UserActivityLogRelatedGuidDetail_List(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
      Dim workingTable As New Schema.View.UserActivityLogRecordDetailList
      displaySchema.SourceSchema = workingTable

      With workingTable

        ' Holds the visibility chosen for the current field; it is reassigned on every iteration,
        ' so no value carries over between fields.
        Dim guidVisibility As BaseDisplayCustomization.Visibility
        For Each dbField In .ViewFields
          If dbField.DataType Is GetType(Guid) Then
            guidVisibility = BaseDisplayCustomization.Visibility.FalseValue
          Else
            guidVisibility = BaseDisplayCustomization.Visibility.TrueValue
          End If
          ' Every field is read-only for existing records; only visibility varies, following the
          ' same Guid rule as UserActivityLogFieldDetail.
          Fill__SingleField(displaySchema.DisplayTable, displayKey, dbField, BaseDisplayCustomization.IsReadonly.ForExistingRecords, workingTable.ViewName, guidVisibility)
        Next

        displaySchema.DisplayTable.TableName = workingTable.ViewName
        displaySchema.SkipFillSchema = True
      End With
    End Sub
#End Region

  End Class

  Partial Public Class UserActivityLogConversionTask
    Inherits DisplayClassBase

#Region " Class Event & Method Overrides "

    Friend Const ClassName As String = "UserActivityLogConversionTask"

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
    ''' Field selection is left to the base class's FillDisplaySchemaDefault; this class only
    ''' decides which display item class handles each key.
    ''' </summary>
    Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
      FillDisplaySchemaDefault(displaySchema, displayKey)
    End Sub

    Public Overrides ReadOnly Property FriendlyName() As String
      Get
        Return DisplayClassName
      End Get
    End Property

#End Region

    ''' <summary>
    ''' Maps "UserActivityLogConversionTask.List" to a new DisplayList and
    ''' "UserActivityLogConversionTask.InsertUpdate" to a new DisplayInsertUpdate; any other key
    ''' falls through the Select to the base implementation.
    ''' </summary>
    Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
      Select Case displayKey
        Case List
          Return New DisplayList

        Case InsertUpdate
          Return New DisplayInsertUpdate

      End Select

      Return MyBase.GetDisplayItemClass(displayKey)
    End Function

  End Class

  Partial Public Class UserActivityLogConversionTaskDetail
    Inherits DisplayClassBase

#Region " Class Event & Method Overrides "

    Friend Const ClassName As String = "UserActivityLogConversionTaskDetail"

    ''' <summary>
    ''' "UserActivityLogConversionTaskDetail.List" is the only key this class declares.
    ''' </summary>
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

    Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
      FillDisplaySchemaDefault(displaySchema, displayKey)
    End Sub

    Public Overrides ReadOnly Property FriendlyName() As String
      Get
        Return DisplayClassName
      End Get
    End Property

#End Region

    ''' <summary>
    ''' Only the List key gets a DisplayList here; there is no InsertUpdate key, so every other
    ''' string, including one ending in ".InsertUpdate", is resolved by the base class.
    ''' </summary>
    Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
      Select Case displayKey

        Case List
          Return New DisplayList


      End Select

      Return MyBase.GetDisplayItemClass(displayKey)
    End Function

  End Class

#End Region

#Region " Record Reference History "

  Partial Public Class RecordReferenceHistory
    Inherits DisplayClassBase

#Region " Class Event & Method Overrides "

    Friend Const ClassName As String = "RecordReferenceHistory"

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
    ''' As with UserActivityLogConversionTask, columns come from the base class's default filling
    ''' rather than a hand-written field list.
    ''' </summary>
    Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
      FillDisplaySchemaDefault(displaySchema, displayKey)
    End Sub

    Public Overrides ReadOnly Property FriendlyName() As String
      Get
        Return DisplayClassName
      End Get
    End Property

#End Region

    ''' <summary>
    ''' "RecordReferenceHistory.List" yields a new DisplayList and
    ''' "RecordReferenceHistory.InsertUpdate" a new DisplayInsertUpdate; every other key is
    ''' delegated to the base class.
    ''' </summary>
    Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
      Select Case displayKey
        Case List
          Return New DisplayList

        Case InsertUpdate
          Return New DisplayInsertUpdate

      End Select

      Return MyBase.GetDisplayItemClass(displayKey)
    End Function

  End Class

#End Region

#Region " User "

  Partial Public Class User
    Inherits DisplayClassBase

#Region " Mainenance Items "

    ' GENERATED CONSTANTS

#Region " Class Event & Method Overrides "

    ''' <summary>
    ''' Root of every User display key; the three sub-list keys below are built from List, not from
    ''' ClassName directly.
    ''' </summary>
    Friend Const ClassName As String = "User"

    Public Const InsertUpdate As String = ClassName & ".InsertUpdate"
    Public Const List As String = ClassName & ".List"

    ''' <summary>
    ''' Evaluates to "User.List.withSites"; the profile and combined variants likewise extend
    ''' "User.List" with ".withProfiles" and ".withSitesAndProfiles".
    ''' </summary>
    Public Const UserListWithSite As String = List & ".withSites"
    Public Const UserListWithProfile As String = List & ".withProfiles"
    Public Const UserListWithSiteAndProfile As String = List & ".withSitesAndProfiles"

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
      Fill_User(displaySchema, displayKey)
    End Sub

    Public Overrides ReadOnly Property FriendlyName() As String
      Get
        Return DisplayClassName
      End Get
    End Property

#End Region

    ''' <summary>
    ''' Sets SourceSchema to the User table schema before dispatch; the insert/update builder reads
    ''' its fields from this object, while the profile and site list builders replace it with their
    ''' own views.
    ''' </summary>
    Private Sub Fill_User(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
      displaySchema.SourceSchema = New Schema.User
      Select Case displayKey
        Case InsertUpdate
          Fill_User_InsertUpdate(displaySchema, displayKey)

        Case List
          Fill_User_List(displaySchema, displayKey)

        Case UserListWithProfile
          Fill_User_List_Profile(displaySchema, displayKey)

        Case UserListWithSite
          Fill_User_List_Site(displaySchema, displayKey)

        Case UserListWithSiteAndProfile
          Fill_User_List_Site_And_Profile(displaySchema, displayKey)

        Case Else
          ' Unrecognised keys are handed, with the key, to ThrowDisplayItemClassNotFoundException
          ' rather than the plain Exception used by UserActivityLogDeletedSet.
          ThrowDisplayItemClassNotFoundException(displayKey)
      End Select
    End Sub

#Region " Insert Update Page "

    ''' <summary>
    ''' Relies on Fill_User having set SourceSchema to Schema.User first; called on a schema holding
    ''' another source object, it would walk that object's DataFields instead.
    ''' </summary>
    Private Sub Fill_User_InsertUpdate(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)

      With displaySchema.SourceSchema
        Dim userSchema As New Schema.User
        ' Every table field becomes a column, not a chosen subset, passed to Fill__SingleField in
        ' DataFields order.
        For Each f As DBField In .DataFields
          ' The field whose PermName is "GUID" is passed read-only True and visible False; every
          ' other field, e.g. Last_Name, is passed read-only False and visible True.
          Fill__SingleField(displaySchema.DisplayTable, displayKey, f,
                            FillReadOnlyBooleanToEnum(f.PermName = "GUID"), displaySchema.SourceSchema.TableOrViewName, FillVisibleBooleanToEnum(f.PermName <> "GUID"))
        Next

        ' Names the display table after the same table or view the columns were read from.
        displaySchema.DisplayTable.TableName = displaySchema.SourceSchema.TableOrViewName
      End With
    End Sub

#End Region

#Region " List Page "

    ''' <summary>
    ''' Profile list: seven User columns looked up in the UserListByProfile view by their
    ''' Schema.User field keys, plus the view-only Profile_Name column fetched through
    ''' AdditionalViewFieldItem; only GUID is hidden.
    ''' </summary>
    Private Sub Fill_User_List_Profile(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
      Dim view = New Schema.View.UserListByProfile
      ' Replaces the Schema.User set by Fill_User, so the display and its source both describe the
      ' view.
      displaySchema.SourceSchema = view

      With view
        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.User.Fields.GUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.User.Fields.User_Name), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.User.Fields.Last_Name), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.User.Fields.First_Name), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.User.Fields.Email_Address), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.User.Fields.Phone_Number), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.User.Fields.Disabled), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, .AdditionalViewFieldItem(Schema.View.UserListByProfile.AdditionalFields.Profile_Name), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

        displaySchema.DisplayTable.TableName = .ViewName
        ' Set once all eight columns and the table name are in place; the User insert/update
        ' builder does not set it.
        displaySchema.SkipFillSchema = True
      End With
    End Sub


    ''' <summary>
    ''' Site list: the same seven User columns as the profile list, with the view's additional
    ''' SiteGUID column in place of Profile_Name.
    ''' </summary>
    Private Sub Fill_User_List_Site(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
      Dim view = New Schema.View.UserListBySite
      displaySchema.SourceSchema = view

      With view
        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.User.Fields.GUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.User.Fields.User_Name), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.User.Fields.Last_Name), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.User.Fields.First_Name), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.User.Fields.Email_Address), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.User.Fields.Phone_Number), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.User.Fields.Disabled), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
        ' SiteGUID is passed Visibility.TrueValue, so unlike the User GUID column it is shown in
        ' the list.
        Fill__SingleField(displaySchema.DisplayTable, displayKey, .AdditionalViewFieldItem(Schema.View.UserListBySite.AdditionalFields.SiteGUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)

        displaySchema.DisplayTable.TableName = .ViewName
        displaySchema.SkipFillSchema = True
      End With
    End Sub

#End Region

#End Region

  End Class

#End Region

End Class


End Namespace
