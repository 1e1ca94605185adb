' Maps string display keys to display-item objects and schema-fill routines for customer-code,
' hardware and CALTETIX screens, each one a nested class of Keys that derives from
' DisplayClassBase. Each nested class that declares keys builds them by appending a suffix such as
' ".List" to its own ClassName constant, so one key string names both the owning class and the
' view. A caller passes a key to GetDisplayItemClass to get a new item object, or to
' FillDisplaySchema to populate a DisplaySchemaData, and any key a class does not match goes to
' the DisplayClassBase implementation. Most classes fill through the inherited
' FillDisplaySchemaDefault, while CustomerCodeNoticeMain builds its list field by field with
' per-column read-only and visibility settings. Where they are defined, DisplayClassName and
' FriendlyName both resolve to ClassName.
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Display.Defaults

Namespace Display
Partial Public Class Keys

#Region " CustomerCodeRelatedAccount "

    Partial Public Class CustomerCodeRelatedAccount
        Inherits DisplayClassBase

#Region " Display Keys "

#End Region

#Region " GetDisplayItemClass "

        ''' <summary>
        ''' Compares the key with the List and InsertUpdate names by string comparison. It builds a
        ''' new item object on every call, so no two callers share an instance. A key that matches
        ''' neither, including Nothing or an empty string, goes to the base implementation.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
            Select Case displayKey
                Case List : Return New DisplayList
                Case InsertUpdate : Return New DisplayInsertUpdate
                ' The base result is returned unchanged, so keys that DisplayClassBase itself
                ' recognises still resolve even though this override handles only two views.
                Case Else : Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

#End Region

    End Class

#End Region

#Region " CustomerCodeRelatedOrganization "

    Partial Public Class CustomerCodeRelatedOrganization
        Inherits DisplayClassBase

#Region " Display Keys "

        ''' <summary>
        ''' This is the prefix for every key in this class. Changing it changes the key strings that
        ''' GetDisplayItemClass matches and the names that DisplayClassName and FriendlyName return.
        ''' </summary>
        Friend Const ClassName As String = "CustomerCodeRelatedOrganization"
        ''' <summary>
        ''' Evaluates at compile time to "CustomerCodeRelatedOrganization.List", and
        ''' GetDisplayItemClass matches that whole string.
        ''' </summary>
        Public Const List As String = ClassName & ".List"
        Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

#End Region

#Region " FillDisplaySchema "

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Returns an empty string rather than Nothing, so callers that concatenate or measure the
        ''' description get a zero-length value instead of a null reference.
        ''' </summary>
        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property

        ''' <summary>
        ''' Returns ClassName, so the value here is "CustomerCodeRelatedOrganization".
        ''' </summary>
        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property

        ''' <summary>
        ''' Hands the whole fill to the inherited FillDisplaySchemaDefault and passes the key
        ''' through unchanged. This class adds no field-level rules of its own.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        ''' <summary>
        ''' Reads through DisplayClassName rather than ClassName, so any override of
        ''' DisplayClassName in a derived class would also change this value.
        ''' </summary>
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' A key of "CustomerCodeRelatedOrganization.List" returns a new DisplayList, and
        ''' "CustomerCodeRelatedOrganization.InsertUpdate" returns a new DisplayInsertUpdate. A key
        ''' with another class's prefix, such as "CustomerCodeRelatedOrderTrouble.List", matches
        ''' neither case and falls to the base.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
            Select Case displayKey
                Case List : Return New DisplayList
                Case InsertUpdate : Return New DisplayInsertUpdate
                Case Else : Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

#End Region

    End Class

#End Region

#Region " CustomerCodeRelatedOrderTrouble "

    Partial Public Class CustomerCodeRelatedOrderTrouble
        Inherits DisplayClassBase

#Region " Display Keys "

        ''' <summary>
        ''' The keys become "CustomerCodeRelatedOrderTrouble.List" and
        ''' "CustomerCodeRelatedOrderTrouble.InsertUpdate". They are distinct from the similarly
        ''' named keys of the other classes because the prefix differs.
        ''' </summary>
        Friend Const ClassName As String = "CustomerCodeRelatedOrderTrouble"
        Public Const List As String = ClassName & ".List"
        Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

