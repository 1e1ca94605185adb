' Maps string display keys to the display item objects that build list and insert/update screens
' for bulk import, collect source, billing customer code and related entities, with one nested
' display class per entity. Each class publishes its keys as constants of the form
' ClassName.Suffix. Its GetDisplayItemClass picks the item by exact string match and hands any
' unknown key to the base DisplayClassBase. DisplayBasicMenuView works differently: it turns any
' unknown key into a generic list built from the schema of the table named after the key's last
' dot. Its nested DisplayList keeps the GUID column hidden, shows one readable field, sorts by
' that field and limits rows by site through any field related to the Site table.
Namespace Display
Partial Public Class Keys

    Partial Public Class BulkImportProjectStandardDirectoryDefault
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' This List key is the only string this class resolves itself; every other key, including
        ''' one built for another class, goes to the base lookup below.
        ''' </summary>
        Public Const List As String = "BulkImportProjectStandardDirectoryDefault.List"

        ''' <summary>
        ''' Each matching call returns a new DisplayList, so callers never share an item instance
        ''' between requests.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List
                    Return New DisplayList

            End Select

            ' Reached for any key the Select did not match, because the matched case returns
            ' before End Select.
            Return MyBase.GetDisplayItemClass(displayKey)
        End Function
    End Class

    Partial Public Class BulkImportCiscoPhone
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Prefix for this class's keys, also returned by DisplayClassName. The key constants
        ''' repeat this text literally instead of concatenating ClassName, so renaming the class
        ''' name means editing each constant as well.
        ''' </summary>
        Friend Const ClassName As String = "BulkImportCiscoPhone"
        ' FALL BACK KEYS
        Public Const List As String = "BulkImportCiscoPhone.List"
        Public Const InsertUpdate As String = "BulkImportCiscoPhone.InsertUpdate"

#Region " overrides "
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
        ''' Every key of this class gets the base class's default schema filling, and no
        ''' key-specific layout is done here. The same delegation appears in most classes in this
        ''' file.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub
        ''' <summary>
        ''' FriendlyName reuses DisplayClassName, so both read the same ClassName constant and
        ''' change together.
        ''' </summary>
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property
        ''' <summary>
        ''' Matching is on the whole key string, so a key must equal the constant exactly. Each hit
        ''' builds a new item, and any other key falls through to MyBase.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case BulkImportCiscoPhone.List
                    Return New DisplayList

                Case BulkImportCiscoPhone.InsertUpdate
                    Return New DisplayInsertUpdate
            End Select
            Return MyBase.GetDisplayItemClass(displayKey)
        End Function

#End Region


    End Class
    Partial Public Class BulkImportCALTETIX3CPhone
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Same ClassName.Suffix pattern as the class above; the List and InsertUpdate constants
        ''' below must keep this prefix for the keys to stay grouped by class.
        ''' </summary>
        Friend Const ClassName As String = "BulkImportCALTETIX3CPhone"
        ' FALL BACK KEYS
        Public Const List As String = "BulkImportCALTETIX3CPhone.List"
        Public Const InsertUpdate As String = "BulkImportCALTETIX3CPhone.InsertUpdate"

#Region " overrides "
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
        ''' Two keys map to two item types, and unmatched keys go to the base lookup.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case BulkImportCALTETIX3CPhone.List
                    Return New DisplayList

                Case BulkImportCALTETIX3CPhone.InsertUpdate
                    Return New DisplayInsertUpdate
            End Select
            Return MyBase.GetDisplayItemClass(displayKey)
        End Function

#End Region


    End Class
    Partial Public Class BulkImportProjectStandardSetDefault
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Only a List key is defined for this class. An InsertUpdate-style key such as
        ''' BulkImportProjectStandardSetDefault.InsertUpdate therefore reaches the base lookup
        ''' rather than a local item.
        ''' </summary>
        Friend Const ClassName As String = "BulkImportProjectStandardSetDefault"
        ' FALL BACK KEYS
        Public Const List As String = "BulkImportProjectStandardSetDefault.List"

