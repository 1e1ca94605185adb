' Display keys are defined here for TDM-to-VoIP conversion, system metadata, notes views, access
' requests and the 911 dial-plan interface, each as a class nested in the partial Keys class. Each
' class builds its key strings by joining ClassName with a suffix such as ".List", and the same
' constant is returned by DisplayClassName and, through it, by FriendlyName. Most classes return a
' fresh display item from GetDisplayItemClass and leave FillDisplaySchema to the base
' FillDisplaySchemaDefault. The TDM lookup, TDM association and Interface911Old classes fill the
' schema themselves: they select on the key, set SourceSchema, pass table fields to
' Fill__SingleField and then copy the table name onto DisplayTable. Keys a class does not list go
' to the base GetDisplayItemClass or to ThrowDisplayItemClassNotFoundException.
Option Strict On
Option Explicit On


Imports Unique.CAIRS

Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.Utilities.Utils
Imports Unique.Utilities.Utils.Enums
Imports Unique.Utilities.Utils.TypeUtils
Imports Unique.CAIRS.Common.Display.Defaults


Imports Unique.CAIRS.Common.Display.Interfaces

Namespace Display

    Partial Public Class Keys

#Region "Public Class Definitions"


#Region "DisplayTdmToVoipConversion"

        Partial Public Class DisplayTdmToVoipConversion
            Inherits DisplayClassBase

            ''' <summary>
            ''' This constant is the prefix of every key in this class and is also what
            ''' DisplayClassName returns. Renaming it changes every key at once, so List would
            ''' become "&lt;new name&gt;.List" and callers passing the old text would no longer
            ''' match.
            ''' </summary>
            Friend Const ClassName As String = "DisplayTdmToVoipConversion"

            ''' <summary>
            ''' Keys are matched as whole strings in GetDisplayItemClass, so a caller must pass
            ''' exactly "DisplayTdmToVoipConversion.List" to get a DisplayList.
            ''' </summary>
            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"


            ''' <summary>
            ''' The description is empty, so the only name this class exposes is ClassName, through
            ''' DisplayClassName and FriendlyName.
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
            ''' The display schema is built by the base default routine; this override only passes
            ''' the schema and the key through unchanged.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            ''' <summary>
            ''' This returns DisplayClassName, which returns ClassName, so all three names come from
            ''' the same constant.
            ''' </summary>
            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' A new display item instance is created on every call. Keys not listed here are
            ''' handed to the base implementation, which decides what happens to them.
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

#End Region