#End Region

#Region " FillDisplaySchema "

        Public Sub New()
        End Sub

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
        ''' Uses the default fill for both keys. Which columns appear depends entirely on
        ''' FillDisplaySchemaDefault and on the key passed in.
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
        ''' Both recognised keys produce a new object per call. Anything else, including a key that
        ''' differs only in its suffix, goes to the base.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
            Select Case displayKey
                Case List : Return New DisplayList
                Case InsertUpdate : Return New DisplayInsertUpdate
                Case Else : Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

#End Region

    End Class

#End Region

#Region " CustomerCodeEnhancedBilledAssignmentSearch "

    Partial Public Class CustomerCodeEnhancedBilledAssignmentSearch
        Inherits DisplayClassBase

#Region " Display Keys "

        ''' <summary>
        ''' Declares only a List key, so this class maps one view itself. A key such as
        ''' "CustomerCodeEnhancedBilledAssignmentSearch.InsertUpdate" is not matched here and goes
        ''' to the base.
        ''' </summary>
        Friend Const ClassName As String = "CustomerCodeEnhancedBilledAssignmentSearch"
        Public Const List As String = ClassName & ".List"

#End Region

#Region " FillDisplaySchema "

        Public Sub New()
        End Sub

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
        ''' Passes the key straight to the default fill, with no check that it is the List key.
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
        ''' The only match is "CustomerCodeEnhancedBilledAssignmentSearch.List", which yields a new
        ''' DisplayList. Every other key goes to DisplayClassBase.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
            Select Case displayKey
                Case List : Return New DisplayList
                Case Else : Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

#End Region

    End Class

#End Region

#Region " CustomerCodeAccountHistory "

    Partial Public Class CustomerCodeAccountHistory
        Inherits DisplayClassBase

#Region " Display Keys "

        ''' <summary>
        ''' CustomerCodeEnhancedAccountHistory uses its own ClassName string, so its keys do not
        ''' overlap with this one.
        ''' </summary>
        Friend Const ClassName As String = "CustomerCodeAccountHistory"
        ''' <summary>
        ''' Resolves to "CustomerCodeAccountHistory.List", which is the only key this class matches
        ''' in GetDisplayItemClass.
        ''' </summary>
        Public Const List As String = ClassName & ".List"

#End Region

#Region " FillDisplaySchema "

        Public Sub New()
        End Sub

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
        ''' Same default fill as its siblings. The key decides which view FillDisplaySchemaDefault
        ''' builds.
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
        ''' A key of "CustomerCodeAccountHistory.List" yields a new DisplayList.
        ''' "CustomerCodeEnhancedAccountHistory.List" does not match here.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
            Select Case displayKey
                Case List : Return New DisplayList
                Case Else : Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

#End Region

    End Class

#End Region

#Region " CustomerCodeActiveAccounts "

    Partial Public Class CustomerCodeActiveAccounts
        Inherits DisplayClassBase

#Region " Display Keys "

        ''' <summary>
        ''' Prefix for this class's single key, which is "CustomerCodeActiveAccounts.List".
        ''' </summary>
        Friend Const ClassName As String = "CustomerCodeActiveAccounts"
        Public Const List As String = ClassName & ".List"

#End Region

#Region " FillDisplaySchema "

        Public Sub New()
        End Sub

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
        ''' Only the List key is mapped locally. Any other string goes to the base implementation.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
            Select Case displayKey
                Case List : Return New DisplayList
                Case Else : Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

#End Region

    End Class

#End Region

#Region " CustomerCodeEnhancedFunding "

    Partial Public Class CustomerCodeEnhancedFunding
        Inherits DisplayClassBase

