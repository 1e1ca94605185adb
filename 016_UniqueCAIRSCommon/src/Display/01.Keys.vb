' Builds display schemas for intercom groups, call pickup groups and the members of each, filling
' a Defaults.DisplaySchemaData for a given display key. Each nested class maps its key constants
' to a private fill routine through FillDisplaySchema and a Select Case, and an unknown key goes
' to ThrowDisplayItemClassNotFoundException. Every fill routine picks a table or view schema and
' passes each wanted field to Keys.Fill__SingleField with a read-only mode and a visibility. It
' then sets DisplayTable.TableName. Some routines also turn on site limiting or DISTINCT selection
' on the same displaySchema object.
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema

Namespace Display
Partial Public Class Keys

    Partial Public Class IntercomGroup
        Inherits Interfaces.DisplayClassBase

#Region " List "

        ''' <summary>
        ''' Key string for the intercom group list display; the value is prefixed with the class
        ''' name, so it differs from the other classes' List keys.
        ''' </summary>
        Public Const List As String = "IntercomGroup.List"

#End Region

#Region " InsertUpdate "

        ''' <summary>
        ''' Adds exactly four hand-built fields in this order: GUID hidden, then SwitchGUID,
        ''' Intercom_Name and Description visible. All four are editable, and none is read from the
        ''' schema's field list, so a new table column is not shown here until a line is added for
        ''' it.
        ''' </summary>
        Private Sub Fill_IntercomGroup_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim IntercomGroup As CAIRS.Common.Schema.IntercomGroup = New CAIRS.Common.Schema.IntercomGroup
            With IntercomGroup
                '__ GUID
                Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, New DBField(.TableName, .Fn(Schema.IntercomGroup.Fields.GUID, False), True, GetType(Guid)), BaseDisplayCustomization.IsReadonly.Editable, .TableName, BaseDisplayCustomization.Visibility.FalseValue)
                Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, New DBField(.TableName, .Fn(Schema.IntercomGroup.Fields.SwitchGUID, False), True, GetType(Guid)), BaseDisplayCustomization.IsReadonly.Editable, .TableName, BaseDisplayCustomization.Visibility.TrueValue)
                Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, New DBField(.TableName, .Fn(Schema.IntercomGroup.Fields.Intercom_Name, False), True, GetType(String)), BaseDisplayCustomization.IsReadonly.Editable, .TableName, BaseDisplayCustomization.Visibility.TrueValue)
                Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, New DBField(.TableName, .Fn(Schema.IntercomGroup.Fields.Description, False), True, GetType(String)), BaseDisplayCustomization.IsReadonly.Editable, .TableName, BaseDisplayCustomization.Visibility.TrueValue)
                '__ .TableName
                displaySchema.DisplayTable.TableName = .TableName
                ' Site limiting for this edit display is resolved through an association rather
                ' than through a site field named on this schema.
                displaySchema.LimitBySiteThroughAssociation = True
            End With
        End Sub

#End Region

#Region " List "

        ''' <summary>
        ''' Walks every field of the IntercomGroup table schema and adds each one, so the list
        ''' columns follow the schema's DBFields collection and its order.
        ''' </summary>
        Private Sub Fill_IntercomGroup_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim IntercomGroup As CAIRS.Common.Schema.IntercomGroup = New CAIRS.Common.Schema.IntercomGroup
            ' The same instance is both the source schema and the one iterated, so the field list
            ' and SourceSchema cannot disagree.
            displaySchema.SourceSchema = IntercomGroup

            With IntercomGroup
                '__ Columns
                For Each f As DBField In .DBFields
                    ' Only the field matching the GUID field name is hidden. The read-only flag is
                    ' worked out separately from the literal "GUID", so a field is read-only only
                    ' when its PermName is exactly that string; every other field stays editable
                    ' and visible.
                    If f.PermName = .Fn(Schema.IntercomGroup.Fields.GUID, False) Then
                        '__ GUID
                        Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, f, FillReadOnlyBooleanToEnum(f.PermName = "GUID"), .TableName, BaseDisplayCustomization.Visibility.FalseValue)
                    Else
                        '__ Everything Else
                        Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, f, FillReadOnlyBooleanToEnum(f.PermName = "GUID"), .TableName, BaseDisplayCustomization.Visibility.TrueValue)
                    End If
                Next
                '__ .TableName
                displaySchema.DisplayTable.TableName = .TableName
            End With

        End Sub