#Region "TdmToVoipConversionLookupItems"

        ''' <summary>
        ''' This class builds its own display schema from the TDMToVoipLookupMain table schema
        ''' instead of using the base default. It does not override GetDisplayItemClass.
        ''' </summary>
        Public Class TdmToVoipConversionLookupItems
            Inherits DisplayClassBase

            Friend Const ClassName As String = "TdmToVoipConversionLookupItems"

            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"
            Public Const [Select] As String = ClassName & ".Select"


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
            ''' This delegates to a private dispatcher that chooses the List or InsertUpdate layout
            ''' by key.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                Fill_TdmToVoipConversionAssociations(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' For both known keys, SourceSchema is set to a TDMToVoipLookupMain before the column
            ''' routine runs. The schema therefore names the same table whose fields fill the
            ''' columns. Any other key goes to ThrowDisplayItemClassNotFoundException, and no source
            ''' schema is set.
            ''' </summary>
            Private Sub Fill_TdmToVoipConversionAssociations(displaySchema As DisplaySchemaData, displayKey As String)

                Select Case displayKey

                    Case List
                        displaySchema.SourceSchema = New TDMToVoipLookupMain
                        ' The source schema is assigned first, before the columns are filled for
                        ' the List layout.
                        Fill_TdmToVoipConversionAssociations_List(displaySchema, displayKey)

                    Case InsertUpdate
                        displaySchema.SourceSchema = New TDMToVoipLookupMain
                        Fill_TdmToVoipConversionAssociations_InsertUpdate(displaySchema, displayKey)


                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)

                End Select

            End Sub

            ''' <summary>
            ''' Every DBField of the table is passed to Fill__SingleField. The instance created here
            ''' is separate from the one assigned to SourceSchema, and only its field list and table
            ''' name are read.
            ''' </summary>
            Private Sub Fill_TdmToVoipConversionAssociations_InsertUpdate(displaySchema As DisplaySchemaData, displayKey As String)

                Dim tableSchema As New TDMToVoipLookupMain

                For Each field As DBField In tableSchema.DBFields
                    ' The PermName test is evaluated twice with opposite senses. For the "GUID"
                    ' field, the read-only flag gets True and the visible flag gets False, so it
                    ' is read-only and hidden. Every other field gets False and True, so it is
                    ' editable and visible.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, field, FillReadOnlyBooleanToEnum(field.PermName = "GUID"), tableSchema.TableName, FillVisibleBooleanToEnum(field.PermName <> "GUID"))
                Next

                ' The table name is copied from the table schema after the loop, so the display
                ' table and the source table carry the same name.
                displaySchema.DisplayTable.TableName = tableSchema.TableName

            End Sub

            ''' <summary>
            ''' The List layout differs from InsertUpdate only in its read-only rule. Every field,
            ''' GUID included, is read-only for existing records, while GUID is still the only
            ''' hidden field.
            ''' </summary>
            Private Sub Fill_TdmToVoipConversionAssociations_List(displaySchema As DisplaySchemaData, displayKey As String)

                Dim tableSchema As New TDMToVoipLookupMain

                For Each field As DBField In tableSchema.DBFields
                    ' The read-only setting here is the same fixed value for every field; only
                    ' visibility depends on the field's PermName.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, field, BaseDisplayCustomization.IsReadonly.ForExistingRecords, tableSchema.TableName, FillVisibleBooleanToEnum(field.PermName <> "GUID"))
                Next

                displaySchema.DisplayTable.TableName = tableSchema.TableName

            End Sub
        End Class

#End Region

#Region "SystemMetadataMain"

        Partial Public Class SystemMetadataMain
            Inherits DisplayClassBase


            ''' <summary>
            ''' This class uses the base schema default and maps three keys to display item classes.
            ''' </summary>
            Friend Const ClassName As String = "SystemMetadataMain"

            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"
            ''' <summary>
            ''' The value "SystemMetadataMain.List.Report" begins with the List key's text, but
            ''' Select Case compares whole strings. It only ever matches this case and never the
            ''' List case.
            ''' </summary>
            Public Const ListReport As String = ClassName & ".List.Report"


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

                    ' The report key is the only one in this class that produces a
                    ' DisplayListReport.
                    Case ListReport
                        Return New DisplayListReport

                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)

                End Select


            End Function

        End Class

#End Region

#Region "SystemMetadataImportFile"

        Partial Public Class SystemMetadataImportFile
            Inherits DisplayClassBase

            ''' <summary>
            ''' This class follows the same pattern as SystemMetadataMain but has only the List and
            ''' InsertUpdate keys.
            ''' </summary>
            Friend Const ClassName As String = "SystemMetadataImportFile"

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
            ''' Only the two keys declared above get display items here; everything else is decided
            ''' by the base class.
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

#End Region

#Region "SystemMetadataFileHistory"

        Partial Public Class SystemMetadataFileHistory
            Inherits DisplayClassBase

            ''' <summary>
            ''' This class has the same two-key pattern, with List and InsertUpdate mapped to
            ''' DisplayList and DisplayInsertUpdate.
            ''' </summary>
            Friend Const ClassName As String = "SystemMetadataFileHistory"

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

#End Region