#Region " overrides "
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
        ''' A single case; the Select exists only to route List to a new DisplayList before falling
        ''' back to MyBase.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case BulkImportProjectStandardSetDefault.List
                    Return New DisplayList

            End Select
            Return MyBase.GetDisplayItemClass(displayKey)
        End Function

#End Region


    End Class
    Partial Public Class AliFileTransfer
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Keys of this class are matched against ListLogs and InsertUpdate below.
        ''' </summary>
        Friend Const ClassName As String = "AliFileTransfer"
        ' FALL BACK KEYS
        Public Const ListLogs As String = "AliFileTransfer.List"
        Public Const InsertUpdate As String = "AliFileTransfer.InsertUpdate"

#Region " overrides "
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
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                ' The ListLogs constant holds the text AliFileTransfer.List. A caller passing the
                ' usual List-style key for this class therefore gets a DisplayListLogs item, not a
                ' DisplayList.
                Case AliFileTransfer.ListLogs
                    Return New DisplayListLogs

                Case AliFileTransfer.InsertUpdate
                    Return New DisplayInsertUpdate
            End Select
            Return MyBase.GetDisplayItemClass(displayKey)
        End Function

#End Region


    End Class
    Partial Public Class AvayaPhone
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Another entity following the ClassName.Suffix key pattern with List and InsertUpdate
        ''' keys.
        ''' </summary>
        Friend Const ClassName As String = "AvayaPhone"
        ' FALL BACK KEYS
        Public Const List As String = "AvayaPhone.List"
        Public Const InsertUpdate As String = "AvayaPhone.InsertUpdate"

#Region " overrides "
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
        ''' List gives a new DisplayList and InsertUpdate a new DisplayInsertUpdate; other keys use
        ''' the base lookup.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case AvayaPhone.List
                    Return New DisplayList

                Case AvayaPhone.InsertUpdate
                    Return New DisplayInsertUpdate
            End Select
            Return MyBase.GetDisplayItemClass(displayKey)
        End Function

#End Region


    End Class
    Partial Public Class AvayaRegistration
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Keys below share this prefix; DisplayClassName and FriendlyName both return it.
        ''' </summary>
        Friend Const ClassName As String = "AvayaRegistration"
        ' FALL BACK KEYS
        Public Const List As String = "AvayaRegistration.List"
        Public Const InsertUpdate As String = "AvayaRegistration.InsertUpdate"

#Region " overrides "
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
        ''' Same two-key routing as the class above, with the base lookup as fallback.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case AvayaRegistration.List
                    Return New DisplayList

                Case AvayaRegistration.InsertUpdate
                    Return New DisplayInsertUpdate
            End Select
            Return MyBase.GetDisplayItemClass(displayKey)
        End Function

#End Region


    End Class
    Partial Public Class DisplayBasicMenuView
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Also the prefix for generated keys. GetDisplayKey builds keys of the form
        ''' ClassName.TableName, and the Case Else branch of GetDisplayItemClass reads the table
        ''' name back out of them.
        ''' </summary>
        Friend Const ClassName As String = "DisplayBasicMenuView"

        ''' <summary>
        ''' These three fixed keys are checked before the generated-key fallback. ListDirectory's
        ''' text ends in DirectorySimpleList rather than ListDirectory. A table whose name equals
        ''' one of the three suffixes produces a generated key identical to the constant, so it is
        ''' routed to the fixed item instead of a schema-driven list.
        ''' </summary>
        Public Const ListSetDevice As String = "DisplayBasicMenuView.ListSetDevice"
        Public Const ListCiscoPhone As String = "DisplayBasicMenuView.ListCiscoPhone"
        Public Const ListDirectory As String = "DisplayBasicMenuView.DirectorySimpleList"

        ''' <summary>
        ''' Builds the key for a data definition from its TableOrViewName. Sch is dereferenced
        ''' directly, so it must not be Nothing.
        ''' </summary>
        Public Shared Function GetDisplayKey(ByVal sch As Unique.Utilities.IClsDataDefinition) As String
            Return GetDisplayKey(sch.TableOrViewName)
        End Function
        ''' <summary>
        ''' Example: tableOrViewName Site gives DisplayBasicMenuView.Site, which GetDisplayItemClass
        ''' later splits back to Site.
        ''' </summary>
        Public Shared Function GetDisplayKey(tableOrViewName As String) As String
            Return ClassName & "." & tableOrViewName
        End Function

