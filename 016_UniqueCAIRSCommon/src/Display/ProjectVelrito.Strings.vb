' Declares the organization-related display keys, with one nested class per view and each class
' deriving from DisplayClassBase. Most classes pair key string constants with a
' GetDisplayItemClass override that returns a new display item for a known key and defers other
' keys to the base. Their FillDisplaySchema passes the work to the base default filler. OrgLevel
' differs: it has no GetDisplayItemClass override and builds its DisplaySchemaData itself, by
' setting the source schema, choosing a filler by key and adding each OrgLevel field with its
' read-only mode and visibility. OrgTCOAssoc is the only class here with a non-empty Description.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.BaseDisplayCustomization

Namespace Display

Partial Public Class Keys

    Partial Public Class Organization
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' The keys below start with this value, and DisplayClassName and FriendlyName return it.
        ''' </summary>
        Friend Const ClassName As String = "Organization"

        Public Const List As String = "Organization.List"
        Public Const InsertUpdate As String = "Organization.InsertUpdate"
        ''' <summary>
        ''' Search and ListByAccount are views beyond the usual List and InsertUpdate. ListByAccount
        ''' adds a segment to the List key and is matched as its own exact string.
        ''' </summary>
        Public Const Search As String = "Organization.Search"
        Public Const ListByAccount As String = "Organization.List.ByAccount"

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

        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Each recognised key gets a new instance of its item type. For example,
        ''' "Organization.Search" yields a DisplaySearch, while "Organization.Delete" matches no
        ''' case and goes to the base method.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey

                Case List
                    Return New DisplayList

                Case InsertUpdate
                    Return New DisplayInsertUpdate

                Case Search
                    Return New DisplaySearch
                Case ListByAccount
                    Return New DisplayListByAccount

                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)

            End Select
        End Function

    End Class

    ''' <summary>
    ''' This class builds its display schema itself rather than through FillDisplaySchemaDefault,
    ''' and leaves GetDisplayItemClass to the base.
    ''' </summary>
    Public Class OrgLevel
        Inherits Interfaces.DisplayClassBase

        Friend Const ClassName As String = "OrgLevel"

        ''' <summary>
        ''' These are the only two keys that Fill_OrgLevel accepts.
        ''' </summary>
        Public Const InsertUpdate As String = "OrgLevel.InsertUpdate"
        Public Const List As String = "OrgLevel.List"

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
        ''' Goes straight to Fill_OrgLevel, which handles the key dispatch for this class.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Fill_OrgLevel(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

#Region " DisplaySchema Loading "

        ''' <summary>
        ''' SourceSchema is assigned before the key is checked. Even an unrecognised key therefore
        ''' leaves a new OrgLevel schema on displaySchema before
        ''' ThrowDisplayItemClassNotFoundException is called.
        ''' </summary>
        Private Sub Fill_OrgLevel(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            displaySchema.SourceSchema = New Schema.OrgLevel()
            Select Case displayKey
                Case InsertUpdate
                    Fill_OrgLevel_InsertUpdate(displaySchema, displayKey)
                Case List
                    Fill_OrgLevel_List(displaySchema, displayKey)
                ' Any other key, for example "OrgLevel.Search", is passed to
                ' ThrowDisplayItemClassNotFoundException, and no field is added to the display
                ' table here.
                Case Else
                    ThrowDisplayItemClassNotFoundException(displayKey)
            End Select
        End Sub

        ''' <summary>
        ''' In the edit layout, LevelNumber and GUID are hidden and read-only for existing records.
        ''' LevelName is the only visible field and is always editable.
        ''' </summary>
        Private Sub Fill_OrgLevel_InsertUpdate(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            ' A separate OrgLevel instance supplies the field definitions and the table name. It
            ' is not the instance stored in SourceSchema.
            Dim orgLevelSchema As New Schema.OrgLevel()
            With orgLevelSchema.DBFields

                ' Each Fill__SingleField call receives the target DisplayTable, the key, a field
                ' looked up through the schema's default indexer, its read-only mode, the owning
                ' table name and its visibility.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, orgLevelSchema(Schema.OrgLevel.Fields.LevelNumber), IsReadonly.ForExistingRecords, orgLevelSchema.TableName, Visibility.FalseValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, orgLevelSchema(Schema.OrgLevel.Fields.LevelName), IsReadonly.Editable, orgLevelSchema.TableName, Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, orgLevelSchema(Schema.OrgLevel.Fields.GUID), IsReadonly.ForExistingRecords, orgLevelSchema.TableName, Visibility.FalseValue)

            End With

            ' The display table is named after the schema table only once all three fields have
            ' been passed in. Both OrgLevel views end with DisplayTable.TableName equal to the
            ' OrgLevel table name.
            displaySchema.DisplayTable.TableName = orgLevelSchema.TableName
        End Sub


        ''' <summary>
        ''' The list layout differs from InsertUpdate in two places: LevelNumber is visible, and
        ''' LevelName is read-only for existing records instead of editable. GUID stays hidden in
        ''' both layouts.
        ''' </summary>
        Private Sub Fill_OrgLevel_List(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Dim orgLevelSchema As New Schema.OrgLevel()
            With orgLevelSchema.DBFields

                Fill__SingleField(displaySchema.DisplayTable, displayKey, orgLevelSchema(Schema.OrgLevel.Fields.LevelNumber), IsReadonly.ForExistingRecords, orgLevelSchema.TableName, Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, orgLevelSchema(Schema.OrgLevel.Fields.LevelName), IsReadonly.ForExistingRecords, orgLevelSchema.TableName, Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, orgLevelSchema(Schema.OrgLevel.Fields.GUID), IsReadonly.ForExistingRecords, orgLevelSchema.TableName, Visibility.FalseValue)

            End With

            displaySchema.DisplayTable.TableName = orgLevelSchema.TableName
        End Sub

#End Region

    End Class

    Partial Public Class PublicOrganization
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' Has the same List, InsertUpdate and ListByAccount keys as Organization, but under its
        ''' own prefix, so "Organization.List" and "PublicOrganization.List" never collide.
        ''' </summary>
        Friend Const ClassName As String = "PublicOrganization"

        Public Const List As String = "PublicOrganization.List"
        Public Const InsertUpdate As String = "PublicOrganization.InsertUpdate"
        Public Const ListByAccount As String = "PublicOrganization.List.ByAccount"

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

        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' The item types are named through PublicOrganization, so lookup starts at this class
        ''' rather than at whichever DisplayList is nearest in scope.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey

                Case List
                    Return New PublicOrganization.DisplayList

                Case InsertUpdate
                    Return New PublicOrganization.DisplayInsertUpdate
                Case ListByAccount
                    Return New PublicOrganization.DisplayListByAccount
                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)

            End Select
        End Function

    End Class


    Partial Public Class OrganizationManagement
        Inherits Interfaces.DisplayClassBase

        Friend Const ClassName As String = "OrganizationManagement"

        Public Const List As String = "OrganizationManagement.List"
        Public Const InsertUpdate As String = "OrganizationManagement.InsertUpdate"
        ''' <summary>
        ''' InsertUpdateSubOrg adds ".SubOrg" to the InsertUpdate key and maps to a separate item
        ''' type. An exact match on "OrganizationManagement.InsertUpdate" therefore never yields the
        ''' SubOrg item.
        ''' </summary>
        Public Const InsertUpdateSubOrg As String = "OrganizationManagement.InsertUpdate.SubOrg"
        ''' <summary>
        ''' ListForTree likewise extends the List key, "OrganizationManagement.List.ForTree", and is
        ''' matched only by that full string.
        ''' </summary>
        Public Const ListForTree As String = "OrganizationManagement.List.ForTree"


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

        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' All four keys map to item types named through OrganizationManagement. Any other key goes
        ''' to the base lookup.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey

                Case List
                    Return New OrganizationManagement.DisplayList

                Case InsertUpdate
                    Return New OrganizationManagement.DisplayInsertUpdate
                Case InsertUpdateSubOrg
                    Return New OrganizationManagement.DisplayInsertUpdateSubOrg
                Case ListForTree
                    Return New OrganizationManagement.DisplayListForTree

                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)

            End Select
        End Function

    End Class

    Partial Public Class OrganizationAccountAssoc
        Inherits Interfaces.DisplayClassBase

        Friend Const ClassName As String = "OrganizationAccountAssoc"

        Public Const List As String = "OrganizationAccountAssoc.List"
        ''' <summary>
        ''' ListSearch is the distinct string "OrganizationAccountAssoc.List.Search" and does not
        ''' match the List case.
        ''' </summary>
        Public Const ListSearch As String = "OrganizationAccountAssoc.List.Search"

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

        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey

                Case List
                    Return New OrganizationAccountAssoc.DisplayList
                Case ListSearch
                    Return New OrganizationAccountAssoc.DisplayListSearch

                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)

            End Select
        End Function

    End Class

    Partial Public Class OrganizationPathWithAccountAssoc
        Inherits Interfaces.DisplayClassBase

        Friend Const ClassName As String = "OrganizationPathWithAccountAssoc"

        ''' <summary>
        ''' This is the only key for this class, so its one case returns a DisplayList named through
        ''' OrganizationPathWithAccountAssoc.
        ''' </summary>
        Public Const List As String = "OrganizationPathWithAccountAssoc.List"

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

        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey

                Case List
                    Return New OrganizationPathWithAccountAssoc.DisplayList

                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)

            End Select
        End Function

    End Class

    Partial Public Class OrganizationRelatedCustomerCodeEnhanced
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' A standard two-key class, List and InsertUpdate, with items named through
        ''' OrganizationRelatedCustomerCodeEnhanced.
        ''' </summary>
        Friend Const ClassName As String = "OrganizationRelatedCustomerCodeEnhanced"

        Public Const List As String = "OrganizationRelatedCustomerCodeEnhanced.List"
        Public Const InsertUpdate As String = "OrganizationRelatedCustomerCodeEnhanced.InsertUpdate"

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

        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey

                Case List
                    Return New OrganizationRelatedCustomerCodeEnhanced.DisplayList

                Case InsertUpdate
                    Return New OrganizationRelatedCustomerCodeEnhanced.DisplayInsertUpdate

                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)

            End Select
        End Function

    End Class

    Partial Public Class OrgTCOAssoc
        Inherits Interfaces.DisplayClassBase

        Friend Const ClassName As String = "OrgTCOAssoc"

        Public Const List As String = "OrgTCOAssoc.List"
        Public Const InsertUpdate As String = "OrgTCOAssoc.InsertUpdate"

        Public Overrides ReadOnly Property Description() As String
            Get
                ' This is the only non-empty Description in this file, so callers reading it get
                ' this literal text.
                Return "Organization TCO Association"
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property

        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Only InsertUpdate is matched. The List constant has no case here, so "OrgTCOAssoc.List"
        ''' goes to the base GetDisplayItemClass.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey

                Case InsertUpdate
                    Return New OrgTCOAssoc.DisplayInsertUpdate

                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)

            End Select
        End Function

    End Class

End Class

End Namespace