#Region "SystemMetadataHistory"

        Partial Public Class SystemMetadataHistory
            Inherits DisplayClassBase

            ''' <summary>
            ''' This class has the same two-key pattern, with schema filling left to the base
            ''' default.
            ''' </summary>
            Friend Const ClassName As String = "SystemMetadataHistory"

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
            ''' A fresh item is returned per call; unlisted keys go to the base GetDisplayItemClass.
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

#End Region

#Region "TdmToVoipConversionAssociations"

        ''' <summary>
        ''' This class mirrors TdmToVoipConversionLookupItems step for step but reads its fields
        ''' from TDMToVoipAssociationMain. A change to one layout rule usually has to be made in
        ''' both classes.
        ''' </summary>
        Public Class TdmToVoipConversionAssociations
            Inherits DisplayClassBase

            Friend Const ClassName As String = "TdmToVoipConversionAssociations"

            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"
            Public Const [Select] As String = ClassName & ".Select"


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
                Fill_TdmToVoipConversionAssociations(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' SchemaDimension is the display schema being filled. SourceSchema is set to a
            ''' TDMToVoipAssociationMain before the columns are filled, and an unknown key ends in
            ''' ThrowDisplayItemClassNotFoundException.
            ''' </summary>
            Private Sub Fill_TdmToVoipConversionAssociations(SchemaDimension As DisplaySchemaData, displayKey As String)

                Select Case displayKey

                    Case List
                        SchemaDimension.SourceSchema = New TDMToVoipAssociationMain
                        Fill_TdmToVoipConversionAssociations_List(SchemaDimension, displayKey)

                    Case InsertUpdate
                        SchemaDimension.SourceSchema = New TDMToVoipAssociationMain
                        Fill_TdmToVoipConversionAssociations_InsertUpdate(SchemaDimension, displayKey)


                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)

                End Select

            End Sub

            ''' <summary>
            ''' In the InsertUpdate layout, GUID is read-only and hidden, and every other field of
            ''' TDMToVoipAssociationMain is editable and visible.
            ''' </summary>
            Private Sub Fill_TdmToVoipConversionAssociations_InsertUpdate(displaySchema As DisplaySchemaData, displayKey As String)

                Dim tableSchema As New TDMToVoipAssociationMain

                For Each field As DBField In tableSchema.DBFields
                    ' For PermName "GUID" the flags come out as read-only True and visible False;
                    ' for any other PermName they come out as False and True.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, field, FillReadOnlyBooleanToEnum(field.PermName = "GUID"), tableSchema.TableName, FillVisibleBooleanToEnum(field.PermName <> "GUID"))
                Next

                displaySchema.DisplayTable.TableName = tableSchema.TableName

            End Sub

            ''' <summary>
            ''' In the List layout, every field is read-only for existing records, and only GUID is
            ''' hidden.
            ''' </summary>
            Private Sub Fill_TdmToVoipConversionAssociations_List(displaySchema As DisplaySchemaData, displayKey As String)

                Dim tableSchema As New TDMToVoipAssociationMain

                For Each field As DBField In tableSchema.DBFields
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, field, BaseDisplayCustomization.IsReadonly.ForExistingRecords, tableSchema.TableName, FillVisibleBooleanToEnum(field.PermName <> "GUID"))
                Next

                ' The display table takes the name of the association table once all its fields
                ' have been passed in.
                displaySchema.DisplayTable.TableName = tableSchema.TableName

            End Sub

        End Class

#End Region

#Region "BillingAccountNotesView"

        Partial Public Class BillingAccountNotesView
            Inherits DisplayClassBase

            ''' <summary>
            ''' This class maps only the List key; any other key is left to the base
            ''' GetDisplayItemClass.
            ''' </summary>
            Friend Const ClassName As String = "BillingAccountNotesView"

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

            ''' <summary>
            ''' The one known key yields a new DisplayList; schema filling uses the base default.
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

#End Region

#Region "SubscriberNotesView"

        Partial Public Class SubscriberNotesView
            Inherits DisplayClassBase

            ''' <summary>
            ''' This class has a single List key, with the same structure as
            ''' BillingAccountNotesView.
            ''' </summary>
            Friend Const ClassName As String = "SubscriberNotesView"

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

            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase

                Select Case displayKey

                    Case List
                        Return New DisplayList

                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)

                End Select


            End Function

        End Class

#End Region

#Region "SP_AccessRequest"

        Partial Public Class SpAccessRequest
            Inherits DisplayClassBase

            ''' <summary>
            ''' This class has a single List key. Its ClassName is "SpAccessRequest", so its key is
            ''' "SpAccessRequest.List".
            ''' </summary>
            Friend Const ClassName As String = "SpAccessRequest"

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

            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase

                Select Case displayKey

                    Case List
                        Return New DisplayList

                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)

                End Select


            End Function

        End Class

#End Region

#Region "911 Interface - Dial Plan"

        Partial Public Class Interface911
            Inherits DisplayClassBase

            ''' <summary>
            ''' Besides List and InsertUpdate, this class maps a LoadDialPlan key to its own display
            ''' item class. Schema filling is left to the base default.
            ''' </summary>
            Friend Const ClassName As String = "Interface911"

            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            ''' <summary>
            ''' The value is "Interface911.List.LOADDIALPLAN". Because keys are matched whole, it
            ''' reaches only the LoadDialPlan case, not List.
            ''' </summary>
            Public Const LoadDialPlan As String = ClassName & ".List.LOADDIALPLAN"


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

                    ' This key is the only one that produces a DisplayLoadDialPlan.
                    Case LoadDialPlan
                        Return New DisplayLoadDialPlan


                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)

                End Select


            End Function

        End Class

        Partial Public Class Interface911Old
            Inherits DisplayClassBase

            ''' <summary>
            ''' This holds the same text as Interface911.ClassName. As a result, List, InsertUpdate
            ''' and LoadDialPlan here are identical strings to Interface911's keys, and
            ''' DisplayClassName returns "Interface911".
            ''' </summary>
            Friend Const ClassName As String = "Interface911"

            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            Public Const LoadDialPlan As String = ClassName & ".List.LOADDIALPLAN"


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
            ''' This class builds its schema itself through Fill_Interface911 instead of calling
            ''' FillDisplaySchemaDefault.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                Fill_Interface911(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Each of the three keys gets its own fill routine. Any other key goes to
            ''' ThrowDisplayItemClassNotFoundException. Unlike the TDM classes, SourceSchema is set
            ''' inside each routine rather than here.
            ''' </summary>
            Private Sub Fill_Interface911(displaySchema As DisplaySchemaData, displayKey As String)

                Select Case displayKey

                    Case List
                        Fill_Interface911_List(displaySchema, displayKey)

                    Case InsertUpdate
                        Fill_Interface911_InsertUpdate(displaySchema, displayKey)


                    Case LoadDialPlan
                        Fill_Interface911_LoadDialPlan(displaySchema, displayKey)

                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)

                End Select
            End Sub


            Private Sub Fill_Interface911_List(displaySchema As DisplaySchemaData, displayKey As String)

                ' The same Interface911 schema instance is used both as SourceSchema and for every
                ' field lookup below.
                Dim tableSchema As New Schema.Interface911

                displaySchema.SourceSchema = tableSchema

                ' All five fields are read-only for existing records. GUID is the only one passed
                ' with Visibility.FalseValue; the other four are passed with TrueValue.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tableSchema(Schema.Interface911.Fields.GUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, tableSchema.TableName, BaseDisplayCustomization.Visibility.FalseValue)

                ' Template_Name and Format_911 are looked up by field key on the table schema, not
                ' by iterating DBFields. Only the five fields named here are passed for this
                ' layout.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tableSchema(Schema.Interface911.Fields.Template_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, tableSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tableSchema(Schema.Interface911.Fields.Format_911), BaseDisplayCustomization.IsReadonly.ForExistingRecords, tableSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)

                ' Last_Date_Time and Run_On_Schedule are the last two fields passed, after the
                ' template fields.
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tableSchema(Schema.Interface911.Fields.Last_Date_Time), BaseDisplayCustomization.IsReadonly.ForExistingRecords, tableSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                Fill__SingleField(displaySchema.DisplayTable, displayKey, tableSchema(Schema.Interface911.Fields.Run_On_Schedule), BaseDisplayCustomization.IsReadonly.ForExistingRecords, tableSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)

                ' The table name is assigned after the five field calls, so the display table
                ' takes the Interface911 table's name.
                displaySchema.DisplayTable.TableName = tableSchema.TableName

            End Sub


        End Class

#End Region


#End Region


    End Class

End Namespace
