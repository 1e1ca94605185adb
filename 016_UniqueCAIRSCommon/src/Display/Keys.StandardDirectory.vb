' Declares four displays for standard directories, and each is bound to its own view. The edit
' form over StandardDirectorySingleRecord uses Fill_CustomList with a one-entry map of options for
' individual fields. It is also the only display here that sets IncludeNullSiteInLimit. The plain
' list over StandardDirectoryList has no parent and sorts by Standard_Directory_Number. The
' related-set and Cisco-set lists link to their parent through StandardDirectoryGUID.
Namespace Display
Partial Public Class Keys

    Partial Public Class StandardDirectory
        Inherits Interfaces.DisplayClassBase

#Region "Insert Update"
        ''' <summary>
        ''' Display Key used for Edit and Insert
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.View.StandardDirectorySingleRecord)

            ''' <summary>
            ''' Returns the same InsertUpdate key as the edit forms in the other files. Only this
            ''' edit form binds to a view type rather than a plain record type.
            ''' </summary>
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' The map is keyed by field name. Add throws ArgumentException on a duplicate key,
                ' so Number_Plan_Listing can be added only once.
                Dim FieldOptions As New Dictionary(Of String, CustomListFieldOptions)
                ' Number_Plan_Listing is the only field given its own option, which is NewHidden.
                ' NewEditable is passed separately in the call below.
                FieldOptions.Add(SchemaRef.Fn(Of Schema.View.StandardDirectorySingleRecord.Fields)(Function(f) f.Number_Plan_Listing), CustomListFieldOptions.NewHidden)

                ' The map and NewEditable go to Fill_CustomList in a single call.
                Fill_CustomList(displaySchema, displayKey, CustomListFieldOptions.NewEditable, FieldOptions)
                ' Assigned after Fill_CustomList returns, so True is the value the schema holds
                ' when Fill exits, even if the helper also set this property.
                displaySchema.IncludeNullSiteInLimit = True
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Each read builds a new one-element array. The compiler checks the member
                    ' through the lambda.
                    Return ({SchemaRef.Fn(Of Schema.View.StandardDirectorySingleRecord.Fields)(Function(fld) fld.Standard_Directory_Number)})
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
#End Region

        ''' <summary>
        ''' Default list over the StandardDirectoryList view. It is separate from the view the edit
        ''' form uses.
        ''' </summary>
        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.View.StandardDirectoryList)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Uses Fill_SkipGuidDataType with ForExistingRecords, while the two related lists
                ' below use Editable.
                Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' An empty string means no parent link field for the top-level list.
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Sorts on the same Standard_Directory_Number field as the edit form, but
                    ' resolved against this view's Fields.
                    Return ({SchemaRef.Fn(Of Schema.View.StandardDirectoryList.Fields)(Function(fld) fld.Standard_Directory_Number)})
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

#Region "ListRelatedSet"
        ''' <summary>
        ''' Child list over the StandardDirectoryRelatedSetList view. It returns the ListRelatedSet
        ''' key.
        ''' </summary>
        Public Class DisplayListRelatedSet
            Inherits Interfaces.DisplayItemBase(Of Schema.View.StandardDirectoryRelatedSetList)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return ListRelatedSet
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Passes Editable to Fill_SkipGuidDataType, which is a different level from the
                ' top-level list's ForExistingRecords.
                Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' StandardDirectoryGUID is the parent link, and it differs from the
                    ' Set_Device_Identifier sort key below.
                    Return SchemaRef.Fn(Of Schema.View.StandardDirectoryRelatedSetList.Fields)(Function(fld) fld.StandardDirectoryGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' The rows are sorted by the set's device identifier, not by the parent link
                    ' field.
                    Return ({SchemaRef.Fn(Of Schema.View.StandardDirectoryRelatedSetList.Fields)(Function(fld) fld.Set_Device_Identifier)})
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    ' True here, while the top-level list and the edit form return False.
                    Return True
                End Get
            End Property
        End Class
#End Region

#Region "ListCiscoSet"
        Partial Public Class DisplayListCiscoSet
            Inherits Interfaces.DisplayItemBase(Of Schema.View.StandardDirectoryCiscoSetList)

            ''' <summary>
            ''' Returns the ListCiscoSet key for the list over the StandardDirectoryCiscoSetList
            ''' view.
            ''' </summary>
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return ListCiscoSet
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Uses the same helper and the same Editable level as the related-set list.
                Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Links to the parent through StandardDirectoryGUID, as the related-set list
                    ' does.
                    Return SchemaRef.Fn(Of Schema.View.StandardDirectoryCiscoSetList.Fields)(Function(fld) fld.StandardDirectoryGUID)
                End Get
            End Property

        End Class
#End Region


    End Class
End Class
End Namespace
