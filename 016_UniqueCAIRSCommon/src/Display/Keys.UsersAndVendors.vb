' Defines the display classes for users, user certificates, deleted users, active users, vendors
' and the vendor media import tables, each turning a string key such as "Vendor.List" into the
' columns a screen shows. User, DeletedUsers and Vendor build their layouts in private Fill_*
' methods, and DeletedUsers and Vendor dispatch to them on the exact key. Each such fill sets
' SourceSchema on the passed DisplaySchemaData, adds columns to its DisplayTable through
' Fill__SingleField with a read-only mode and a visibility, and names the table last. The other
' classes call FillDisplaySchemaDefault, and most of them also map keys to nested layout classes
' in GetDisplayItemClass, passing unknown keys to the base. The only state shared between steps is
' the DisplaySchemaData passed in.
Imports Unique.Cairs.Base
Imports Unique.CairsBase.Kernel
Imports Unique.CUtil
Imports Unique.CUtil.Exceptions
Imports Unique.CUtil.Extensions
Imports Unique.CUtil.General
Imports Unique.CUtil.SchemaType
Imports Unique.CUtil.Threading
Imports Unique.Meta
Imports Unique.Utilities
Imports Unique.Utilities.SystemUtils
Imports Unique.Utilities.DateTimeUtils
Imports Unique.Utilities.DBUtils
Imports Unique.Utilities.StringUtils
Imports Unique.Utilities.ValidationUtils
Imports Unique.CAIRS.Common.Constants
Imports Unique.CAIRS.Common.Display.Defaults
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Utils
Imports Unique.CAIRS.Common.Schema.Constants
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Utils.Compares
Imports Unique.CAIRS.Common.Utils.Copies