#End Region

    End Class

    ''' <summary>
    ''' Display definitions for intercom group members, with a list key and an insert/update key.
    ''' </summary>
    Public Class IntercomGroupMember
        Inherits Interfaces.DisplayClassBase

        Public Const List As String = "IntercomGroupMember.List"
        Public Const InsertUpdate As String = "IntercomGroupMember.InsertUpdate"

#Region " DisplayClassBase Implementation "

        ''' <summary>
        ''' Returned through DisplayClassName and, in turn, FriendlyName, so both report
        ''' "IntercomGroupMember".
        ''' </summary>
        Friend Const ClassName As String = "IntercomGroupMember"

        ''' <summary>
        ''' No description text is supplied for this display class.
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
        ''' Entry point used through DisplayClassBase; it only forwards to the key dispatcher below.
        ''' </summary>
        Public Overloads Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Fill_IntercomGroupMember(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return Me.DisplayClassName
            End Get
        End Property

#End Region

        ''' <summary>
        ''' Picks the fill routine by exact match on the key constants. Any other key, including the
        ''' IntercomGroup keys, is passed to ThrowDisplayItemClassNotFoundException.
        ''' </summary>
        Private Sub Fill_IntercomGroupMember(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Select Case displayKey
                Case List : Fill_IntercomGroupMember_List(displaySchema, displayKey)
                Case InsertUpdate : Fill_IntercomGroupMember_InsertUpdateList(displaySchema, displayKey)
                Case Else : ThrowDisplayItemClassNotFoundException(displayKey)
            End Select
        End Sub

        ''' <summary>
        ''' Builds the member list from IntercomGroupMemberView. Every field is read-only for
        ''' existing records, so rows shown here can be added but not edited in place.
        ''' </summary>
        Private Sub Fill_IntercomGroupMember_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            ' SourceSchema gets its own view instance; the second instance below is used only to
            ' enumerate fields and supply the view name.
            displaySchema.SourceSchema = New CAIRS.Common.Schema.View.IntercomGroupMemberView
            Dim IntercomGroupMemberView As Schema.View.IntercomGroupMemberView = New CAIRS.Common.Schema.View.IntercomGroupMemberView

            For Each f As DBField In IntercomGroupMemberView.ViewFields
                ' Group_Name is always hidden. Every other field is visible unless its PermName
                ' contains "GUID" anywhere, with case-sensitive matching, so a name such as
                ' "SetButtonGUID" would be hidden too.
                If f.PermName = Schema.View.IntercomGroupMemberView.Fields.Group_Name.ToString Then
                    '__ Read-Only 
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, f, BaseDisplayCustomization.IsReadonly.ForExistingRecords, IntercomGroupMemberView.ViewName, BaseDisplayCustomization.Visibility.FalseValue)
                Else
                    '__ Read-Only 
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, f, BaseDisplayCustomization.IsReadonly.ForExistingRecords, IntercomGroupMemberView.ViewName, Keys.FillVisibleBooleanToEnum(Not (f.PermName.Contains("GUID"))))
                End If
            Next

            displaySchema.DisplayTable.TableName = IntercomGroupMemberView.ViewName
        End Sub

        ''' <summary>
        ''' Builds the insert/update form from the IntercomGroupMember table's own fields rather
        ''' than the view, so edits target the table.
        ''' </summary>
        Private Sub Fill_IntercomGroupMember_InsertUpdateList(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New CAIRS.Common.Schema.IntercomGroupMember
            Dim IntercomGroupMember As Schema.IntercomGroupMember = New CAIRS.Common.Schema.IntercomGroupMember
            For Each f As DBField In IntercomGroupMember.DBFields
                ' Traced per field: PermName "GUID" gives read-only and hidden; "SetButtonGUID"
                ' gives editable, because it is not exactly "GUID", but hidden by this branch; any
                ' other name gives editable and visible.
                If f.PermName = Schema.IntercomGroupMember.Fields.SetButtonGUID.ToString Then
                    '__ Hidden GUID
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, f, Keys.FillReadOnlyBooleanToEnum(f.PermName = "GUID"), displaySchema.SourceSchema.TableOrViewName, BaseDisplayCustomization.Visibility.FalseValue)
                Else
                    ' Fields are registered under SourceSchema.TableOrViewName, set just above to
                    ' the IntercomGroupMember table, so this table name matches the TableName
                    ' assigned below.
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, f, Keys.FillReadOnlyBooleanToEnum(f.PermName = "GUID"), displaySchema.SourceSchema.TableOrViewName, Keys.FillVisibleBooleanToEnum(f.PermName <> "GUID"))
                End If
            Next
            ' The display table is named after the table, not a view, which matches the fields
            ' added above.
            displaySchema.DisplayTable.TableName = IntercomGroupMember.TableName
        End Sub

    End Class

    ''' <summary>
    ''' Display definitions for call pickup groups, with an edit form built from the table and a
    ''' list built from a view that carries site and switch data.
    ''' </summary>
    Public Class CallPickUpGroup
        Inherits Interfaces.DisplayClassBase

        Public Const InsertUpdate As String = "CallPickUpGroup.InsertUpdate"
        Public Const List As String = "CallPickUpGroup.List"

#Region " DisplayClassBase Implementation "

        Friend Const ClassName As String = "CallPickUpGroup"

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

        Public Overloads Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Fill_CallPickUpGroup(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return Me.DisplayClassName
            End Get
        End Property

#End Region

        ''' <summary>
        ''' SourceSchema is set to the CallPickUpGroup table before dispatch. InsertUpdate keeps
        ''' that value, while List replaces it with the view. An unknown key still leaves
        ''' displaySchema with this assignment made.
        ''' </summary>
        Private Sub Fill_CallPickUpGroup(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New CAIRS.Common.Schema.CallPickUpGroup
            Select Case displayKey
                Case InsertUpdate : Fill_CallPickUpGroup_InsertUpdate(displaySchema, displayKey)
                Case List : Fill_CallPickUpGroup_List(displaySchema, displayKey)
                Case Else : ThrowDisplayItemClassNotFoundException(displayKey)
            End Select
        End Sub

        ''' <summary>
        ''' Adds exactly four hand-built fields: GUID hidden, then SwitchGUID, Call_Pickup_Name and
        ''' Description visible, all editable. SourceSchema stays the table instance set by the
        ''' dispatcher.
        ''' </summary>
        Private Sub Fill_CallPickUpGroup_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim CallPickUpGroup As Schema.CallPickUpGroup = New CAIRS.Common.Schema.CallPickUpGroup
            With CallPickUpGroup
                '__ Hide GUID
                Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, New DBField(.TableName, .Fn(Schema.CallPickUpGroup.Fields.GUID, False), True, GetType(Guid)), BaseDisplayCustomization.IsReadonly.Editable, .TableName, BaseDisplayCustomization.Visibility.FalseValue)
                Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, New DBField(.TableName, .Fn(Schema.CallPickUpGroup.Fields.SwitchGUID, False), True, GetType(Guid)), BaseDisplayCustomization.IsReadonly.Editable, .TableName, BaseDisplayCustomization.Visibility.TrueValue)
                Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, New DBField(.TableName, .Fn(Schema.CallPickUpGroup.Fields.Call_Pickup_Name, False), True, GetType(String)), BaseDisplayCustomization.IsReadonly.Editable, .TableName, BaseDisplayCustomization.Visibility.TrueValue)
                Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, New DBField(.TableName, .Fn(Schema.CallPickUpGroup.Fields.Description, False), True, GetType(String)), BaseDisplayCustomization.IsReadonly.Editable, .TableName, BaseDisplayCustomization.Visibility.TrueValue)
                '__ .TableName
                displaySchema.DisplayTable.TableName = .TableName
                ' As with intercom groups, the edit form is limited by site through an association
                ' instead of by a site column on this table.
                displaySchema.LimitBySiteThroughAssociation = True
            End With
        End Sub

        ''' <summary>
        ''' Builds the list from the CallPickupGroupWithSiteAndSwitch view, matching each view field
        ''' by NameInView. All added fields are read-only for existing records.
        ''' </summary>
        Private Sub Fill_CallPickUpGroup_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim CallPickupGroupWithSiteAndSwitch As Schema.View.CallPickupGroupWithSiteAndSwitch = New CAIRS.Common.Schema.View.CallPickupGroupWithSiteAndSwitch
            displaySchema.SourceSchema = CallPickupGroupWithSiteAndSwitch

            For Each f As DBField In CallPickupGroupWithSiteAndSwitch.ViewFields
                ' The branches are tested in order, and the first match wins. GUID and SwitchGUID
                ' are added hidden. SiteGUID and Site have empty branches, so those two fields are
                ' never added as columns. Every other view field is added visible.
                If f.NameInView = CallPickupGroupWithSiteAndSwitch.Fn(Schema.View.CallPickupGroupWithSiteAndSwitch.Fields.GUID) Then
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, f, BaseDisplayCustomization.IsReadonly.ForExistingRecords, CallPickupGroupWithSiteAndSwitch.ViewName, BaseDisplayCustomization.Visibility.FalseValue)
                ElseIf f.NameInView = CallPickupGroupWithSiteAndSwitch.Fn(Schema.View.CallPickupGroupWithSiteAndSwitch.Fields.SwitchGUID) Then
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, f, BaseDisplayCustomization.IsReadonly.ForExistingRecords, CallPickupGroupWithSiteAndSwitch.ViewName, BaseDisplayCustomization.Visibility.FalseValue)
                ElseIf f.NameInView = CallPickupGroupWithSiteAndSwitch.Fn(Schema.View.CallPickupGroupWithSiteAndSwitch.Fields.SiteGUID) Then

                ElseIf f.NameInView = CallPickupGroupWithSiteAndSwitch.Fn(Schema.View.CallPickupGroupWithSiteAndSwitch.Fields.Site) Then
                Else
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, f, BaseDisplayCustomization.IsReadonly.ForExistingRecords, CallPickupGroupWithSiteAndSwitch.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                End If
            Next
            ' Site filtering uses the view's SiteGUID field item even though that field was not
            ' added as a display column. This call follows the loop and ties the filter to this
            ' view instance.
            displaySchema.SetLimitBySite(CallPickupGroupWithSiteAndSwitch.ViewFieldItem(Schema.View.CallPickupGroupWithSiteAndSwitch.Fields.SiteGUID), False, True)

            displaySchema.DisplayTable.TableName = CallPickupGroupWithSiteAndSwitch.ViewName
            ' DISTINCT is requested for this list, which collapses rows that come out identical in
            ' the view.
            displaySchema.UseDistinctKeyword = True

        End Sub

    End Class

    Partial Public Class CallPickUpGroupMember
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' Keys for the member edit form and member list; the dispatcher matches them by exact
        ''' string value.
        ''' </summary>
        Public Const InsertUpdate As String = "CallPickUpGroupMember.InsertUpdate"
        Public Const List As String = "CallPickUpGroupMember.List"

        ''' <summary>
        ''' The value reads "CallPickUpGroupMember.InsertUpdate.DataSyncProjView". It is still
        ''' distinct from InsertUpdate, so Select Case routes it to its own routine.
        ''' </summary>
        Public Const ListDataSyncProjView As String = "CallPickUpGroupMember.InsertUpdate.DataSyncProjView"

#Region " DisplayClassBase Implementation "

        Friend Const ClassName As String = "CallPickUpGroupMember"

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

        Public Overloads Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Fill_CallPickUpGroupMember(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return Me.DisplayClassName
            End Get
        End Property

#End Region

        ''' <summary>
        ''' SourceSchema is preset to the CallPickUpGroupMember table. List replaces it with the
        ''' member view, while InsertUpdate and ListDataSyncProjView can rely on it. Unknown keys go
        ''' to ThrowDisplayItemClassNotFoundException.
        ''' </summary>
        Private Sub Fill_CallPickUpGroupMember(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New CAIRS.Common.Schema.CallPickUpGroupMember
            Select Case displayKey
                Case List : Fill_CallPickUpGroupMember_List(displaySchema, displayKey)
                Case InsertUpdate : Fill_CallPickUpGroupMember_InsertUpdate(displaySchema, displayKey)
                Case ListDataSyncProjView : Fill_CallPickUpGroupMember_ListDataSyncProjView(displaySchema, displayKey)
                Case Else : ThrowDisplayItemClassNotFoundException(displayKey)
            End Select
        End Sub

        ''' <summary>
        ''' Same rules as the intercom member list. Group_Name is hidden, fields whose PermName
        ''' contains "GUID" are hidden, the rest are visible, and all are read-only for existing
        ''' records.
        ''' </summary>
        Private Sub Fill_CallPickUpGroupMember_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            displaySchema.SourceSchema = New CAIRS.Common.Schema.View.CallPickUpGroupMemberView
            Dim CallPickUpGroupMemberView As Schema.View.CallPickUpGroupMemberView = New CAIRS.Common.Schema.View.CallPickUpGroupMemberView

            For Each f As DBField In CallPickUpGroupMemberView.ViewFields
                If f.PermName = Schema.View.CallPickUpGroupMemberView.Fields.Group_Name.ToString Then
                    '__ Read-Only 
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, f, BaseDisplayCustomization.IsReadonly.ForExistingRecords, CallPickUpGroupMemberView.ViewName, BaseDisplayCustomization.Visibility.FalseValue)
                Else
                    '__ Read-Only 
                    Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, f, BaseDisplayCustomization.IsReadonly.ForExistingRecords, CallPickUpGroupMemberView.ViewName, Keys.FillVisibleBooleanToEnum(Not (f.PermName.Contains("GUID"))))
                End If
            Next

            displaySchema.DisplayTable.TableName = CallPickUpGroupMemberView.ViewName
        End Sub

        ''' <summary>
        ''' Adds four hand-built table fields in this order, all editable: GUID hidden,
        ''' CallPickUpGroupGUID visible, SetButtonGUID visible and CPU_Options hidden. It sets no
        ''' SourceSchema of its own, so it uses the table instance set by the dispatcher.
        ''' </summary>
        Private Sub Fill_CallPickUpGroupMember_ListDataSyncProjView(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            Dim CallPickUpGroupMember As Schema.CallPickUpGroupMember = New CAIRS.Common.Schema.CallPickUpGroupMember
            With CallPickUpGroupMember
                '__ GUID
                Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, New DBField(.TableName, .Fn(Schema.CallPickUpGroupMember.Fields.GUID, False), True, GetType(Guid)), BaseDisplayCustomization.IsReadonly.Editable, .TableName, BaseDisplayCustomization.Visibility.FalseValue)
                '__ CallPickUpGroupGUID
                Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, New DBField(.TableName, .Fn(Schema.CallPickUpGroupMember.Fields.CallPickUpGroupGUID, False), True, GetType(Guid)), BaseDisplayCustomization.IsReadonly.Editable, .TableName, BaseDisplayCustomization.Visibility.TrueValue)
                ' Unlike the member list and the intercom edit form, this display shows the
                ' set-button GUID column.
                Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, New DBField(.TableName, .Fn(Schema.CallPickUpGroupMember.Fields.SetButtonGUID, False), True, GetType(Guid)), BaseDisplayCustomization.IsReadonly.Editable, .TableName, BaseDisplayCustomization.Visibility.TrueValue)

                ' This field is built with False as the third DBField argument, where the other
                ' three fields here pass True, and it is added hidden.
                Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, New DBField(.TableName, .Fn(Schema.CallPickUpGroupMember.Fields.CPU_Options, False), False, GetType(Guid)), BaseDisplayCustomization.IsReadonly.Editable, .TableName, BaseDisplayCustomization.Visibility.FalseValue)

                '__ .TableName
                displaySchema.DisplayTable.TableName = .TableName
            End With
        End Sub

    End Class

End Class
End Namespace
