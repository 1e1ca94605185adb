' Builds the column layouts that drive the port-management screens, one display class per port
' data source. Each class inherits DisplayClassBase and publishes key strings of the form
' "ClassName.Mode". FillDisplaySchema routes a key through a Select Case to a private filler, and
' any unmatched key goes to ThrowDisplayItemClassNotFoundException. A filler assigns a fresh table
' or view object to displaySchema.SourceSchema, registers columns one at a time through
' Fill__SingleField with a read-only mode and a visibility flag, and finally names DisplayTable
' after the table or view. The keys, not the class names, decide which columns and edit rules a
' screen receives.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Display.Defaults

Namespace Display

    Partial Public Class Keys

#Region " Port management - "

        Partial Public Class PortGroup
            Inherits Interfaces.DisplayClassBase

#Region " PortGroup_ListBySiteAndSwitch "

            ''' <summary>
            ''' Lays out the port group list over the PortGroupBySiteAndSwitch view: five columns,
            ''' with the two identifier keys GUID and SwitchGUID hidden and locked once a record
            ''' exists, and the name, description and site columns shown and editable.
            ''' </summary>
            Private Sub Fill_PortGroup_ListBySiteAndSwitch( _
                ByVal displaySchema As DisplaySchemaData, _
                ByVal displayKey As String)
                displaySchema.SourceSchema = New PortGroupBySiteAndSwitch
                ' A second view instance, separate from the one stored as SourceSchema, supplies
                ' the field metadata and ViewName for the calls below, so the columns and the
                ' table name come from the same view type as the source.
                With New PortGroupBySiteAndSwitch
                        ' Every Fill__SingleField call takes the target table, the key, the field,
                        ' the read-only mode, the owning view or table name and the visibility
                        ' flag in that order; swapping the two enum arguments would silently
                        ' mis-set the column.
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(PortGroupBySiteAndSwitch.Fields.GUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, BaseDisplayCustomization.Visibility.FalseValue)
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(PortGroupBySiteAndSwitch.Fields.Port_Group_Name), BaseDisplayCustomization.IsReadonly.Editable, .ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(PortGroupBySiteAndSwitch.Fields.SwitchGUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, BaseDisplayCustomization.Visibility.FalseValue)
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(PortGroupBySiteAndSwitch.Fields.Description), BaseDisplayCustomization.IsReadonly.Editable, .ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                        ' SiteGUID is left visible and editable here, while SwitchGUID above is
                        ' hidden and locked for existing records, so a user can change the site
                        ' but not the switch of a saved port group.
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(PortGroupBySiteAndSwitch.Fields.SiteGUID), BaseDisplayCustomization.IsReadonly.Editable, .ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                    ' Of the fillers shown, this is the only one that sets UseDistinctKeyword; the
                    ' other layouts keep whatever value the schema object already holds.
                    displaySchema.UseDistinctKeyword = True
                    ' Naming the display table after the view is the last step, once every column
                    ' has been registered.
                    displaySchema.DisplayTable.TableName = .ViewName
                End With
            End Sub

#End Region 'PortGroup_ListBySiteAndSwitch

        End Class

        ''' <summary>
        ''' Display class for the PortDetail table itself, not a view, so its fillers read fields
        ''' through DBFields and TableName instead of ViewFields and ViewName.
        ''' </summary>
        Public Class PortDetail
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Returned by DisplayClassName and FriendlyName; the public keys below are this name
            ''' plus a mode suffix.
            ''' </summary>
            Friend Const ClassName As String = "PortDetail"
            ''' <summary>
            ''' Callers pass these exact strings as displayKey, and Fill_PortDetail matches them
            ''' literally, so a key with a different suffix ends in the not-found exception.
            ''' </summary>
            Public Const InsertUpdate As String = "PortDetail.InsertUpdate"
            Public Const List As String = "PortDetail.List"

            ''' <summary>
            ''' No description text is provided for this class; String.Empty is returned rather than
            ''' Nothing.
            ''' </summary>
            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

            ''' <summary>
            ''' Qualified through Keys.PortDetail so the constant of this nested class is read, not
            ''' a same-named member elsewhere in Keys.
            ''' </summary>
            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return Keys.PortDetail.ClassName
                End Get
            End Property

            ''' <summary>
            ''' Single public entry point; it delegates straight to the key dispatcher and adds
            ''' nothing of its own.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                Fill_PortDetail(displaySchema, displayKey)
            End Sub

            ''' <summary>
            ''' Reuses DisplayClassName, so FriendlyName is "PortDetail" as well.
            ''' </summary>
            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            Private Sub Fill_PortDetail( _
           ByVal displaySchema As DisplaySchemaData, _
           ByVal displayKey As String)
                ' For example, a displayKey of "PortDetail.List" equals the List constant and runs
                ' Fill_PortDetail_List, while "PortDetail.Tree" matches neither case and falls
                ' through to Case Else.
                Select Case displayKey

                    Case InsertUpdate
                        Fill_PortDetail_InsertUpdate(displaySchema, displayKey)

                    Case List
                        Fill_PortDetail_List(displaySchema, displayKey)

                    Case Else
                        ' Unknown keys are never ignored: the schema is left untouched and the
                        ' base-class helper is handed the offending key.
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' Edit layout: every column of the PortDetail table is included, so a field added to
            ''' the table schema appears on the edit form with no change here.
            ''' </summary>
            Private Sub Fill_PortDetail_InsertUpdate( _
            ByVal displaySchema As DisplaySchemaData, _
            ByVal displayKey As String)
                displaySchema.SourceSchema = New Schema.PortDetail
                With New Schema.PortDetail
                    With .DBFields
                        ' Iterates DBFields.All, so the column order follows the order the table
                        ' schema exposes its fields.
                        For Each item As Unique.Utilities.DBField In .All
                            ' Per field, the record GUID gets ForExistingRecords and is hidden;
                            ' every other field is Editable and visible. For a port named in
                            ' Port_Name the column is editable and shown, while the GUID key stays
                            ' out of sight and cannot change after the row is saved.
                            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, item, IIf(item.PermName = Unique.CoreBase.DataModelKey.Record.GUID, BaseDisplayCustomization.IsReadonly.ForExistingRecords, BaseDisplayCustomization.IsReadonly.Editable), .TableName, IIf(item.PermName = Unique.CoreBase.DataModelKey.Record.GUID, BaseDisplayCustomization.Visibility.FalseValue, BaseDisplayCustomization.Visibility.TrueValue))
                        Next
                    End With
                    ' TableName comes from the inner With's schema object, as the DBFields With
                    ' block has already closed.
                    displaySchema.DisplayTable.TableName = .TableName
                End With
            End Sub

            ''' <summary>
            ''' List layout with twelve hand-picked PortDetail columns in a fixed order; fields
            ''' added to the table later do not appear here until listed.
            ''' </summary>
            Private Sub Fill_PortDetail_List( _
                ByVal displaySchema As DisplaySchemaData, _
                ByVal displayKey As String)
                displaySchema.SourceSchema = New Schema.PortDetail()
                With New Schema.PortDetail
                    With .DBFields
                        ' GUID is the only column in this layout locked for existing records; all
                        ' the others below are Editable.
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Schema.PortDetail.Fields.GUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .TableName, BaseDisplayCustomization.Visibility.FalseValue)
                        ' PortGroupGUID is hidden yet marked Editable, so it stays out of the grid
                        ' without being read-only.
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Schema.PortDetail.Fields.PortGroupGUID), BaseDisplayCustomization.IsReadonly.Editable, .TableName, BaseDisplayCustomization.Visibility.FalseValue)
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Schema.PortDetail.Fields.Port_Name), BaseDisplayCustomization.IsReadonly.Editable, .TableName, BaseDisplayCustomization.Visibility.TrueValue)
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Schema.PortDetail.Fields.Card_Type), BaseDisplayCustomization.IsReadonly.Editable, .TableName, BaseDisplayCustomization.Visibility.TrueValue)
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Schema.PortDetail.Fields.Card_Name), BaseDisplayCustomization.IsReadonly.Editable, .TableName, BaseDisplayCustomization.Visibility.TrueValue)
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Schema.PortDetail.Fields.Start_Option), BaseDisplayCustomization.IsReadonly.Editable, .TableName, BaseDisplayCustomization.Visibility.TrueValue)
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Schema.PortDetail.Fields.Bad), BaseDisplayCustomization.IsReadonly.Editable, .TableName, BaseDisplayCustomization.Visibility.TrueValue)
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Schema.PortDetail.Fields.Multi_Mode_Service_Type), BaseDisplayCustomization.IsReadonly.Editable, .TableName, BaseDisplayCustomization.Visibility.TrueValue)
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Schema.PortDetail.Fields.Reusable), BaseDisplayCustomization.IsReadonly.Editable, .TableName, BaseDisplayCustomization.Visibility.TrueValue)
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Schema.PortDetail.Fields.Do_Not_Sync), BaseDisplayCustomization.IsReadonly.Editable, .TableName, BaseDisplayCustomization.Visibility.TrueValue)
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Schema.PortDetail.Fields.Notes), BaseDisplayCustomization.IsReadonly.Editable, .TableName, BaseDisplayCustomization.Visibility.TrueValue)
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .Item(Schema.PortDetail.Fields.Channel), BaseDisplayCustomization.IsReadonly.Editable, .TableName, BaseDisplayCustomization.Visibility.TrueValue)
                    End With
                    ' Set after the field list so the table takes the schema's TableName.
                    displaySchema.DisplayTable.TableName = .TableName
                End With
            End Sub

        End Class

        ''' <summary>
        ''' Display class over the PortAssignedBySwitchAndSite view; its layouts read field metadata
        ''' through ViewFields and ViewFieldItem and name the table after ViewName.
        ''' </summary>
        Public Class PortAssignedBySwitchAndSite
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Serves as both DisplayClassName and FriendlyName.
            ''' </summary>
            Friend Const ClassName As String = "PortAssignedBySwitchAndSite"
            ''' <summary>
            ''' Matched literally by Fill_PortAssignedBySwitchAndSite; the two key strings must stay
            ''' distinct from each other for the Select Case to reach both fillers.
            ''' </summary>
            Public Const InsertUpdate As String = "PortAssignedBySwitchAndSite.InsertUpdate"
            Public Const List As String = "PortAssignedBySwitchAndSite.List"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return Keys.PortAssignedBySwitchAndSite.ClassName
                End Get
            End Property

            ''' <summary>
            ''' Delegates to the key dispatcher without extra work.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                Fill_PortAssignedBySwitchAndSite(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            Private Sub Fill_PortAssignedBySwitchAndSite( _
            ByVal displaySchema As DisplaySchemaData, _
            ByVal displayKey As String)
                ' "PortAssignedBySwitchAndSite.InsertUpdate" runs the full-view layout,
                ' "PortAssignedBySwitchAndSite.List" the five-column layout, and any other string
                ' raises the not-found exception.
                Select Case displayKey

                    Case InsertUpdate
                        Fill_PortAssignedBySwitchAndSite_InsertUpdate(displaySchema, displayKey)

                    Case List
                        Fill_PortAssignedBySwitchAndSite_List(displaySchema, displayKey)

                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' Edit layout that takes every field the view exposes, applying the same GUID rule as
            ''' PortDetail's edit layout.
            ''' </summary>
            Private Sub Fill_PortAssignedBySwitchAndSite_InsertUpdate( _
                ByVal displaySchema As DisplaySchemaData, _
                ByVal displayKey As String)
                displaySchema.SourceSchema = New View.PortAssignedBySwitchAndSite
                With New View.PortAssignedBySwitchAndSite
                        For Each item As Unique.Utilities.DBField In .ViewFields
                            ' Only the field whose PermName equals the record GUID key is hidden
                            ' and locked for existing records; every other view field is visible
                            ' and editable.
                            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, item, IIf(item.PermName = Unique.CoreBase.DataModelKey.Record.GUID, BaseDisplayCustomization.IsReadonly.ForExistingRecords, BaseDisplayCustomization.IsReadonly.Editable), .ViewName, IIf(item.PermName = Unique.CoreBase.DataModelKey.Record.GUID, BaseDisplayCustomization.Visibility.FalseValue, BaseDisplayCustomization.Visibility.TrueValue))
                        Next
                    ' The view's name, not a base table name, becomes the display table name.
                    displaySchema.DisplayTable.TableName = .ViewName
                End With
            End Sub

            ''' <summary>
            ''' Five-column list where every column is locked for existing records except Bad, so on
            ''' saved rows only that flag can be edited from this grid.
            ''' </summary>
            Private Sub Fill_PortAssignedBySwitchAndSite_List(ByVal displaySchema As DisplaySchemaData, _
                                                           ByVal displayKey As String)
                displaySchema.SourceSchema = New View.PortAssignedBySwitchAndSite
                With New View.PortAssignedBySwitchAndSite
                        ' GUID and PortGroupGUID are hidden; Port_Name, Card_Type and Bad are the
                        ' visible columns.
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(View.PortAssignedBySwitchAndSite.Fields.GUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, BaseDisplayCustomization.Visibility.FalseValue)
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(View.PortAssignedBySwitchAndSite.Fields.PortGroupGUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, BaseDisplayCustomization.Visibility.FalseValue)
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(View.PortAssignedBySwitchAndSite.Fields.Port_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(View.PortAssignedBySwitchAndSite.Fields.Card_Type), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                        ' Bad is the single Editable column in this layout.
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(View.PortAssignedBySwitchAndSite.Fields.Bad), BaseDisplayCustomization.IsReadonly.Editable, .ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                    displaySchema.DisplayTable.TableName = .ViewName
                End With
            End Sub

        End Class

        ''' <summary>
        ''' Display class for available ports; it exposes three keys, including a tree-list key that
        ''' is backed by a different view from the flat list.
        ''' </summary>
        Public Class PortAvailableBySwitchAndSite
            Inherits Interfaces.DisplayClassBase

            Friend Const ClassName As String = "PortAvailableBySwitchAndSite"
            Public Const InsertUpdate As String = "PortAvailableBySwitchAndSite.InsertUpdate"
            Public Const List As String = "PortAvailableBySwitchAndSite.List"
            ''' <summary>
            ''' Its suffix extends the List key's suffix, yet Select Case compares whole strings, so
            ''' "PortAvailableBySwitchAndSite.List.Tree" matches only ListTree and never List.
            ''' </summary>
            Public Const ListTree As String = "PortAvailableBySwitchAndSite.List.Tree"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

            ''' <summary>
            ''' Serves as both DisplayClassName and FriendlyName.
            ''' </summary>
            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return Keys.PortAvailableBySwitchAndSite.ClassName
                End Get
            End Property

            ''' <summary>
            ''' Delegates to the key dispatcher without extra work.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                Fill_PortAvailableBySwitchAndSite(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            Private Sub Fill_PortAvailableBySwitchAndSite(ByVal displaySchema As DisplaySchemaData, _
                                                         ByVal displayKey As String)
                ' Case order does not matter here because each key is compared as a complete
                ' string.
                Select Case displayKey
                    Case List
                        Fill_PortAvailableBySwitchAndSite_List(displaySchema, displayKey)
                    ' The tree key runs the filler over the PortAvailBySwitchAndSite_Unrsrv view
                    ' rather than PortAvailableBySwitchAndSite.
                    Case ListTree
                        Fill_PortAvailableBySwitchAndSite_ListTree(displaySchema, displayKey)
                    Case InsertUpdate
                        Fill_PortAvailableBySwitchAndSite_ListTree(displaySchema, displayKey)
                    Case Else
                        ' Any key other than the three constants raises the not-found exception
                        ' with that key.
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            Private Sub Fill_PortAvailableBySwitchAndSite_InsertUpdate( _
              ByVal displaySchema As DisplaySchemaData, _
              ByVal displayKey As String)
                displaySchema.SourceSchema = New View.PortAvailableBySwitchAndSite
                With New View.PortAvailableBySwitchAndSite
                        For Each item As Unique.Utilities.DBField In .ViewFields
                            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, item, IIf(item.PermName = Unique.CoreBase.DataModelKey.Record.GUID, BaseDisplayCustomization.IsReadonly.ForExistingRecords, BaseDisplayCustomization.IsReadonly.Editable), .ViewName, IIf(item.PermName = Unique.CoreBase.DataModelKey.Record.GUID, BaseDisplayCustomization.Visibility.FalseValue, BaseDisplayCustomization.Visibility.TrueValue))
                        Next
                    displaySchema.DisplayTable.TableName = .ViewName
                End With
            End Sub

            ''' <summary>
            ''' Tree layout with thirteen columns from the PortAvailBySwitchAndSite_Unrsrv view,
            ''' every one marked ForExistingRecords, so no column is editable once the record
            ''' exists.
            ''' </summary>
            Private Sub Fill_PortAvailableBySwitchAndSite_ListTree( _
                       ByVal displaySchema As DisplaySchemaData, _
                       ByVal displayKey As String)
                ' SourceSchema here is the PortAvailBySwitchAndSite_Unrsrv view, not the view this
                ' class is named after, so data for this key comes from that view.
                displaySchema.SourceSchema = New View.PortAvailBySwitchAndSite_Unrsrv
                With New View.PortAvailBySwitchAndSite_Unrsrv
                        ' GUID, PortGroupGUID and SwitchGUID are the hidden columns in this
                        ' layout; the other ten are shown.
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(View.PortAvailBySwitchAndSite_Unrsrv.Fields.GUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, BaseDisplayCustomization.Visibility.FalseValue)
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(View.PortAvailBySwitchAndSite_Unrsrv.Fields.PortGroupGUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, BaseDisplayCustomization.Visibility.FalseValue)
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(View.PortAvailBySwitchAndSite_Unrsrv.Fields.Port_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(View.PortAvailBySwitchAndSite_Unrsrv.Fields.Card_Type), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(View.PortAvailBySwitchAndSite_Unrsrv.Fields.Card_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(View.PortAvailBySwitchAndSite_Unrsrv.Fields.SwitchGUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, BaseDisplayCustomization.Visibility.FalseValue)
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(View.PortAvailBySwitchAndSite_Unrsrv.Fields.Start_Option), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(View.PortAvailBySwitchAndSite_Unrsrv.Fields.Bad), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(View.PortAvailBySwitchAndSite_Unrsrv.Fields.Notes), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(View.PortAvailBySwitchAndSite_Unrsrv.Fields.Multi_Mode_Service_Type), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(View.PortAvailBySwitchAndSite_Unrsrv.Fields.Reusable), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(View.PortAvailBySwitchAndSite_Unrsrv.Fields.Channel), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                        ' SiteGUID is visible in the tree layout, whereas the flat List layout
                        ' hides it.
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(View.PortAvailBySwitchAndSite_Unrsrv.Fields.SiteGUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                    displaySchema.DisplayTable.TableName = .ViewName
                End With
            End Sub


            ''' <summary>
            ''' Flat list of nine columns from the PortAvailableBySwitchAndSite view; only Bad is
            ''' Editable, and the identifiers plus Multi_Mode_Service_Type and Reusable are hidden,
            ''' leaving Port_Name, Card_Type and Bad on screen.
            ''' </summary>
            Private Sub Fill_PortAvailableBySwitchAndSite_List( _
                            ByVal displaySchema As DisplaySchemaData, _
                            ByVal displayKey As String)
                displaySchema.SourceSchema = New View.PortAvailableBySwitchAndSite
                With New View.PortAvailableBySwitchAndSite
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(View.PortAvailableBySwitchAndSite.Fields.GUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, BaseDisplayCustomization.Visibility.FalseValue)
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(View.PortAvailableBySwitchAndSite.Fields.PortGroupGUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, BaseDisplayCustomization.Visibility.FalseValue)
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(View.PortAvailableBySwitchAndSite.Fields.Port_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(View.PortAvailableBySwitchAndSite.Fields.SwitchGUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, BaseDisplayCustomization.Visibility.FalseValue)
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(View.PortAvailableBySwitchAndSite.Fields.Card_Type), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                        ' Bad is the single column that stays editable on saved rows in this list.
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(View.PortAvailableBySwitchAndSite.Fields.Bad), BaseDisplayCustomization.IsReadonly.Editable, .ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(View.PortAvailableBySwitchAndSite.Fields.SiteGUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, BaseDisplayCustomization.Visibility.FalseValue)
                        ' Multi_Mode_Service_Type and Reusable are registered but hidden, so they
                        ' remain in the display table without being shown in the grid.
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(View.PortAvailableBySwitchAndSite.Fields.Multi_Mode_Service_Type), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, BaseDisplayCustomization.Visibility.FalseValue)
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(View.PortAvailableBySwitchAndSite.Fields.Reusable), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, BaseDisplayCustomization.Visibility.FalseValue)
                    ' Names the display table after the view once all nine columns are in place.
                    displaySchema.DisplayTable.TableName = .ViewName
                End With
            End Sub


        End Class

        Partial Public Class PortAvailable
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Serves as both DisplayClassName and FriendlyName for this class.
            ''' </summary>
            Friend Const ClassName As String = "PortAvailable"
            ''' <summary>
            ''' The dispatcher below matches these two key strings literally.
            ''' </summary>
            Public Const InsertUpdate As String = "PortAvailable.InsertUpdate"
            Public Const List As String = "PortAvailable.List"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return Keys.PortAvailable.ClassName
                End Get
            End Property

            ''' <summary>
            ''' Delegates to the key dispatcher without extra work.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                Fill_PortAvailable(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            Private Sub Fill_PortAvailable( _
          ByVal displaySchema As DisplaySchemaData, _
          ByVal displayKey As String)
                ' "PortAvailable.InsertUpdate" and "PortAvailable.List" each run their own filler,
                ' and any other key raises the not-found exception.
                Select Case displayKey

                    Case InsertUpdate
                        Fill_PortAvailable_InsertUpdate(displaySchema, displayKey)

                    Case List
                        Fill_PortAvailable_List(displaySchema, displayKey)

                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

        End Class

#End Region 'Port management

    End Class

End Namespace