#Region " Display Keys "

        ''' <summary>
        ''' Prefix shared by both key constants below.
        ''' </summary>
        Friend Const ClassName As String = "CustomerCodeEnhancedFunding"
        Public Const List As String = ClassName & ".List"
        ''' <summary>
        ''' ListByGuid is an alias with the same value as List, "CustomerCodeEnhancedFunding.List".
        ''' Passing either one reaches the same DisplayList branch and the same default fill, so the
        ''' receiving code cannot tell them apart.
        ''' </summary>
        Public Const ListByGuid As String = List

#End Region

#Region " FillDisplaySchema "

        Public Sub New()
        End Sub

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
        ''' Since ListByGuid equals List, both names produce an identical default fill.
        ''' </summary>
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
                ' This case also catches ListByGuid, because the two strings are identical. A
                ' separate Case for ListByGuid would have to come after this one and could never
                ' be reached.
                Case List : Return New DisplayList
                Case Else : Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

#End Region

    End Class

#End Region

#Region "CustomerCodeEnhancedAccountHistory"
    Partial Public Class CustomerCodeEnhancedAccountHistory
        Inherits DisplayClassBase
#Region " Display Keys "
        ''' <summary>
        ''' The key is "CustomerCodeEnhancedAccountHistory.List", and DisplayClassName and
        ''' FriendlyName return "CustomerCodeEnhancedAccountHistory", distinct from
        ''' CustomerCodeAccountHistory.
        ''' </summary>
        Friend Const ClassName As String = "CustomerCodeEnhancedAccountHistory"
        ''' <summary>
        ''' Evaluates to "CustomerCodeEnhancedAccountHistory.List".
        ''' </summary>
        Public Const List As String = ClassName & ".List"
#End Region
#Region " FillDisplaySchema "
        Public Sub New()
        End Sub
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
        ''' Returns a new DisplayList only for this class's own List key. The
        ''' CustomerCodeAccountHistory key, with its shorter prefix, falls to the base.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
            Select Case displayKey
                Case List : Return New DisplayList
                Case Else : Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function
#End Region
    End Class
#End Region


#Region "CustomerCodeEnhancedAccountOrg"


    Partial Public Class CustomerCodeEnhancedAccountOrg
        Inherits DisplayClassBase
#Region " Display Keys "
        ''' <summary>
        ''' The prefix gives the key "CustomerCodeEnhancedAccountOrg.List", and it is also the value
        ''' that DisplayClassName and FriendlyName return.
        ''' </summary>
        Friend Const ClassName As String = "CustomerCodeEnhancedAccountOrg"
        Public Const List As String = ClassName & ".List"
#End Region
#Region " FillDisplaySchema "
        Public Sub New()
        End Sub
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
        ''' Default fill, unchanged from the other list-only classes.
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
        ''' A single mapped key. Everything else goes to DisplayClassBase.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
            Select Case displayKey
                Case List : Return New DisplayList
                Case Else : Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function
#End Region
    End Class


#End Region


#Region " BilledAssignmentUnassignedCustomerCode "


    Partial Public Class BilledAssignmentUnassignedCustomerCode
        Inherits DisplayClassBase

#Region " Display Keys "

        ''' <summary>
        ''' Prefix for the single key "BilledAssignmentUnassignedCustomerCode.List".
        ''' </summary>
        Friend Const ClassName As String = "BilledAssignmentUnassignedCustomerCode"
        Public Const List As String = ClassName & ".List"

#End Region

#Region " FillDisplaySchema "

        Public Sub New()
        End Sub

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
        ''' A key of "BilledAssignmentUnassignedCustomerCode.List" gives a new DisplayList, and any
        ''' other key goes to the base.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
            Select Case displayKey
                Case List : Return New DisplayList
                Case Else : Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

#End Region

    End Class

#End Region

#Region " EnhancedCustomerCodeReport "

    Partial Public Class EnhancedCustomerCodeReport
        Inherits DisplayClassBase

#Region " Display Keys "

        ''' <summary>
        ''' This class has no plain List key. Both of its keys add a second segment after ".List".
        ''' </summary>
        Friend Const ClassName As String = "EnhancedCustomerCodeReport"
        Public Const ListBillingSummary As String = ClassName & ".List.BillingSummary"
        ''' <summary>
        ''' The value is "EnhancedCustomerCodeReport.List.TCORelationship". It differs from
        ''' ListBillingSummary only in the last segment.
        ''' </summary>
        Public Const ListTCORelationship As String = ClassName & ".List.TCORelationship"