Namespace Display
    Partial Public Class Keys
        Partial Public Class User
            Inherits DisplayClassBase

            ''' <summary>
            ''' Builds the user list from the UserListBySiteAndProfile view, adding the site and
            ''' profile columns to the user fields.
            ''' </summary>
            Private Sub Fill_User_List_Site_And_Profile( _
             ByVal displaySchema As DisplaySchemaData, _
             ByVal displayKey As String)
                ' Each call builds its own view instance, and every display row below takes its
                ' field item from it.
                Dim s As New Schema.View.UserListBySiteAndProfile

                ' The view, not Schema.User, becomes the source schema, so this list's source
                ' carries the site and profile columns that the plain User list lacks.
                displaySchema.SourceSchema = s

                ' v refers to the same instance as s, so SourceSchema and the fields below share
                ' one view object.
                Dim v As Schema.View.UserListBySiteAndProfile = s

                ' GUID is added first but hidden, so the display table has the key column without
                ' showing it in the grid. Every field is read-only for existing records.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, v.ViewFieldItem(Schema.User.Fields.GUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, v.ViewName, BaseDisplayCustomization.Visibility.FalseValue)
                ' The view is indexed with Schema.User's field enums, which ties these visible
                ' columns to the User field list even though the items come from the view.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, v.ViewFieldItem(Schema.User.Fields.User_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, v.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, v.ViewFieldItem(Schema.User.Fields.Last_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, v.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, v.ViewFieldItem(Schema.User.Fields.First_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, v.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, v.ViewFieldItem(Schema.User.Fields.Email_Address), BaseDisplayCustomization.IsReadonly.ForExistingRecords, v.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, v.ViewFieldItem(Schema.User.Fields.Phone_Number), BaseDisplayCustomization.IsReadonly.ForExistingRecords, v.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                ' Disabled is shown in both User lists. The DeletedUsers list leaves it out, and
                ' the DeletedUsers edit form adds it hidden.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, v.ViewFieldItem(Schema.User.Fields.Disabled), BaseDisplayCustomization.IsReadonly.ForExistingRecords, v.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                ' SiteGUID and Profile_Name come from the view's additional fields, not from
                ' Schema.User, so they exist only in this view-based list.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, v.AdditionalViewFieldItem(Schema.View.UserListBySiteAndProfile.AdditionalFields.SiteGUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, v.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, v.AdditionalViewFieldItem(Schema.View.UserListBySiteAndProfile.AdditionalFields.Profile_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, v.ViewName, BaseDisplayCustomization.Visibility.TrueValue)

                ' The display table takes the view name rather than the User table name, which
                ' matches the tableName argument passed with every field above.
                displaySchema.DisplayTable.TableName = v.ViewName
                ' Both User lists set SkipFillSchema after listing their fields. The DeletedUsers
                ' and Vendor fills do not set it.
                displaySchema.SkipFillSchema = True
            End Sub

            ''' <summary>
            ''' Builds the plain user list straight from the User table. It has the same columns as
            ''' the view-based list, without site and profile.
            ''' </summary>
            Private Sub Fill_User_List( _
             ByVal displaySchema As DisplaySchemaData, _
             ByVal displayKey As String)
                ' s(...) indexes this schema by field enum to get the field item for each column
                ' added below.
                Dim s As New Schema.User
                ' SourceSchema and the field items come from this one instance, as with the view
                ' in the site-and-profile list.
                displaySchema.SourceSchema = s

                ' The columns match the view-based list minus site and profile, but the tableName
                ' argument here is the User table's name, not a view name.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, s(Schema.User.Fields.GUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, s.TableName, BaseDisplayCustomization.Visibility.FalseValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, s(Schema.User.Fields.User_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, s.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, s(Schema.User.Fields.Last_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, s.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, s(Schema.User.Fields.First_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, s.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, s(Schema.User.Fields.Email_Address), BaseDisplayCustomization.IsReadonly.ForExistingRecords, s.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, s(Schema.User.Fields.Phone_Number), BaseDisplayCustomization.IsReadonly.ForExistingRecords, s.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, s(Schema.User.Fields.Disabled), BaseDisplayCustomization.IsReadonly.ForExistingRecords, s.TableName, BaseDisplayCustomization.Visibility.TrueValue)

                ' The name is set only after every column is added, as in each fill method here.
                displaySchema.DisplayTable.TableName = s.TableName
                displaySchema.SkipFillSchema = True
            End Sub

        End Class

        Partial Public Class UserCertificate
            Inherits DisplayClassBase

            ''' <summary>
            ''' Every key constant below is built from this value, which is also what
            ''' DisplayClassName returns.
            ''' </summary>
            Friend Const ClassName As String = "UserCertificate"

            ''' <summary>
            ''' Keys are ClassName plus a suffix, e.g. "UserCertificate.List". Renaming ClassName
            ''' changes every key string.
            ''' </summary>
            Public Const List As String = ClassName & ".List"
            ''' <summary>
            ''' The value is "UserCertificate.InsertUpdate", and GetDisplayItemClass maps it to
            ''' DisplayInsertUpdate.
            ''' </summary>
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"
            ''' <summary>
            ''' This key begins with the List key text. Select Case compares whole strings, so
            ''' "UserCertificate.List.withSites" never matches List.
            ''' </summary>
            Public Const ListBySite As String = ClassName & ".List.withSites"
            ''' <summary>
            ''' The value is "UserCertificate.List.withProfiles". Like ListBySite it starts with the
            ''' List text and is told apart only by whole-string comparison.
            ''' </summary>
            Public Const ListByProfile As String = ClassName & ".List.withProfiles"
            ''' <summary>
            ''' "UserCertificate.List.withSitesAndProfiles" also starts with ListBySite's text, so
            ''' it too depends on exact matching to reach DisplayListBySiteAndProfile.
            ''' </summary>
            Public Const ListBySiteAndProfile As String = ClassName & ".List.withSitesAndProfiles"

            ''' <summary>
            ''' Each class in this file that overrides Description returns String.Empty, so none
            ''' supplies description text.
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
            ''' Fields come from the default fill. The key only selects the layout class in
            ''' GetDisplayItemClass.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    ' FriendlyName returns DisplayClassName, which returns ClassName, so all three
                    ' names match.
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' A new layout object is built on every call for a known key, so two callers asking
            ''' for the same key never get the same instance.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                ' Each known key maps to its own layout class. Unknown keys go to the base
                ' implementation.
                Select Case displayKey
                    ' Each Case compares the whole key. For example,
                    ' "UserCertificate.List.withSites" fails this test and is caught by ListBySite
                    ' further down.
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                    ' ListByProfile is tested before ListBySite. Because every match is exact, the
                    ' order of these Cases does not change which class a key gets.
                    Case ListByProfile
                        Return New DisplayListByProfile
                    Case ListBySite
                        Return New DisplayListBySite
                    Case ListBySiteAndProfile
                        Return New DisplayListBySiteAndProfile
                    Case Else
                        ' Any unknown key, including a key belonging to another class, gets
                        ' whatever the base implementation returns. No layout is chosen here.
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class

        ''' <summary>
        ''' DeletedUsers reads from the User schema and lists its fields itself, rather than using
        ''' the default fill.
        ''' </summary>
        Public Class DeletedUsers
            Inherits DisplayClassBase

            Friend Const ClassName As String = "DeletedUsers"

            ''' <summary>
            ''' The keys are "DeletedUsers.InsertUpdate" and "DeletedUsers.List", the only two that
            ''' Fill_DeletedUsers accepts.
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
            ''' The fill depends on displayKey, and keys other than InsertUpdate and List throw.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                Fill_DeletedUsers(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' The unqualified InsertUpdate and List below resolve to DeletedUsers' own constants,
            ''' so a key from another class with the same suffix does not match.
            ''' </summary>
            Private Sub Fill_DeletedUsers( _
             ByVal displaySchema As DisplaySchemaData, _
             ByVal displayKey As String)

                ' SourceSchema must be set before the dispatch because the InsertUpdate fill reads
                ' its DataFields. The List fill replaces it with its own Schema.User instance.
                displaySchema.SourceSchema = New Schema.User

                ' The test is whole-string. "DeletedUsers.List" reaches the list fill, while a
                ' longer key such as "DeletedUsers.List.withSites" falls to Case Else.
                Select Case displayKey
                    Case InsertUpdate
                        Fill_DeletedUsers_InsertUpdate(displaySchema, displayKey)
                    Case List
                        Fill_DeletedUsers_List(displaySchema, displayKey)
                    Case Else
                        ' Any key other than InsertUpdate or List throws here instead of getting a
                        ' default layout.
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' This fill does not replace SourceSchema, and it takes the table name from
            ''' SourceSchema.TableOrViewName instead of from a local schema, as the List fill does.
            ''' </summary>
            Private Sub Fill_DeletedUsers_InsertUpdate( _
             ByVal displaySchema As DisplaySchemaData, _
             ByVal displayKey As String)

                ' The loop walks the source schema's own fields, so every user field gets exactly
                ' one entry.
                Dim sfieldCollection As DBFieldCollection = displaySchema.SourceSchema.DataFields

                ' This second Schema.User is used only to look up permanent names for the
                ' comparisons below.
                Dim sUserSchema As New Schema.User
                ' Fields are compared by PermName against the names the second schema returns. A
                ' field matching neither User_Name nor Disabled falls through to the GUID test.
                For Each s As DBField In sfieldCollection
                    ' Branches are checked in order and the first match wins. User_Name is visible
                    ' and read-only for existing records.
                    If s.PermName = sUserSchema.Fn(Schema.User.Fields.User_Name) Then
                        ' The tableName argument is SourceSchema's TableOrViewName, the same name
                        ' given to DisplayTable after the loop.
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, s, BaseDisplayCustomization.IsReadonly.ForExistingRecords, displaySchema.SourceSchema.TableOrViewName, BaseDisplayCustomization.Visibility.TrueValue)
                    ElseIf s.PermName = sUserSchema.Fn(Schema.User.Fields.Disabled) Then
                        ' Disabled is kept in the table but hidden on the deleted-user edit form.
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, s, BaseDisplayCustomization.IsReadonly.ForExistingRecords, displaySchema.SourceSchema.TableOrViewName, BaseDisplayCustomization.Visibility.FalseValue)
                    Else
                        ' All other fields follow the GUID rule. For example, GUID becomes
                        ' read-only and hidden, while Last_Name stays editable and visible.
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, s, _
                                          FillReadOnlyBooleanToEnum(s.PermName = "GUID"), displaySchema.SourceSchema.TableOrViewName, FillVisibleBooleanToEnum(s.PermName <> "GUID"))
                    End If

                Next

                ' The name is set after the loop from the same TableOrViewName passed with each
                ' field, so the table and its columns agree.
                displaySchema.DisplayTable.TableName = displaySchema.SourceSchema.TableOrViewName

            End Sub

            ''' <summary>
            ''' Lists a hidden GUID followed by five visible user columns, all read-only for
            ''' existing records.
            ''' </summary>
            Private Sub Fill_DeletedUsers_List( _
             ByVal displaySchema As DisplaySchemaData, _
             ByVal displayKey As String)
                Dim s As New Schema.User
                ' This replaces the SourceSchema set in Fill_DeletedUsers, so the fields below
                ' belong to the same instance as the schema.
                displaySchema.SourceSchema = s

                ' Unlike the User list, this list has no Disabled column.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, s(Schema.User.Fields.GUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, s.TableName, BaseDisplayCustomization.Visibility.FalseValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, s(Schema.User.Fields.User_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, s.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, s(Schema.User.Fields.Last_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, s.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, s(Schema.User.Fields.First_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, s.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, s(Schema.User.Fields.Email_Address), BaseDisplayCustomization.IsReadonly.ForExistingRecords, s.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, s(Schema.User.Fields.Phone_Number), BaseDisplayCustomization.IsReadonly.ForExistingRecords, s.TableName, BaseDisplayCustomization.Visibility.TrueValue)

                ' The table name comes from s, which is now the same instance held in
                ' SourceSchema.
                displaySchema.DisplayTable.TableName = s.TableName
            End Sub

        End Class

        Partial Public Class ActiveCairsUsers
            Inherits DisplayClassBase

            ''' <summary>
            ''' The single key, "ActiveCairsUsers.List", is built from this value.
            ''' </summary>
            Friend Const ClassName As String = "ActiveCairsUsers"


            ''' <summary>
            ''' ActiveCairsUsers has only a List key. Any other key is passed to the base
            ''' GetDisplayItemClass.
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
                ' The fill is the shared default. This class adds only the key-to-layout mapping
                ' below.
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Only the exact List key yields a DisplayList, a new one per call. Every other key
            ''' goes to the base.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class

        ''' <summary>
        ''' Vendor builds its fields itself for three keys: a short list, a full detail list and an
        ''' edit form.
        ''' </summary>
        Public Class Vendor
            Inherits DisplayClassBase

            ''' <summary>
            ''' This is the prefix of the three keys "Vendor.InsertUpdate", "Vendor.List" and
            ''' "Vendor.List.Detail".
            ''' </summary>
            Friend Const ClassName As String = "Vendor"

            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"
            ''' <summary>
            ''' "Vendor.List" is the opening text of ListDetail's value, but the whole-string
            ''' matching in Fill_Vendor keeps the two apart.
            ''' </summary>
            Public Const List As String = ClassName & ".List"
            ''' <summary>
            ''' The key is "Vendor.List.Detail". It shows every non-Guid field, where the List key
            ''' shows a fixed set.
            ''' </summary>
            Public Const ListDetail As String = ClassName & ".List.Detail"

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
            ''' Vendor fills the schema itself instead of calling FillDisplaySchemaDefault, and this
            ''' class declares no GetDisplayItemClass override.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                Fill_Vendor(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            Private Sub Fill_Vendor( _
                        ByVal displaySchema As DisplaySchemaData, _
                        ByVal displayKey As String)
                ' SourceSchema is set once here. Each Fill_Vendor_* builds its own Schema.Vendor
                ' for field items and table name and leaves SourceSchema alone.
                displaySchema.SourceSchema = New Schema.Vendor
                ' List is tested first, then InsertUpdate, then ListDetail. Each exact key reaches
                ' exactly one fill method.
                Select Case displayKey
                    Case List
                        Fill_Vendor_List(displaySchema, displayKey)
                    Case InsertUpdate
                        Fill_Vendor_InsertUpdate(displaySchema, displayKey)
                    Case ListDetail
                        Fill_Vendor_ListDetail(displaySchema, displayKey)
                    Case Else
                        ' Keys other than List, InsertUpdate and ListDetail throw here.
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' Walks DBFields of its own Schema.Vendor rather than SourceSchema's DataFields, which
            ''' the DeletedUsers edit form uses.
            ''' </summary>
            Private Sub Fill_Vendor_InsertUpdate( _
             ByVal displaySchema As DisplaySchemaData, _
             ByVal displayKey As String)
                Dim s As New Schema.Vendor
                ' DBFields decides both which columns appear on the edit form and in what order
                ' they are added. A field added to Schema.Vendor therefore shows up here with no
                ' change to this method.
                Dim fieldCollection As DBFieldCollection = s.DBFields
                For Each ff As DBField In fieldCollection
                    ' Only the field named "GUID" is read-only and hidden. Every other vendor
                    ' field is editable and visible on the edit form.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, ff, FillReadOnlyBooleanToEnum(ff.PermName = "GUID"), s.TableName, FillVisibleBooleanToEnum(ff.PermName <> "GUID"))
                Next
                ' The name is set after the loop, as in the other Vendor fills.
                displaySchema.DisplayTable.TableName = s.TableName
            End Sub

            ''' <summary>
            ''' Builds the short list from six named fields. Any other Schema.Vendor field is left
            ''' out of this layout.
            ''' </summary>
            Private Sub Fill_Vendor_List( _
             ByVal displaySchema As DisplaySchemaData, _
             ByVal displayKey As String)

                Dim s As New Schema.Vendor

                Dim fieldCollection As DBFieldCollection = s.DBFields

                ' Each field is taken from s by enum through the indexer. GUID goes in first and
                ' hidden, as in the User lists.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, s(Schema.Vendor.Fields.GUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, s.TableName, BaseDisplayCustomization.Visibility.FalseValue)
                ' Vendor_Name, Contact, Telephone_Number and Email_Address are the only visible
                ' columns of the short list, all read-only for existing records.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, s(Schema.Vendor.Fields.Vendor_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, s.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, s(Schema.Vendor.Fields.Contact), BaseDisplayCustomization.IsReadonly.ForExistingRecords, s.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, s(Schema.Vendor.Fields.Telephone_Number), BaseDisplayCustomization.IsReadonly.ForExistingRecords, s.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, s(Schema.Vendor.Fields.Email_Address), BaseDisplayCustomization.IsReadonly.ForExistingRecords, s.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                ' Notes is loaded into the list but hidden.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, s(Schema.Vendor.Fields.Notes), BaseDisplayCustomization.IsReadonly.ForExistingRecords, s.TableName, BaseDisplayCustomization.Visibility.FalseValue)

                displaySchema.DisplayTable.TableName = s.TableName
            End Sub

            ''' <summary>
            ''' Compared with the edit form, every column here, shown or hidden, is passed
            ''' ForExistingRecords instead of following the name-based read-only rule.
            ''' </summary>
            Private Sub Fill_Vendor_ListDetail( _
             ByVal displaySchema As DisplaySchemaData, _
             ByVal displayKey As String)

                Dim s As New Schema.Vendor

                Dim fieldCollection As DBFieldCollection = s.DBFields
                ' For example, a Guid-typed vendor field not named GUID would be hidden here but
                ' shown on the edit form, which hides only the field named GUID.
                For Each ff As DBField In fieldCollection
                    ' The test is on data type, not on name, so every Guid-typed field is hidden,
                    ' including GUID itself. All other fields are shown, read-only for existing
                    ' records.
                    If ff.DataType Is GetType(Guid) Then
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, ff, BaseDisplayCustomization.IsReadonly.ForExistingRecords, s.TableName, BaseDisplayCustomization.Visibility.FalseValue)
                    Else
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, ff, BaseDisplayCustomization.IsReadonly.ForExistingRecords, s.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                    End If
                Next

                displaySchema.DisplayTable.TableName = s.TableName
            End Sub

        End Class


        Partial Public Class VendorMediaImportDelimeter
            Inherits DisplayClassBase

            ''' <summary>
            ''' ClassName is the prefix of both keys, e.g. "VendorMediaImportDelimeter.List".
            ''' </summary>
            Friend Const ClassName As String = "VendorMediaImportDelimeter"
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
            ''' Fields come from FillDisplaySchemaDefault. This class contributes only its key
            ''' constants and the layout mapping below.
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
            ''' List and InsertUpdate map to the list and edit layouts. Any other key goes to the
            ''' base implementation.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class


        Partial Public Class VendorMediaImportTemplate
            Inherits DisplayClassBase

            ''' <summary>
            ''' The keys are "VendorMediaImportTemplate.List" and
            ''' "VendorMediaImportTemplate.InsertUpdate".
            ''' </summary>
            Friend Const ClassName As String = "VendorMediaImportTemplate"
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

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Same mapping as the other import classes: each known key gets a new layout object,
            ''' and anything else goes to the base.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class


        Partial Public Class VendorMediaImportTemplateMenu
            Inherits DisplayClassBase

            ''' <summary>
            ''' This name begins with VendorMediaImportTemplate's ClassName, so keys such as
            ''' "VendorMediaImportTemplateMenu.List" share leading text with that class's keys.
            ''' Exact matching keeps them apart.
            ''' </summary>
            Friend Const ClassName As String = "VendorMediaImportTemplateMenu"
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

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class


        Partial Public Class VendorMediaImportTemplateColumns
            Inherits DisplayClassBase

            ''' <summary>
            ''' The keys are "VendorMediaImportTemplateColumns.List" and
            ''' "VendorMediaImportTemplateColumns.InsertUpdate", and they also begin with the
            ''' VendorMediaImportTemplate text.
            ''' </summary>
            Friend Const ClassName As String = "VendorMediaImportTemplateColumns"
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

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                ' Whole-key matching means "VendorMediaImportTemplate.List" never reaches this
                ' class's DisplayList. It would fall to Case Else.
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class

        Partial Public Class VendorMediaImportTemplateRowFilter
            Inherits DisplayClassBase

            ''' <summary>
            ''' The keys are "VendorMediaImportTemplateRowFilter.List" and
            ''' "VendorMediaImportTemplateRowFilter.InsertUpdate".
            ''' </summary>
            Friend Const ClassName As String = "VendorMediaImportTemplateRowFilter"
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

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' As in the sibling import classes, only the two exact keys choose a layout here, and
            ''' every other key goes to the base.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class

        Partial Public Class VendorMediaImportTemplateRowFilterAlternateMapping
            Inherits DisplayClassBase

            ''' <summary>
            ''' Only the fill and the class name are set here. Both rely on FillDisplaySchemaDefault
            ''' and the base class.
            ''' </summary>
            Friend Const ClassName As String = "VendorMediaImportTemplateRowFilterAlternateMapping"
            ''' <summary>
            ''' The keys are built as in the sibling classes, but this part of the class declares no
            ''' GetDisplayItemClass override, so the mapping for both keys is left to the base
            ''' class.
            ''' </summary>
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
            ''' Like the other import classes, this one uses the shared default fill instead of
            ''' listing its fields itself.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

        End Class


    End Class

End Namespace
