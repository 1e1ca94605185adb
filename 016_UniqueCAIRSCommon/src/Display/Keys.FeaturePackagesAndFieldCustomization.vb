' Builds display schemas for feature-key-map, feature-package, field-customization and
' custom-dropdown screens. Each display class maps a display key string to a fill routine. That
' routine sets displaySchema.SourceSchema, walks a table's DBFields or a view's ViewFields, and
' passes each field to Fill__SingleField with a read-only mode and a visibility. Most routines
' then set DisplayTable.TableName to the same table or view name they gave every field.
' SwitchFeatureManagement differs: it defers to FillDisplaySchemaDefault and instead maps its keys
' to display item classes. Unknown keys throw in FeaturePackages, FeaturePackageFeats,
' FieldCustomization and CustomDropdown, but are silently ignored in the two feature-key-map
' classes.
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema
Imports Unique.Meta.Collections
Imports Unique.Meta.Schema
Imports Unique.Utilities

Namespace Display

    Partial Public Class Keys

        Partial Public Class FeatureKeyMapFeatureIndex
            Inherits DisplayClassBase

            ''' <summary>
            ''' Sets SourceSchema to the FeatureKeyMapFeatIndex table schema before dispatching. The
            ''' list routine then replaces it with the FkmFeatures view, while the Select and
            ''' InsertUpdate routines keep it. A key matching none of the three cases adds no fields
            ''' and raises nothing, leaving only SourceSchema set.
            ''' </summary>
            Private Sub Fill_FeatureKeyMapFeatIndex(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                displaySchema.SourceSchema = New Unique.CAIRS.Common.Schema.FeatureKeyMapFeatIndex()

                Select Case displayKey
                    Case List
                        Fill_FeatureKeyMapFeatIndex_ListKeys(displaySchema, displayKey)
                    Case InsertUpdate
                        Fill_FeatureKeyMapFeatIndex_InsertUpdate(displaySchema, displayKey)
                    Case [Select]
                        Fill_FeatureKeyMapFeatIndex_Select(displaySchema, displayKey)

                End Select
            End Sub

            ''' <summary>
            ''' Every table field is visible and gets the ForExistingRecords read-only mode, so this
            ''' layout differs from InsertUpdate only in read-only handling and in showing the GUID.
            ''' </summary>
            Private Sub Fill_FeatureKeyMapFeatIndex_Select(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim sc As New Schema.FeatureKeyMapFeatIndex

                For Each f As DBField In sc.DBFields
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, f, BaseDisplayCustomization.IsReadonly.ForExistingRecords, sc.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                Next

                ' The display table takes the same table name that was passed to Fill__SingleField
                ' for each field.
                displaySchema.DisplayTable.TableName = sc.TableName
            End Sub

            ''' <summary>
            ''' Unlike the other two layouts of this class, the list reads from the FkmFeatures
            ''' view. It therefore overwrites the table SourceSchema set by
            ''' Fill_FeatureKeyMapFeatIndex and uses the view's ViewFields and ViewName instead of
            ''' DBFields and TableName.
            ''' </summary>
            Private Sub Fill_FeatureKeyMapFeatIndex_ListKeys(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                displaySchema.SourceSchema = New Schema.View.FkmFeatures()

                Dim dbfi As New Schema.View.FkmFeatures

                For Each f As DBField In dbfi.ViewFields
                    ' Fields are matched on PermName. The matched identifiers and descriptive
                    ' columns are hidden and read-only for existing records, and every other view
                    ' column is visible and editable. The extra literal comparison also matches a
                    ' field whose PermName is exactly "Manufacturer_Feature_Name", whatever Fn
                    ' returns for that enum member.
                    If f.PermName = dbfi.Fn(Schema.View.FkmFeatures.Fields.GUID) OrElse _
                       f.PermName = dbfi.Fn(Schema.View.FkmFeatures.Fields.FkmGUID) OrElse _
                       f.PermName = dbfi.Fn(Schema.View.FkmFeatures.Fields.Switch_Type) OrElse _
                       f.PermName = dbfi.Fn(Schema.View.FkmFeatures.Fields.Feature_Name) OrElse _
                       f.PermName = dbfi.Fn(Schema.View.FkmFeatures.Fields.Manufacturer_Feature_Name) OrElse _
                       f.PermName = "Manufacturer_Feature_Name" OrElse _
                       f.PermName = dbfi.Fn(Schema.View.FkmFeatures.Fields.Category) Then
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, f, BaseDisplayCustomization.IsReadonly.ForExistingRecords, dbfi.ViewName, BaseDisplayCustomization.Visibility.FalseValue)
                    Else
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, f, BaseDisplayCustomization.IsReadonly.Editable, dbfi.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                    End If
                Next

                displaySchema.DisplayTable.TableName = dbfi.ViewName
            End Sub

            ''' <summary>
            ''' All fields are editable. Only a field whose PermName equals "GUID" is hidden,
            ''' because FillVisibleBooleanToEnum receives False for it and True for every other
            ''' field. For example, PermName "GUID" gives False and a hidden field, and any other
            ''' name gives True and a visible one.
            ''' </summary>
            Private Sub Fill_FeatureKeyMapFeatIndex_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim sc As New Schema.FeatureKeyMapFeatIndex

                For Each f As DBField In sc.DBFields
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, f, BaseDisplayCustomization.IsReadonly.Editable, sc.TableName, FillVisibleBooleanToEnum(f.PermName <> "GUID"))
                Next

                displaySchema.DisplayTable.TableName = sc.TableName
            End Sub

        End Class

        ''' <summary>
        ''' Display class for the FeatureKeyMapFeaturesDetailed view; its List and InsertUpdate keys
        ''' produce the same field layout.
        ''' </summary>
        Public Class FeatureKeyMapFeaturesDetailed
            Inherits DisplayClassBase

            ''' <summary>
            ''' DisplayClassName and FriendlyName both return ClassName. The key constants are the
            ''' exact strings FillDisplaySchema dispatches on, so changing a value stops callers
            ''' that pass the old string from matching any case.
            ''' </summary>
            Friend Const ClassName As String = "FeatureKeyMapFeaturesDetailed"
            Public Const List As String = "FeatureKeyMapFeaturesDetailed.List"
            Public Const InsertUpdate As String = "FeatureKeyMapFeaturesDetailed.InsertUpdate"

            Public Overrides ReadOnly Property Description As String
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
                Fill_FeatureKeyMapFeaturesDetailed(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return Me.DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Both keys share one layout. Any other key leaves SourceSchema set to the view but
            ''' adds no fields and does not throw.
            ''' </summary>
            Private Sub Fill_FeatureKeyMapFeaturesDetailed(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                displaySchema.SourceSchema = New Schema.View.FeatureKeyMapFeaturesDetailed()

                Select Case displayKey
                    Case List, InsertUpdate
                        Fill_FeatureKeyMapFeaturesDetailed_List(displaySchema, displayKey)
                End Select

            End Sub

            ''' <summary>
            ''' Matching here uses NameInView rather than PermName, and the tests run in order. The
            ''' six fields in the first test are hidden but editable, and FeaureCodeGUID is visible.
            ''' Every remaining field is visible unless its view name contains "GUID".
            ''' </summary>
            Private Sub Fill_FeatureKeyMapFeaturesDetailed_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim sc As New Schema.View.FeatureKeyMapFeaturesDetailed()

                For Each f As DBField In sc.ViewFields
                    If f.NameInView = sc.Fn(Schema.View.FeatureKeyMapFeaturesDetailed.Fields.Category) OrElse _
                       f.NameInView = sc.Fn(Schema.View.FeatureKeyMapFeaturesDetailed.Fields.Switch_Type) OrElse _
                       f.NameInView = sc.Fn(Schema.View.FeatureKeyMapFeaturesDetailed.Fields.Add_Feature_Code) OrElse _
                       f.NameInView = sc.Fn(Schema.View.FeatureKeyMapFeaturesDetailed.Fields.Delete_Feature_Code) OrElse _
                       f.NameInView = sc.Fn(Schema.View.FeatureKeyMapFeaturesDetailed.Fields.Feature_Name) OrElse _
                       f.NameInView = sc.Fn(Schema.View.FeatureKeyMapFeaturesDetailed.Fields.Manufacturer_Feature_Name) Then
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, f, BaseDisplayCustomization.IsReadonly.Editable, sc.ViewName, BaseDisplayCustomization.Visibility.FalseValue)
                    ElseIf f.NameInView = sc.Fn(Schema.View.FeatureKeyMapFeaturesDetailed.Fields.FeaureCodeGUID) Then
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, f, BaseDisplayCustomization.IsReadonly.Editable, sc.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                    Else
                        ' String.Contains is an ordinal, case-sensitive search. A view name ending
                        ' in "GUID" gives False and is hidden, while one ending in "Guid" gives
                        ' True and stays visible. Every field in this layout is editable.
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, f, BaseDisplayCustomization.IsReadonly.Editable, sc.ViewName, FillVisibleBooleanToEnum(Not f.NameInView.Contains("GUID")))
                    End If
                Next

                displaySchema.DisplayTable.TableName = sc.ViewName
            End Sub

        End Class

        Partial Public Class SwitchFeatureManagement
            Inherits DisplayClassBase

            ''' <summary>
            ''' ClassName backs DisplayClassName and FriendlyName. List and ListBySwitchType are
            ''' distinct key strings that GetDisplayItemClass resolves to the same display item
            ''' class.
            ''' </summary>
            Friend Const ClassName As String = "SwitchFeatureManagement"
            Public Const List As String = "SwitchFeatureManagement.List"
            Public Const InsertUpdate As String = "SwitchFeatureManagement.InsertUpdate"
            Public Const ListBySwitchType As String = "SwitchFeatureManagement.List.BySwitchType"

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
            ''' Fields come from the base class's FillDisplaySchemaDefault rather than from a
            ''' per-key routine in this class.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return Me.DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' List and ListBySwitchType both resolve to DisplayListBySwitchType, and InsertUpdate
            ''' resolves to DisplayInsertUpdate. Each call returns a new instance, and any other key
            ''' falls through to the base implementation.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New Keys.SwitchFeatureManagement.DisplayListBySwitchType
                    Case InsertUpdate
                        Return New Keys.SwitchFeatureManagement.DisplayInsertUpdate
                    Case ListBySwitchType
                        Return New Keys.SwitchFeatureManagement.DisplayListBySwitchType
                End Select

                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class FeaturePackages
            Inherits DisplayClassBase

            Friend Const ClassName As String = "FeaturePackages"
            Public Const List As String = "FeaturePackages.List"
            Public Const [Select] As String = "FeaturePackages.Select"
            Public Const InsertUpdate As String = "FeaturePackages.InsertUpdate"

            Public Overrides ReadOnly Property Description As String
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
                Fill_FeaturePackage(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return Me.DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' InsertUpdate and Select share one layout, and List has its own. Any other key throws
            ''' through ThrowDisplayItemClassNotFoundException. Because each fill routine assigns
            ''' SourceSchema itself, a thrown key leaves SourceSchema as it was.
            ''' </summary>
            Private Sub Fill_FeaturePackage(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Select Case displayKey
                    Case InsertUpdate, [Select]
                        Fill_FeaturePackage_InsertUpdate(displaySchema, displayKey)

                    Case List
                        Fill_FeaturePackage_List(displaySchema, displayKey)

                    Case Else
                        Me.ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' The list hides only the field equal to Fn(Fields.Guid) and shows the rest. Read-only
            ''' is decided separately by comparing PermName with the literal "GUID", so the hide
            ''' test and the read-only test agree only when Fn(Fields.Guid) returns "GUID". For
            ''' example, a field with PermName "GUID" passes True to FillReadOnlyBooleanToEnum, and
            ''' every other field passes False.
            ''' </summary>
            Private Sub Fill_FeaturePackage_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                displaySchema.SourceSchema = New Schema.FeaturePackages()

                Dim sc As New Schema.FeaturePackages()

                For Each f As DBField In sc.DBFields
                    If f.PermName = sc.Fn(Schema.FeaturePackages.Fields.Guid) Then
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, f, FillReadOnlyBooleanToEnum(f.PermName = "GUID"), sc.TableName, BaseDisplayCustomization.Visibility.FalseValue)
                    Else
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, f, FillReadOnlyBooleanToEnum(f.PermName = "GUID"), sc.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                    End If
                Next

                displaySchema.DisplayTable.TableName = sc.TableName
            End Sub

            ''' <summary>
            ''' Uses the same read-only rule as the list, but no field is hidden, so the GUID column
            ''' is shown for both the InsertUpdate and Select keys.
            ''' </summary>
            Private Sub Fill_FeaturePackage_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                displaySchema.SourceSchema = New Schema.FeaturePackages()

                Dim sc As New Schema.FeaturePackages()

                For Each f As DBField In sc.DBFields
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, f, FillReadOnlyBooleanToEnum(f.PermName = "GUID"), sc.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                Next

                displaySchema.DisplayTable.TableName = sc.TableName
            End Sub

        End Class

        Partial Public Class FeaturePackageFeats
            Inherits DisplayClassBase

            Friend Const ClassName As String = "FeaturePackageFeats"
            Public Const [Select] As String = "FeaturePackageFeats.Select"
            Public Const InsertUpdate As String = "FeaturePackageFeats.InsertUpdate"

            Public Overrides ReadOnly Property Description As String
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
                Fill_FeaturePackageFeats(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return Me.DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Both keys share the view-based layout; any other key throws without touching
            ''' SourceSchema.
            ''' </summary>
            Private Sub Fill_FeaturePackageFeats(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Select Case displayKey
                    Case InsertUpdate, [Select]
                        Fill_FeaturePackageFeats_Select(displaySchema, displayKey)

                    Case Else
                        Me.ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' Fields come from the FeatPkgFeatures view. The row GUID and the FeaturePkgGuid
            ''' column are hidden, and every field, hidden or not, is editable.
            ''' </summary>
            Private Sub Fill_FeaturePackageFeats_Select(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                displaySchema.SourceSchema = New Schema.View.FeatPkgFeatures()

                Dim sc As New Schema.View.FeatPkgFeatures()

                For Each f As DBField In sc.ViewFields
                    If f.PermName = sc.Fn(Schema.View.FeatPkgFeatures.Fields.GUID) OrElse _
                       f.PermName = sc.Fn(Schema.View.FeatPkgFeatures.Fields.FeaturePkgGuid) Then
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, f, BaseDisplayCustomization.IsReadonly.Editable, sc.ViewName, BaseDisplayCustomization.Visibility.FalseValue)
                    Else
                        ' This overload takes no visibility argument, so these fields get whatever
                        ' visibility Fill__SingleField applies by default.
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, f, BaseDisplayCustomization.IsReadonly.Editable, sc.ViewName)
                    End If
                Next

                displaySchema.DisplayTable.TableName = sc.ViewName
            End Sub

        End Class

        Partial Public Class FieldCustomization
            Inherits DisplayClassBase

            Friend Const ClassName As String = "FieldCustomization"
            Public Const InsertUpdate As String = "FieldCustomization.InsertUpdate"

            Public Overrides ReadOnly Property Description As String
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
                Fill_FieldCustomization(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return Me.DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' SourceSchema is assigned before the key check, so an unknown key throws with
            ''' SourceSchema already set to the FieldCustomization schema.
            ''' </summary>
            Private Sub Fill_FieldCustomization(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                displaySchema.SourceSchema = New Schema.FieldCustomization()

                Select Case displayKey
                    Case InsertUpdate
                        Fill_FieldCustomization_InsertUpdate(displaySchema, displayKey)
                    Case Else
                        Me.ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' isReadOnly is declared outside the loop, but every branch, including Case Else,
            ''' assigns it, so no value carries from one field to the next. isVisible is declared
            ''' inside the loop and reset to TrueValue for each field, so only the GUID and
            ''' Table_Name fields end up hidden.
            ''' </summary>
            Private Sub Fill_FieldCustomization_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim cdf As New Schema.FieldCustomization

                Dim isReadOnly As BaseDisplayCustomization.IsReadonly

                For Each dbf As DBField In cdf.DBFields
                    Dim isVisible As BaseDisplayCustomization.Visibility = BaseDisplayCustomization.Visibility.TrueValue

                    ' Select Case compares NameInView with each Fn result in order and takes the
                    ' first match. Fields not listed fall to Case Else and become read-only for
                    ' existing records.
                    Select Case dbf.NameInView
                        Case cdf.Fn(Schema.FieldCustomization.Fields.GUID)
                            isReadOnly = BaseDisplayCustomization.IsReadonly.ForExistingRecords
                            isVisible = BaseDisplayCustomization.Visibility.FalseValue
                        Case cdf.Fn(Schema.FieldCustomization.Fields.Table_Name)
                            isReadOnly = BaseDisplayCustomization.IsReadonly.ForExistingRecords
                            isVisible = BaseDisplayCustomization.Visibility.FalseValue
                        Case cdf.Fn(Schema.FieldCustomization.Fields.Custom_Field_Help)
                            isReadOnly = BaseDisplayCustomization.IsReadonly.Editable
                        Case cdf.Fn(Schema.FieldCustomization.Fields.Custom_Field_Name)
                            isReadOnly = BaseDisplayCustomization.IsReadonly.Editable
                        Case cdf.Fn(Schema.FieldCustomization.Fields.Mask)
                            isReadOnly = BaseDisplayCustomization.IsReadonly.Editable
                        Case cdf.Fn(Schema.FieldCustomization.Fields.Is_Drop_Down)
                            isReadOnly = BaseDisplayCustomization.IsReadonly.Editable
                        Case cdf.Fn(Schema.FieldCustomization.Fields.Required_By_Admin)
                            isReadOnly = BaseDisplayCustomization.IsReadonly.Editable
                        ' Required_By_System is read-only once a record exists, while
                        ' Required_By_Admin just above stays editable.
                        Case cdf.Fn(Schema.FieldCustomization.Fields.Required_By_System)
                            isReadOnly = BaseDisplayCustomization.IsReadonly.ForExistingRecords
                        Case cdf.Fn(Schema.FieldCustomization.Fields.Maximum_Length)
                            isReadOnly = BaseDisplayCustomization.IsReadonly.Editable
                        Case cdf.Fn(Schema.FieldCustomization.Fields.Minimum_Length)
                            ' Setting TrueValue here repeats the per-iteration default, so
                            ' Minimum_Length behaves like the other editable fields.
                            isVisible = BaseDisplayCustomization.Visibility.TrueValue
                            isReadOnly = BaseDisplayCustomization.IsReadonly.Editable
                        Case cdf.Fn(Schema.FieldCustomization.Fields.Visible_In_SP)
                            isReadOnly = BaseDisplayCustomization.IsReadonly.Editable
                        Case Else
                            isReadOnly = BaseDisplayCustomization.IsReadonly.ForExistingRecords
                    End Select

                    Fill__SingleField(displaySchema.DisplayTable, displayKey, dbf, isReadOnly, cdf.TableName, isVisible)
                Next
            End Sub

        End Class

        Partial Public Class CustomDropdown
            Inherits DisplayClassBase

            Friend Const ClassName As String = "CustomDropdown"
            Public Const List As String = "CustomDropdown.List"

            Public Overrides ReadOnly Property Description As String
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
                Fill_CustomDropdown(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return Me.DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' The SourceSchema set here is replaced by Fill_CustomDropdown_List with the instance
            ''' it enumerates. An unknown key throws after this assignment, so SourceSchema is
            ''' already set when the exception is raised.
            ''' </summary>
            Private Sub Fill_CustomDropdown(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                displaySchema.SourceSchema = New CustomDropdownFieldValues()

                Select Case displayKey
                    Case List
                        Fill_CustomDropdown_List(displaySchema, displayKey)
                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' Value, Notes and Sort are visible and editable. GUID is hidden and read-only for
            ''' existing records, and any other field is hidden yet editable. Both locals are
            ''' assigned in every branch, including Case Else, so each field gets only its own
            ''' settings.
            ''' </summary>
            Private Sub Fill_CustomDropdown_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim cddd As New CustomDropdownFieldValues()

                ' One instance serves as SourceSchema, as the source of the enumerated DBFields,
                ' and as the source of the table name, so all three refer to the same schema
                ' object.
                displaySchema.SourceSchema = cddd

                Dim visibility As BaseDisplayCustomization.Visibility
                Dim [readonly] As BaseDisplayCustomization.IsReadonly

                For Each dbf As DBField In cddd.DBFields
                    Select Case dbf.NameInView
                        Case cddd.Fn(CustomDropdownFieldValues.Fields.Value)
                            [readonly] = BaseDisplayCustomization.IsReadonly.Editable
                            visibility = BaseDisplayCustomization.Visibility.TrueValue
                        Case cddd.Fn(CustomDropdownFieldValues.Fields.Notes)
                            [readonly] = BaseDisplayCustomization.IsReadonly.Editable
                            visibility = BaseDisplayCustomization.Visibility.TrueValue
                        Case cddd.Fn(CustomDropdownFieldValues.Fields.Sort)
                            [readonly] = BaseDisplayCustomization.IsReadonly.Editable
                            visibility = BaseDisplayCustomization.Visibility.TrueValue
                        Case cddd.Fn(CustomDropdownFieldValues.Fields.GUID)
                            [readonly] = BaseDisplayCustomization.IsReadonly.ForExistingRecords
                            visibility = BaseDisplayCustomization.Visibility.FalseValue
                        Case Else
                            [readonly] = BaseDisplayCustomization.IsReadonly.Editable
                            visibility = BaseDisplayCustomization.Visibility.FalseValue
                    End Select

                    Fill__SingleField(displaySchema.DisplayTable, displayKey, dbf, [readonly], cddd.TableName, visibility)
                Next

                displaySchema.DisplayTable.TableName = cddd.TableName
            End Sub

        End Class

    End Class

End Namespace