#Region " overrides "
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
        ''' All keys, including generated ones, get the base default schema filling.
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
        ''' Unlike the other classes in this file, no branch reaches MyBase.GetDisplayItemClass.
        ''' Every key that does not match a fixed constant is treated as a generated key.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                ' The Cisco phone list key is the only one that yields DisplayListCiscoPhone.
                Case DisplayBasicMenuView.ListCiscoPhone
                    Return New DisplayListCiscoPhone

                ' The set-device key and the directory key both yield the same DisplaySetDevice
                ' item.
                Case DisplayBasicMenuView.ListSetDevice,
                     DisplayBasicMenuView.ListDirectory
                    Return New DisplaySetDevice

                Case Else

                    ' Only the text after the last dot is used. Example: DisplayBasicMenuView.Site
                    ' splits into two parts, UBound is 1, and entityName is Site. A key with no
                    ' dot uses the whole key, and a table name that itself contains a dot loses
                    ' everything before its last dot.
                    Dim arEntityParts() As String = displayKey.Split("."c)
                    Dim entityName As String = arEntityParts(UBound(arEntityParts))
                    ' The DisplayBasicMenuView prefix is never checked. Any dotted key ending in a
                    ' known entity name therefore yields a list for that entity.
                    Dim sch = Schema.Utility.GetDataDefinition(entityName)

                    ' The new item keeps the schema, and its DisplayKey rebuilds
                    ' ClassName.TableOrViewName from it, so a key produced by GetDisplayKey
                    ' round-trips to the same entity.
                    Return New DisplayList(sch)
            End Select
        End Function
#End Region

#Region " Classes "
        ''' <summary>
        ''' Generic list display driven only by a data definition. It includes a hidden GUID
        ''' reference column and one readable field, excludes every other field, and sorts by the
        ''' readable field.
        ''' </summary>
        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase

            ''' <summary>
            ''' Set once by the constructor and never reassigned. GetSchema, DisplayKey, Fill and
            ''' the two field-name helpers all read it, so a Nothing schema fails on first use
            ''' rather than at construction.
            ''' </summary>
            Private SchemaRef As Unique.Utilities.IClsDataDefinition
            Public Sub New(sch As Unique.Utilities.IClsDataDefinition)
                SchemaRef = sch
            End Sub
            Public Overrides ReadOnly Property GetSchema() As Unique.Utilities.IClsDataDefinition
                Get
                    Return SchemaRef
                End Get
            End Property
            ''' <summary>
            ''' Recomputed on each read from the stored schema, so it always agrees with GetSchema.
            ''' </summary>
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return GetDisplayKey(SchemaRef)
                End Get
            End Property
            ''' <summary>
            ''' Field choice runs first. GetReferenceFieldName throws if there is no GUID field
            ''' before GetDisplayFieldName is even tried. Dictionary.Add throws ArgumentException if
            ''' both helpers return the same name.
            ''' </summary>
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Dim customListFields As New Dictionary(Of String, CustomListFieldOptions)
                customListFields.Add(GetReferenceFieldName, CustomListFieldOptions.NewHiddenReadOnlyForExisting)
                customListFields.Add(GetDisplayFieldName, CustomListFieldOptions.NewReadOnlyForExisting)

                ' exclude everything, except key fields will be included as hidden and disabled
                Fill_CustomList(displaySchema, displayKey, CustomListFieldOptions.NewExcluded, customListFields)

                ' limit by site
                For Each dbf In SchemaRef.DataFields
                    ' Fields with no relationship are skipped, because RelatedTable would
                    ' otherwise be read through Nothing.
                    If dbf.Relationship Is Nothing Then
                        Continue For
                    End If
                    ' Each field related to the Site table gets its own SetLimitBySite call, so a
                    ' schema with two such fields limits by both.
                    If dbf.Relationship.RelatedTable = "Site" Then
                        displaySchema.SetLimitBySite(dbf, True, False)
                    End If
                Next
            End Sub
            ''' <summary>
            ''' The reference column name is fixed as GUID. A schema lacking that field cannot get
            ''' this display, and the exception names the table so the failing entity can be found.
            ''' </summary>
            Private Function GetReferenceFieldName() As String
                Dim field As String = "GUID"
                If Not SchemaRef.DataFields.Contains(field) Then
                    Throw New ApplicationException("Unable to create basic display for " & SchemaRef.TableOrViewName)
                End If
                Return field
            End Function
            ''' <summary>
            ''' Prefers a column from a unique constraint and falls back to field order. Example:
            ''' with fields GUID (Guid), Name (String) under a unique constraint and Notes (String),
            ''' the constraint pass returns Name. Without a constraint provider, the fallback
            ''' returns the first non-Guid field in DataFields order.
            ''' </summary>
            Private Function GetDisplayFieldName() As String
                ' Only schemas that also implement IClsDatabaseSchema can supply constraints;
                ' other schemas go straight to the field scan.
                Dim constraintProvider = TryCast(SchemaRef, Schema.IClsDatabaseSchema)
                If constraintProvider IsNot Nothing Then
                    ' Constraints are created on a throwaway DataSet holding a table built from
                    ' the schema. Nothing is cached, so this work repeats on every call.
                    Dim ds = New DataSet
                    Dim dt = Schema.Helpers.Utility.GetDataTableFromSchema(SchemaRef, False, False)
                    ds.Tables.Add(dt)
                    constraintProvider.CreateTableConstraints(ds)
                    ' Returns the first non-Guid column of the first constraint that has one. A
                    ' constraint made only of Guid columns, such as one on GUID alone, is passed
                    ' over.
                    For Each uc As UniqueConstraint In dt.Constraints
                        For Each c In uc.Columns
                            If c.DataType Is GetType(Guid) Then
                                ' This Continue For applies to the inner column loop, so the next
                                ' column of the same constraint is tried.
                                Continue For
                            End If
                            Return c.ColumnName
                        Next
                    Next
                End If
                ' Reached when there is no provider or no constraint has a non-Guid column.
                ' Returns NameInView of the first non-Guid field.
                For Each dbf In SchemaRef.DataFields
                    If dbf.DataType IsNot GetType(Guid) Then
                        Return dbf.NameInView
                    End If
                Next
                ' Only reached when every data field is Guid-typed or the schema has no data
                ' fields.
                Throw New ApplicationException("No non-reference field found for " & SchemaRef.TableOrViewName & ".  Unable to create basic display.")
            End Function

#Region "Properties"
            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return String.Empty
                End Get
            End Property
            ''' <summary>
            ''' Calls GetDisplayFieldName on each read, repeating the DataSet and constraint work,
            ''' and can throw the same ApplicationException. The result is a one-element array
            ''' holding the display field.
            ''' </summary>
            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Dim displayField = GetDisplayFieldName()
                    Return {displayField}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return True
                End Get
            End Property