#End Region

#Region " FillDisplaySchema "

        Public Sub New()
        End Sub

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
        ''' Both report keys go through the same default fill. Only the key string distinguishes the
        ''' billing-summary view from the relationship view.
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
        ''' "EnhancedCustomerCodeReport.List.BillingSummary" returns a new
        ''' DisplayListBillingSummary. "EnhancedCustomerCodeReport.List" on its own matches neither
        ''' case and goes to the base, because the comparison is on whole strings, not prefixes.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
            Select Case displayKey
                Case ListBillingSummary : Return New DisplayListBillingSummary
                Case ListTCORelationship : Return New DisplayListTCORelationship
                Case Else : Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

#End Region

    End Class

#End Region

#Region " CustomerCodeTCOAssoc "

    Partial Public Class CustomerCodeTCOAssoc
        Inherits DisplayClassBase

#Region " Display Keys "

        ''' <summary>
        ''' The keys become "CustomerCodeTCOAssoc.List" and "CustomerCodeTCOAssoc.InsertUpdate".
        ''' </summary>
        Friend Const ClassName As String = "CustomerCodeTCOAssoc"
        Public Const List As String = ClassName & ".List"
        Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

#End Region

#Region " FillDisplaySchema "

        Public Sub New()
        End Sub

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
        ''' List and InsertUpdate each map to their own new object, and other keys fall to the base.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
            Select Case displayKey
                Case List : Return New DisplayList
                Case InsertUpdate : Return New DisplayInsertUpdate
                Case Else : Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

#End Region

    End Class

#End Region

#Region " CustomerCodeNoticeMain "

    ''' <summary>
    ''' Unlike its siblings, this class overrides FillDisplaySchema with its own field-by-field
    ''' routine and does not override GetDisplayItemClass, so item lookup for its key is left to
    ''' DisplayClassBase.
    ''' </summary>
    Public Class CustomerCodeNoticeMain
        Inherits DisplayClassBase

#Region " Display Keys "

        Friend Const ClassName As String = "CustomerCodeNoticeMain"
        ''' <summary>
        ''' The only key, "CustomerCodeNoticeMain.List", is the one key the custom fill routine
        ''' accepts.
        ''' </summary>
        Public Const List As String = ClassName & ".List"

#End Region