#End Region
        End Class
#End Region
    End Class
    Partial Public Class BulkChangeProject
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Key prefix for the bulk change project entity.
        ''' </summary>
        Friend Const ClassName As String = "BulkChangeProject"
        ' FALL BACK KEYS
        Public Const List As String = "BulkChangeProject.List"
        Public Const InsertUpdate As String = "BulkChangeProject.InsertUpdate"

#Region " overrides "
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
        ''' Builds a fresh one-entry list on each call, so callers may change it without affecting
        ''' later calls. The entry is the name Fn gives for the Properties field of a new
        ''' Schema.BulkChangeProject instance.
        ''' </summary>
        Protected Shared Function GetExcludeFields() As List(Of String)
            Dim lstExcludeFields As New List(Of String)
            Dim bc As New Schema.BulkChangeProject
            lstExcludeFields.Add(bc.Fn(Schema.BulkChangeProject.Fields.Properties, False))
            Return lstExcludeFields
        End Function

        ''' <summary>
        ''' List and InsertUpdate resolve locally, and anything else goes to the base lookup.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case BulkChangeProject.List
                    Return New DisplayList

                Case BulkChangeProject.InsertUpdate
                    Return New DisplayInsertUpdate
            End Select
            Return MyBase.GetDisplayItemClass(displayKey)
        End Function

#End Region


    End Class
    Partial Public Class BulkImportProject
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Three keys share this prefix, one of them nested under InsertUpdate.
        ''' </summary>
        Friend Const ClassName As String = "BulkImportProject"
        ' FALL BACK KEYS
        Public Const List As String = "BulkImportProject.List"
        Public Const InsertUpdate As String = "BulkImportProject.InsertUpdate"
        ''' <summary>
        ''' SelectForWorkOrder extends the InsertUpdate text with a further suffix. Because Select
        ''' Case compares whole strings, it still gets its own DisplaySelectForWorkOrder item rather
        ''' than DisplayInsertUpdate.
        ''' </summary>
        Public Const SelectForWorkOrder As String = "BulkImportProject.InsertUpdate.ForWorkOrder"

#Region " overrides "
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
        ''' Three-way routing, and the order of the cases does not matter since the keys are
        ''' distinct strings.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case BulkImportProject.List
                    Return New DisplayList

                Case BulkImportProject.InsertUpdate
                    Return New DisplayInsertUpdate

                Case BulkImportProject.SelectForWorkOrder
                    Return New DisplaySelectForWorkOrder

            End Select

            Return MyBase.GetDisplayItemClass(displayKey)
        End Function

#End Region


    End Class
    Partial Public Class BulkImportFile
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Key prefix for the bulk import file entity.
        ''' </summary>
        Friend Const ClassName As String = "BulkImportFile"
        ' FALL BACK KEYS
        Public Const List As String = "BulkImportFile.List"
        Public Const InsertUpdate As String = "BulkImportFile.InsertUpdate"