#Region " FillDisplaySchema "

        Public Sub New()
        End Sub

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
        ''' Routes to the private fill routine instead of FillDisplaySchemaDefault, so the default
        ''' fill never runs for this class.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
            Fill_CustomerCodeNoticeMain(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Assigns SourceSchema before checking the key, so even an unrecognised key leaves
        ''' displaySchema holding a fresh Schema.CustomerCodeNoticeMain by the time
        ''' ThrowDisplayItemClassNotFoundException is called.
        ''' </summary>
        Private Sub Fill_CustomerCodeNoticeMain(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New Schema.CustomerCodeNoticeMain
            Select Case displayKey
                Case List : Fill_CustomerCodeNoticeMain_List(displaySchema, displayKey)
                ' Only List is handled. Any other key, such as
                ' "CustomerCodeNoticeMain.InsertUpdate", is passed to
                ' ThrowDisplayItemClassNotFoundException rather than getting a default fill.
                Case Else : ThrowDisplayItemClassNotFoundException(displayKey)
            End Select
        End Sub

        ''' <summary>
        ''' Builds the display table from a second Schema.CustomerCodeNoticeMain instance, separate
        ''' from the one assigned to SourceSchema. Its DBFields, Fn results and TableName drive the
        ''' column settings and the table name.
        ''' </summary>
        Private Sub Fill_CustomerCodeNoticeMain_List(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
            Dim noticeSchema As New Schema.CustomerCodeNoticeMain

            ' Each field is passed to Fill__SingleField in the order DBFields yields them, one
            ' call per field.
            For Each dbfield As DBField In noticeSchema.DBFields
                Dim IsReadonly As BaseDisplayCustomization.IsReadonly = BaseDisplayCustomization.IsReadonly.Editable
                Dim Visibility As BaseDisplayCustomization.Visibility = BaseDisplayCustomization.Visibility.TrueValue
                With dbfield
                    ' Compares the field's NameInView with noticeSchema.Fn called for GUID and for
                    ' Notice_Name. A field equal to neither result goes to Case Else.
                    Select Case dbfield.NameInView
                        ' The GUID field is hidden and gets the ForExistingRecords read-only mode.
                        Case noticeSchema.Fn(Schema.CustomerCodeNoticeMain.Fields.GUID, False)
                            IsReadonly = BaseDisplayCustomization.IsReadonly.ForExistingRecords
                            Visibility = BaseDisplayCustomization.Visibility.FalseValue

                        ' Notice_Name gets the same ForExistingRecords read-only mode as GUID but
                        ' stays visible.
                        Case noticeSchema.Fn(Schema.CustomerCodeNoticeMain.Fields.Notice_Name, False)
                            IsReadonly = BaseDisplayCustomization.IsReadonly.ForExistingRecords
                            Visibility = BaseDisplayCustomization.Visibility.TrueValue

                        ' Every field that matches neither GUID nor Notice_Name is passed as
                        ' editable and visible.
                        Case Else
                            IsReadonly = BaseDisplayCustomization.IsReadonly.Editable
                            Visibility = BaseDisplayCustomization.Visibility.TrueValue
                    End Select

                    ' Sends the field with the display key, the read-only and visibility values
                    ' chosen above, and noticeSchema's table name into displaySchema.DisplayTable.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, dbfield, IsReadonly, noticeSchema.TableName, Visibility)
                End With
            Next

            ' Set after the loop, so the table name is assigned only once every field has been
            ' passed to Fill__SingleField.
            displaySchema.DisplayTable.TableName = noticeSchema.TableName
        End Sub

#End Region

    End Class

#End Region

#Region " CustomerCodeEmailSendTo "

    Partial Public Class CustomerCodeEmailSendTo
        Inherits DisplayClassBase

#Region " Display Keys "

        ''' <summary>
        ''' The keys become "CustomerCodeEmailSendTo.List" and
        ''' "CustomerCodeEmailSendTo.InsertUpdate".
        ''' </summary>
        Friend Const ClassName As String = "CustomerCodeEmailSendTo"
        Public Const List As String = ClassName & ".List"
        Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

#End Region

#Region " FillDisplaySchema "

        Public Sub New()
        End Sub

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
        ''' Each call with a matching key returns a new item object, and unmatched keys go to the
        ''' base.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
            Select Case displayKey
                Case List : Return New DisplayList
                Case InsertUpdate : Return New DisplayInsertUpdate
                Case Else : Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

#End Region

    End Class

#End Region

#Region " Hardware "

    Partial Public Class Hardware
        Inherits DisplayClassBase

#Region " Display Keys "

        Friend Const ClassName As String = "Hardware"
        Public Const List As String = ClassName & ".List"
        Public Const InsertUpdate As String = ClassName & ".InsertUpdate"
        ''' <summary>
        ''' The value "Hardware.InsertUpdate.ForWorkOrder" begins with the InsertUpdate key text.
        ''' GetDisplayItemClass compares whole strings, though, so "Hardware.InsertUpdate" and this
        ''' key map to different item objects.
        ''' </summary>
        Public Const SelectForWorkOrder As String = ClassName & ".InsertUpdate.ForWorkOrder"
#End Region

#Region " FillDisplaySchema "

        Public Sub New()
        End Sub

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
        ''' All three Hardware keys share the default fill, distinguished only by the key passed
        ''' through.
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
        ''' "Hardware.InsertUpdate" returns DisplayInsertUpdate and
        ''' "Hardware.InsertUpdate.ForWorkOrder" returns DisplaySelectForWorkOrder. Because each
        ''' case matches a whole string, the order of these cases does not affect which one is
        ''' chosen.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
            Select Case displayKey
                Case List : Return New DisplayList
                Case InsertUpdate : Return New DisplayInsertUpdate
                Case SelectForWorkOrder : Return New DisplaySelectForWorkOrder
                Case Else : Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

#End Region

    End Class

#End Region

#Region " HardwareType "

    Partial Public Class HardwareType
        Inherits DisplayClassBase

#Region " Display Keys "

        ''' <summary>
        ''' Prefix for the single key "HardwareType.List".
        ''' </summary>
        Friend Const ClassName As String = "HardwareType"
        Public Const List As String = ClassName & ".List"

#End Region

#Region " FillDisplaySchema "

        Public Sub New()
        End Sub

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
        ''' Only "HardwareType.List" is mapped here, and other keys go to the base.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
            Select Case displayKey
                Case List : Return New DisplayList
                Case Else : Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

#End Region

    End Class

#End Region

#Region " HardwareOrder "

    Partial Public Class HardwareOrder
        Inherits DisplayClassBase

#Region " Display Keys "

        Friend Const ClassName As String = "HardwareOrder"
        ''' <summary>
        ''' The only key is "HardwareOrder.WorkOrderSelect". With no List key, a string such as
        ''' "HardwareOrder.List" goes to the base.
        ''' </summary>
        Public Const WorkOrderSelect As String = ClassName & ".WorkOrderSelect"

#End Region

#Region " FillDisplaySchema "

        Public Sub New()
        End Sub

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
        ''' Returns a new DisplayWorkOrderSelect for the single recognised key and defers everything
        ''' else to DisplayClassBase.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
            Select Case displayKey
                Case WorkOrderSelect : Return New DisplayWorkOrderSelect
                Case Else : Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

#End Region

    End Class

#End Region

#Region " CALTETIXDevice "

    Partial Public Class CALTETIXDevice
        Inherits DisplayClassBase

#Region " Display Keys "

        ''' <summary>
        ''' Keys are "CALTETIXDevice.List" and "CALTETIXDevice.InsertUpdate".
        ''' </summary>
        Friend Const ClassName As String = "CALTETIXDevice"
        Public Const List As String = ClassName & ".List"
        Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

#End Region

#Region " FillDisplaySchema "

        Public Sub New()
        End Sub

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
        ''' Default fill for both device keys.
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
        ''' Matches the two device keys and returns a new object for each. Keys from the station
        ''' classes, though they also start with "CALTETIX", do not match.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
            Select Case displayKey
                Case List : Return New DisplayList
                Case InsertUpdate : Return New DisplayInsertUpdate
                Case Else : Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

#End Region

    End Class

#End Region

#Region " CALTETIXStation "

    Partial Public Class CALTETIXStation
        Inherits DisplayClassBase

#Region " Display Keys "

        ''' <summary>
        ''' Keys are "CALTETIXStation.List" and "CALTETIXStation.InsertUpdate". CALTETIXStationAuthorization and
        ''' CALTETIXStationLineParameter use their own prefixes, so their keys do not overlap with these.
        ''' </summary>
        Friend Const ClassName As String = "CALTETIXStation"
        Public Const List As String = ClassName & ".List"
        Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

#End Region

#Region " FillDisplaySchema "

        Public Sub New()
        End Sub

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
        ''' Default fill, with the key choosing between the list and insert-update views.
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
        ''' A key of "CALTETIXStation.List" gives a new DisplayList.
        ''' "CALTETIXStationAuthorization.List" does not match here and falls to the base.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
            Select Case displayKey
                Case List : Return New DisplayList
                Case InsertUpdate : Return New DisplayInsertUpdate
                Case Else : Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

#End Region

    End Class

#End Region

#Region " CALTETIXStationAuthorization "

    Partial Public Class CALTETIXStationAuthorization
        Inherits DisplayClassBase

#Region " Display Keys "

        ''' <summary>
        ''' Keys are "CALTETIXStationAuthorization.List" and "CALTETIXStationAuthorization.InsertUpdate".
        ''' </summary>
        Friend Const ClassName As String = "CALTETIXStationAuthorization"
        Public Const List As String = ClassName & ".List"
        Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

#End Region

#Region " FillDisplaySchema "

        Public Sub New()
        End Sub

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
        ''' Default fill, with nothing specific to this class.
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
        ''' Only this class's two keys are matched, and every other key goes to the base
        ''' implementation.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
            Select Case displayKey
                Case List : Return New DisplayList
                Case InsertUpdate : Return New DisplayInsertUpdate
                Case Else : Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

#End Region

    End Class

#End Region

#Region " CALTETIXStationLineParameter "

    Partial Public Class CALTETIXStationLineParameter
        Inherits DisplayClassBase

#Region " Display Keys "

        ''' <summary>
        ''' Keys are "CALTETIXStationLineParameter.List" and "CALTETIXStationLineParameter.InsertUpdate".
        ''' </summary>
        Friend Const ClassName As String = "CALTETIXStationLineParameter"
        Public Const List As String = ClassName & ".List"
        Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

#End Region

#Region " FillDisplaySchema "

        Public Sub New()
        End Sub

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
        ''' Default fill for both line-parameter keys.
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
        ''' The list and insert-update keys each return a new object, and other keys are deferred to
        ''' the base.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
            Select Case displayKey
                Case List : Return New DisplayList
                Case InsertUpdate : Return New DisplayInsertUpdate
                Case Else : Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

#End Region

    End Class

#End Region

#Region " CALTETIXSwitchLineParameter "

    Partial Public Class CALTETIXSwitchLineParameter
        Inherits DisplayClassBase

#Region " Display Keys "

        ''' <summary>
        ''' Keys are "CALTETIXSwitchLineParameter.List" and "CALTETIXSwitchLineParameter.InsertUpdate".
        ''' </summary>
        Friend Const ClassName As String = "CALTETIXSwitchLineParameter"
        Public Const List As String = ClassName & ".List"
        Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

#End Region

#Region " FillDisplaySchema "

        Public Sub New()
        End Sub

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
        ''' Default fill, which keeps the switch line-parameter views on the inherited layout.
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
        ''' "CALTETIXSwitchLineParameter.List" returns a new DisplayList.
        ''' "CALTETIXStationLineParameter.List" belongs to another class and does not match.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
            Select Case displayKey
                Case List : Return New DisplayList
                Case InsertUpdate : Return New DisplayInsertUpdate
                Case Else : Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

#End Region

    End Class

#End Region

#Region " CALTETIXProfile "

    Partial Public Class CALTETIXProfile
        Inherits DisplayClassBase

#Region " Display Keys "

        ''' <summary>
        ''' Keys are "CALTETIXProfile.List" and "CALTETIXProfile.InsertUpdate".
        ''' </summary>
        Friend Const ClassName As String = "CALTETIXProfile"
        Public Const List As String = ClassName & ".List"
        Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

#End Region

#Region " FillDisplaySchema "

        Public Sub New()
        End Sub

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
        ''' Default fill for both profile keys.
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
        ''' Maps the two profile keys to new item objects, and anything else goes to the base.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
            Select Case displayKey
                Case List : Return New DisplayList
                Case InsertUpdate : Return New DisplayInsertUpdate
                Case Else : Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

#End Region

    End Class

#End Region

End Class
End Namespace