#Region " overrides "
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
        ''' Same List and InsertUpdate routing with the base fallback.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case BulkImportFile.List
                    Return New DisplayList

                Case BulkImportFile.InsertUpdate
                    Return New DisplayInsertUpdate
            End Select
            Return MyBase.GetDisplayItemClass(displayKey)
        End Function

#End Region


    End Class
    Partial Public Class CollectSource
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Key prefix for the collect source entity; its preference counterpart follows below.
        ''' </summary>
        Friend Const ClassName As String = "CollectSource"
        ' FALL BACK KEYS
        Public Const List As String = "CollectSource.List"
        Public Const InsertUpdate As String = "CollectSource.InsertUpdate"

#Region " overrides "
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
        ''' A key such as CollectSourcePreference.List does not match here, since only exact strings
        ''' with this class's prefix are recognised.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case CollectSource.List
                    Return New DisplayList

                Case CollectSource.InsertUpdate
                    Return New DisplayInsertUpdate
            End Select
            Return MyBase.GetDisplayItemClass(displayKey)
        End Function

#End Region


    End Class
    Partial Public Class CollectSourcePreference
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Separate class and key prefix from CollectSource, so its keys never collide with the
        ''' ones above.
        ''' </summary>
        Friend Const ClassName As String = "CollectSourcePreference"
        ' FALL BACK KEYS
        Public Const List As String = "CollectSourcePreference.List"
        Public Const InsertUpdate As String = "CollectSourcePreference.InsertUpdate"

#Region " overrides "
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
        ''' Routes the two preference keys; others fall back to the base.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case CollectSourcePreference.List
                    Return New DisplayList

                Case CollectSourcePreference.InsertUpdate
                    Return New DisplayInsertUpdate
            End Select
            Return MyBase.GetDisplayItemClass(displayKey)
        End Function

#End Region


    End Class
    Partial Public Class CollectLocation
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Key prefix for the collect location entity.
        ''' </summary>
        Friend Const ClassName As String = "CollectLocation"
        ' FALL BACK KEYS
        Public Const List As String = "CollectLocation.List"
        Public Const InsertUpdate As String = "CollectLocation.InsertUpdate"

#Region " overrides "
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
        ''' List and InsertUpdate each produce a new item; unknown keys use the base lookup.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case CollectLocation.List
                    Return New DisplayList

                Case CollectLocation.InsertUpdate
                    Return New DisplayInsertUpdate
            End Select
            Return MyBase.GetDisplayItemClass(displayKey)
        End Function

#End Region


    End Class
    Partial Public Class CollectLocationPreference
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Preference counterpart of CollectLocation, with its own key prefix.
        ''' </summary>
        Friend Const ClassName As String = "CollectLocationPreference"
        ' FALL BACK KEYS
        Public Const List As String = "CollectLocationPreference.List"
        Public Const InsertUpdate As String = "CollectLocationPreference.InsertUpdate"

#Region " overrides "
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
        ''' Same two-key routing as CollectLocation, kept separate by the distinct prefix.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case CollectLocationPreference.List
                    Return New DisplayList

                Case CollectLocationPreference.InsertUpdate
                    Return New DisplayInsertUpdate
            End Select
            Return MyBase.GetDisplayItemClass(displayKey)
        End Function

#End Region


    End Class
    Partial Public Class MatchSource
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Key prefix for the match source entity.
        ''' </summary>
        Friend Const ClassName As String = "MatchSource"
        ' FALL BACK KEYS
        Public Const List As String = "MatchSource.List"
        Public Const InsertUpdate As String = "MatchSource.InsertUpdate"

#Region " overrides "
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
        ''' Exact-match routing with the base lookup as fallback.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case MatchSource.List
                    Return New DisplayList

                Case MatchSource.InsertUpdate
                    Return New DisplayInsertUpdate
            End Select
            Return MyBase.GetDisplayItemClass(displayKey)
        End Function

#End Region


    End Class
    Partial Public Class BillingCustomerCode
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Key prefix for the billing customer code entity, shared by the two related-code classes
        ''' below only in spelling, not in matching.
        ''' </summary>
        Friend Const ClassName As String = "BillingCustomerCode"
        ' FALL BACK KEYS
        Public Const List As String = "BillingCustomerCode.List"
        Public Const InsertUpdate As String = "BillingCustomerCode.InsertUpdate"

#Region " overrides "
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
        ''' List and InsertUpdate resolve here; all other keys go to MyBase.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case BillingCustomerCode.List
                    Return New DisplayList

                Case BillingCustomerCode.InsertUpdate
                    Return New DisplayInsertUpdate
            End Select
            Return MyBase.GetDisplayItemClass(displayKey)
        End Function

#End Region


    End Class
    Partial Public Class CustomerCodeRelatedNumber
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Three keys share this prefix, one of them nested under List.
        ''' </summary>
        Friend Const ClassName As String = "CustomerCodeRelatedNumber"
        ' FALL BACK KEYS
        Public Const List As String = "CustomerCodeRelatedNumber.List"
        Public Const InsertUpdate As String = "CustomerCodeRelatedNumber.InsertUpdate"
        ''' <summary>
        ''' ListEditByNumber extends the List key text. Because it is matched as a whole string, it
        ''' gives DisplayListEditByNumber and never the plain DisplayList.
        ''' </summary>
        Public Const ListEditByNumber As String = "CustomerCodeRelatedNumber.List.EditByNumber"

#Region " overrides "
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
        ''' The three keys are distinct strings, so each case is reached only by its own constant.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case CustomerCodeRelatedNumber.List
                    Return New DisplayList

                Case CustomerCodeRelatedNumber.InsertUpdate
                    Return New DisplayInsertUpdate

                Case CustomerCodeRelatedNumber.ListEditByNumber
                    Return New DisplayListEditByNumber
            End Select
            Return MyBase.GetDisplayItemClass(displayKey)
        End Function

#End Region

    End Class
    Partial Public Class CustomerCodeRelatedAccount
        Inherits Interfaces.DisplayClassBase
        ''' <summary>
        ''' Key prefix for the related account entity; its List and InsertUpdate constants follow
        ''' the same ClassName.Suffix form.
        ''' </summary>
        Friend Const ClassName As String = "CustomerCodeRelatedAccount"
        ' FALL BACK KEYS
        Public Const List As String = "CustomerCodeRelatedAccount.List"
        Public Const InsertUpdate As String = "CustomerCodeRelatedAccount.InsertUpdate"

#Region " overrides "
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
        ''' As elsewhere, schema filling for every key is left to the base default.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property
#End Region


    End Class


End Class

End Namespace
