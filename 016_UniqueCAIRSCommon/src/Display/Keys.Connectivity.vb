' Builds the column layouts for connectivity, connectivity-report and import-detail screens, keyed
' by dotted display-key strings. Each class derives from DisplayClassBase. Its FillDisplaySchema
' routes a key through a Select Case to one private handler, and that handler fills the supplied
' DisplaySchemaData in place. A handler does one of two things. It may hand the work to a nested
' display item class's Fill. Otherwise it walks the fields of a view or schema object, chooses
' visibility and read-only state for each field, and adds it through Fill__SingleField. It then
' records that object as SourceSchema and names DisplayTable after it. Keys that match nothing are
' passed to ThrowDisplayItemClassNotFoundException, while GetDisplayItemClass returns item objects
' for a few keys and defers to the base class for the rest.
Imports Unique.CAIRS.Common.Display.Defaults
Imports Unique.CAIRS.Common.Schema
Imports Keys = Unique.CAIRS.Common.Display.Keys
Imports Unique.CAIRS.Common.Display.Finder.Defaults

Namespace Display
    Partial Public Class Keys

        Partial Public Class ConnectionPath
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Returns a new display item object for the List and InsertUpdate keys as they resolve
            ''' in this class's scope. Any other key, including an empty or unknown one, goes to the
            ''' base implementation, and that result is returned unchanged.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New ConnectionPath.DisplayList
                    Case InsertUpdate
                        Return New ConnectionPath.DisplayInsertUpdate
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function
        End Class

        Partial Public Class Connectivity
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' DisplayClassName returns this value and FriendlyName returns DisplayClassName, so
            ''' both report the same text; it is also the prefix of every key constant below.
            ''' </summary>
            Friend Const ClassName As String = "Connectivity"

            ''' <summary>
            ''' Fill_Connectivity compares incoming keys against these exact strings, so renaming
            ''' one changes which handler a stored key reaches. ListByImportPath's string extends
            ''' ListPathsByAssignment's, but it is matched as a separate case.
            ''' </summary>
            Public Const List As String = "Connectivity.List"
            Public Const ListPathsByAssignment As String = "Connectivity.List.PathsByAssignment"
            Public Const ListByBuilding As String = "Connectivity.List.ByBuilding"
            Public Const ListByConnectionWithBP As String = "Connectivity.List.ByConnectionWithBP"
            Public Const ListByFillPercentage As String = "Connectivity.List.ByFillPercentage"
            Public Const ListByConnectionFillPercentage As String = "Connectivity.List.ByConnectionFillPercentage"
            Public Const InsertUpdate As String = "Connectivity.InsertUpdate"
            Public Const CrossConnect As String = "Connectivity.CrossConnect"
            Public Const InsertUpdateImportDetail As String = "Connectivity.InsertUpdate.ImportDetail"
            Public Const ListByImportPath As String = "Connectivity.List.PathsByAssignment.ByImportPath"
            Public Const ListMainWithPort As String = "Connectivity.List.MainWithPort"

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
            ''' Nothing is returned; all output is written onto the caller's DisplaySchemaData and
            ''' its DisplayTable.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Fill_Connectivity(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            Private Sub Fill_Connectivity(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Exactly one handler runs per key. A key that matches no constant, for example
                ' "Connectivity.Tree", falls to Case Else and is handed to
                ' ThrowDisplayItemClassNotFoundException.
                Select Case displayKey
                    Case List : Fill_Connectivity_List(displaySchema, displayKey)
                    Case ListPathsByAssignment : Fill_Connectivity_ListPathsByAssignment(displaySchema, displayKey)
                    Case ListByBuilding : Fill_Connectivity_ListByBuilding(displaySchema, displayKey)
                    Case ListByConnectionWithBP : Fill_Connectivity_ListByConnectionWithBP(displaySchema, displayKey)
                    Case ListByFillPercentage : Fill_Connectivity_ListByFillPercentage(displaySchema, displayKey)
                    Case ListByConnectionFillPercentage : Fill_Connectivity_ListByConnectionFillPercentage(displaySchema, displayKey)
                    Case InsertUpdate : Fill_Connectivity_InsertUpdate(displaySchema, displayKey)
                    Case CrossConnect : Fill_Connectivity_CrossConnect(displaySchema, displayKey)
                    Case InsertUpdateImportDetail : Fill_Connectivity_InsertUpdateImportDetail(displaySchema, displayKey)
                    Case ListByImportPath : Fill_Connectivity_ListByImportPath(displaySchema, displayKey)
                    Case ListMainWithPort : Fill_Connectivity_ListMainWithPort(displaySchema, displayKey)
                    Case Else : ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' List, ListMainWithPort and InsertUpdate are delegated to nested display item
            ''' classes, and their Fill does all the work. These three handlers add no columns of
            ''' their own.
            ''' </summary>
            Private Sub Fill_Connectivity_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim displayItemClass As New Connectivity.DisplayList()
                displayItemClass.Fill(displaySchema, displayKey)
            End Sub

            Private Sub Fill_Connectivity_ListMainWithPort(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim displayItemClass As New Connectivity.DisplayListMainWithPort()
                displayItemClass.Fill(displaySchema, displayKey)
            End Sub

            Private Sub Fill_Connectivity_ListPathsByAssignment(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' A new view object is built for each call. Its ViewFields supply the columns, and
                ' the object itself becomes SourceSchema once the loop ends.
                Dim connectionList As New View.ConnectionPathAssignmentList
                For Each dbfield As Unique.Utilities.DBField In connectionList.ViewFields
                    Dim visib As BaseDisplayCustomization.Visibility
                    ' Matching compares the field's NameInView with the name Fn returns for each
                    ' field id. The assignment, connection and path GUID columns are hidden and
                    ' every other column is shown. For example, a field whose view name equals
                    ' Fn(PathGUID) gets FalseValue.
                    Select Case dbfield.NameInView
                        Case connectionList.Fn(View.ConnectionPathAssignmentList.Fields.AssignmentGUID)
                            visib = BaseDisplayCustomization.Visibility.FalseValue
                        Case connectionList.Fn(View.ConnectionPathAssignmentList.Fields.ConnectionGUID)
                            visib = BaseDisplayCustomization.Visibility.FalseValue
                        Case connectionList.Fn(View.ConnectionPathAssignmentList.Fields.PathGUID)
                            visib = BaseDisplayCustomization.Visibility.FalseValue
                        Case Else
                            visib = BaseDisplayCustomization.Visibility.TrueValue
                    End Select
                    ' Every column is added as ForExistingRecords with the view name as its
                    ' source, so only visibility varies between columns in this layout.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, dbfield, BaseDisplayCustomization.IsReadonly.ForExistingRecords, connectionList.ViewName, visib)
                Next
                ' Source schema and table name are set after the columns are added, and the table
                ' takes the same view name passed for each column.
                displaySchema.SourceSchema = connectionList
                displaySchema.DisplayTable.TableName = connectionList.ViewName
            End Sub

            ''' <summary>
            ''' Guid-typed columns are shown only when NestedReferenceExists returns True for the
            ''' field's relationship, and every non-Guid column is shown. All columns are read-only
            ''' for existing records.
            ''' </summary>
            Private Sub Fill_Connectivity_ListByBuilding(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim buildingAssignmentList As New View.BuildingAssignmentList
                For Each dbfield As Unique.Utilities.DBField In buildingAssignmentList.ViewFields
                    Dim visib As BaseDisplayCustomization.Visibility
                    ' CompareType decides whether the field's data type counts as Guid. Only then
                    ' is the relationship consulted; other types skip that call entirely.
                    If CompareType(dbfield.DataType, GetType(Guid)) Then
                        visib = FillVisibleBooleanToEnum(NestedReferenceExists(dbfield.Relationship))
                    Else
                        visib = BaseDisplayCustomization.Visibility.TrueValue
                    End If
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, dbfield, BaseDisplayCustomization.IsReadonly.ForExistingRecords, buildingAssignmentList.ViewName, visib)
                Next
                displaySchema.SourceSchema = buildingAssignmentList
                displaySchema.DisplayTable.TableName = buildingAssignmentList.ViewName
            End Sub

            ''' <summary>
            ''' Uses the same BuildingAssignmentList view and the same visibility and read-only
            ''' rules as ListByBuilding, so the two keys currently yield identical layouts. Editing
            ''' one handler does not change the other.
            ''' </summary>
            Private Sub Fill_Connectivity_ListByConnectionWithBP(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim buildingAssignmentList As New View.BuildingAssignmentList
                For Each dbfield As Unique.Utilities.DBField In buildingAssignmentList.ViewFields
                    Dim visib As BaseDisplayCustomization.Visibility
                    If CompareType(dbfield.DataType, GetType(Guid)) Then
                        visib = FillVisibleBooleanToEnum(NestedReferenceExists(dbfield.Relationship))
                    Else
                        visib = BaseDisplayCustomization.Visibility.TrueValue
                    End If
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, dbfield, BaseDisplayCustomization.IsReadonly.ForExistingRecords, buildingAssignmentList.ViewName, visib)
                Next
                displaySchema.SourceSchema = buildingAssignmentList
                displaySchema.DisplayTable.TableName = buildingAssignmentList.ViewName
            End Sub

            ''' <summary>
            ''' Every field of the BuildingFillPercentage view is added visible and read-only for
            ''' existing records, with no per-field choice.
            ''' </summary>
            Private Sub Fill_Connectivity_ListByFillPercentage(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim FillPercentageList As New View.BuildingFillPercentage
                For Each Field As Unique.Utilities.DBField In FillPercentageList.ViewFields
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, Field, BaseDisplayCustomization.IsReadonly.ForExistingRecords, FillPercentageList.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                Next
                displaySchema.SourceSchema = FillPercentageList
                displaySchema.DisplayTable.TableName = FillPercentageList.ViewName
                ' SkipFillSchema is set True here, whereas the assignment and building handlers
                ' leave whatever value the caller's DisplaySchemaData already holds.
                displaySchema.SkipFillSchema = True
            End Sub
            ''' <summary>
            ''' Follows the same pattern as ListByFillPercentage over the ConnectionFillPercentage
            ''' view: all fields are shown, all are read-only for existing records, and
            ''' SkipFillSchema is set.
            ''' </summary>
            Private Sub Fill_Connectivity_ListByConnectionFillPercentage(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim FillPercentageList As New View.ConnectionFillPercentage
                For Each Field As Unique.Utilities.DBField In FillPercentageList.ViewFields
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, Field, BaseDisplayCustomization.IsReadonly.ForExistingRecords, FillPercentageList.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                Next
                displaySchema.SourceSchema = FillPercentageList
                displaySchema.DisplayTable.TableName = FillPercentageList.ViewName
                displaySchema.SkipFillSchema = True
            End Sub

            Private Sub Fill_Connectivity_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim displayItemClass As New Connectivity.DisplayInsertUpdate
                displayItemClass.Fill(displaySchema, displayKey)
            End Sub

            Private Sub Fill_Connectivity_InsertUpdateImportDetail(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim ConnectivityImportDetail As New View.ConnectivityImportDetail
                ' SourceSchema must be assigned before the loop, because the loop enumerates
                ' displaySchema.SourceSchema.DataFields and reads its TableOrViewName. Moving this
                ' line later would enumerate whatever schema the object held before.
                displaySchema.SourceSchema = ConnectivityImportDetail
                For Each dbfield As Unique.Utilities.DBField In displaySchema.SourceSchema.DataFields
                    Dim [readOnly] As BaseDisplayCustomization.IsReadonly
                    Dim visible As BaseDisplayCustomization.Visibility
                    ' Read-only state is the same for every field; only visibility is chosen per
                    ' field.
                    [readOnly] = BaseDisplayCustomization.IsReadonly.ForExistingRecords
                    ' Matching here uses PermName, not NameInView as in ListPathsByAssignment.
                    ' Terminal position, path position, GUID and cross-connect GUID are hidden,
                    ' and every other field is shown.
                    Select Case dbfield.PermName
                        Case ConnectivityImportDetail.Fn(View.ConnectivityImportDetail.Fields.Terminal_Position)
                            visible = BaseDisplayCustomization.Visibility.FalseValue
                        Case ConnectivityImportDetail.Fn(View.ConnectivityImportDetail.Fields.Path_Position)
                            visible = BaseDisplayCustomization.Visibility.FalseValue
                        Case ConnectivityImportDetail.Fn(View.ConnectivityImportDetail.Fields.GUID)
                            visible = BaseDisplayCustomization.Visibility.FalseValue
                        Case ConnectivityImportDetail.Fn(View.ConnectivityImportDetail.Fields.CrossConnectGUID)
                            visible = BaseDisplayCustomization.Visibility.FalseValue
                        Case Else
                            visible = BaseDisplayCustomization.Visibility.TrueValue
                    End Select
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, dbfield, [readOnly], displaySchema.SourceSchema.TableOrViewName, visible)
                Next
                ' DisplayTable is named from the same TableOrViewName used as each column's
                ' source. SkipFillSchema is left unchanged.
                displaySchema.DisplayTable.TableName = displaySchema.SourceSchema.TableOrViewName

            End Sub
            Private Sub Fill_Connectivity_CrossConnect(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Diagnostics.Debug.Assert(False)
            End Sub
            Private Sub Fill_Connectivity_ListByImportPath(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim importByPath As New View.ConnectivityImportByPath
                For Each field As Unique.Utilities.DBField In importByPath.ViewFields
                    Dim visib As BaseDisplayCustomization.Visibility
                    ' Visibility depends on type alone. For a Guid field, CompareType reports a
                    ' match, Not turns it into False and the column is hidden; a text or numeric
                    ' field yields True and is shown.
                    visib = FillVisibleBooleanToEnum(Not CompareType(field.DataType, GetType(Guid)))

                    Fill__SingleField(displaySchema.DisplayTable, displayKey, field, BaseDisplayCustomization.IsReadonly.ForExistingRecords, importByPath.ViewName, visib)
                Next
                ' As in the other view-based list handlers, the view object becomes SourceSchema
                ' only after its columns are in DisplayTable.
                displaySchema.SourceSchema = importByPath
                displaySchema.DisplayTable.TableName = importByPath.ViewName
            End Sub
        End Class

        Partial Public Class ConnectivityReport
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Reported by DisplayClassName and, through it, FriendlyName.
            ''' </summary>
            Friend Const ClassName As String = "ConnectivityReport"

            Public Const List As String = "ConnectivityReport.List"
            Public Const InsertUpdate As String = "ConnectivityReport.InsertUpdate"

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
            ''' Unlike its sibling classes, this class has no private handlers; every key, List and
            ''' InsertUpdate included, goes to FillDisplaySchemaDefault.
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
            ''' Only List is mapped here. InsertUpdate and any other key leave the Select Case
            ''' without a match and reach the base call after it.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New ConnectivityReport.DisplayList
                End Select
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function
        End Class

        Public Class ConnectivityImportRawDetail
            Inherits Interfaces.DisplayClassBase

            Friend Const ClassName As String = "ConnectivityImportRawDetail"

            Public Const List As String = "ConnectivityImportRawDetail.List"
            Public Const InsertUpdate As String = "ConnectivityImportRawDetail.InsertUpdate"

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
            ''' All keys route through Fill_ConnectivityImportRawDetail, which sets a default source
            ''' before dispatching.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Fill_ConnectivityImportRawDetail(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            Private Sub Fill_ConnectivityImportRawDetail(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Both recognised handlers replace this SourceSchema with their own object. It
                ' remains in place only for an unknown key, which goes on to
                ' ThrowDisplayItemClassNotFoundException.
                displaySchema.SourceSchema = New Schema.CrossImportRawDetail
                Select Case displayKey
                    Case List : Fill_ConnectivityImportRawDetail_List(displaySchema, displayKey)
                    Case InsertUpdate : Fill_ConnectivityImportRawDetail_InsertUpdate(displaySchema, displayKey)
                    Case Else : ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' The list uses the ConnectivityImportRawDetail view rather than the raw schema. Guid
            ''' columns are hidden, the rest are shown, all are read-only for existing records, and
            ''' SkipFillSchema is set True.
            ''' </summary>
            Private Sub Fill_ConnectivityImportRawDetail_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim importDataDetail As New View.ConnectivityImportRawDetail
                ' SourceSchema is replaced first, because the loop below reads its DataFields and
                ' TableOrViewName.
                displaySchema.SourceSchema = importDataDetail
                For Each dbfield As Unique.Utilities.DBField In displaySchema.SourceSchema.DataFields
                    Dim visib As BaseDisplayCustomization.Visibility
                    visib = FillVisibleBooleanToEnum(Not CompareType(dbfield.DataType, GetType(Guid)))
                    Fill__SingleField(displaySchema.DisplayTable, displayKey,
                                      dbfield, BaseDisplayCustomization.IsReadonly.ForExistingRecords, displaySchema.SourceSchema.TableOrViewName, visib)
                Next
                displaySchema.DisplayTable.TableName = displaySchema.SourceSchema.TableOrViewName
                displaySchema.SkipFillSchema = True
            End Sub
            Private Sub Fill_ConnectivityImportRawDetail_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' The insert/update form works on the CrossImportRawDetail schema itself, so its
                ' columns follow the table's fields rather than the list view's.
                Dim importDataDetail As New Schema.CrossImportRawDetail
                displaySchema.SourceSchema = importDataDetail
                For Each dbfield As Unique.Utilities.DBField In displaySchema.SourceSchema.DataFields
                    Dim visib As BaseDisplayCustomization.Visibility
                    Dim [readOnly] As BaseDisplayCustomization.IsReadonly
                    ' Each branch sets both values, so no field keeps an unassigned default. GUID
                    ' is hidden and read-only for existing records. CrossConnectGUID is visible
                    ' and editable, unlike the type-based hiding in the list form. Channel_Number
                    ' and Import_Status are hidden yet editable. Every other field is visible and
                    ' editable.
                    Select Case dbfield.PermName
                        Case importDataDetail.Fn(Schema.CrossImportRawDetail.Fields.GUID)
                            visib = BaseDisplayCustomization.Visibility.FalseValue
                            [readOnly] = BaseDisplayCustomization.IsReadonly.ForExistingRecords
                        Case importDataDetail.Fn(Schema.CrossImportRawDetail.Fields.CrossConnectGUID)
                            visib = BaseDisplayCustomization.Visibility.TrueValue
                            [readOnly] = BaseDisplayCustomization.IsReadonly.Editable
                        Case importDataDetail.Fn(Schema.CrossImportRawDetail.Fields.Channel_Number)
                            visib = BaseDisplayCustomization.Visibility.FalseValue
                            [readOnly] = BaseDisplayCustomization.IsReadonly.Editable
                        Case importDataDetail.Fn(Schema.CrossImportRawDetail.Fields.Import_Status)
                            visib = BaseDisplayCustomization.Visibility.FalseValue
                            [readOnly] = BaseDisplayCustomization.IsReadonly.Editable
                        Case Else
                            visib = BaseDisplayCustomization.Visibility.TrueValue
                            [readOnly] = BaseDisplayCustomization.IsReadonly.Editable
                    End Select
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, dbfield, [readOnly], displaySchema.SourceSchema.TableOrViewName, visib)
                Next
                ' The table name comes from the same schema as the columns. SkipFillSchema is not
                ' set here, unlike the List handler of this class.
                displaySchema.DisplayTable.TableName = displaySchema.SourceSchema.TableOrViewName


            End Sub
        End Class
        Partial Public Class ConnectivityImportDetail
            Inherits Interfaces.DisplayClassBase

            Friend Const ClassName As String = "ConnectivityImportDetail"

            Public Const List As String = "ConnectivityImportDetail.List"
            Public Const ListByConnectivity As String = "ConnectivityImportDetail.List.ByConnectivity"
            Public Const InsertUpdate As String = "ConnectivityImportDetail.InsertUpdate"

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

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Fill_ConnectivityImportDetail(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            Private Sub Fill_ConnectivityImportDetail(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Works like the raw-detail dispatcher: CrossImportDetail is set as the default
                ' source before dispatch, and List and ListByConnectivity replace it with their
                ' own views.
                displaySchema.SourceSchema = New CrossImportDetail
                Select Case displayKey
                    Case List : Fill_ConnectivityImportDetail_List(displaySchema, displayKey)
                    Case InsertUpdate : Fill_ConnectivityImportDetail_InsertUpdate(displaySchema, displayKey)
                    Case ListByConnectivity : Fill_ConnectivityImportDetail_ListByConnectivity(displaySchema, displayKey)
                    Case Else : ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub
            ''' <summary>
            ''' Every column is passed through FillReadOnlyBooleanToEnum from a fixed value, so
            ''' read-only state is the same for all fields. Guid columns are hidden by type, and
            ''' SkipFillSchema is set True.
            ''' </summary>
            Private Sub Fill_ConnectivityImportDetail_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim ConnectivityImportDetailList As New View.ConnectivityImportDetailList
                ' Assigned before the loop because the loop enumerates this object's DataFields
                ' through displaySchema.SourceSchema.
                displaySchema.SourceSchema = ConnectivityImportDetailList
                For Each dbfield As Unique.Utilities.DBField In displaySchema.SourceSchema.DataFields
                    Dim visib As BaseDisplayCustomization.Visibility
                    Dim [readonly] As BaseDisplayCustomization.IsReadonly
                    [readonly] = True
                    visib = FillVisibleBooleanToEnum(Not CompareType(dbfield.DataType, GetType(Guid)))
                    Fill__SingleField(displaySchema.DisplayTable, displayKey,
                                      dbfield, FillReadOnlyBooleanToEnum([readonly]), displaySchema.SourceSchema.TableOrViewName, visib)
                Next
                displaySchema.DisplayTable.TableName = displaySchema.SourceSchema.TableOrViewName
                displaySchema.SkipFillSchema = True
            End Sub
            ''' <summary>
            ''' Applies the same type-based visibility and fixed read-only rule as the List handler,
            ''' but over View.ConnectivityImportDetail. That is the view Connectivity's
            ''' InsertUpdateImportDetail hides fields in by PermName; here only Guid typing decides
            ''' visibility.
            ''' </summary>
            Private Sub Fill_ConnectivityImportDetail_ListByConnectivity(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim ConnectivityImportDetailList As New View.ConnectivityImportDetail
                displaySchema.SourceSchema = ConnectivityImportDetailList
                For Each dbfield As Unique.Utilities.DBField In displaySchema.SourceSchema.DataFields
                    Dim visib As BaseDisplayCustomization.Visibility
                    Dim [readonly] As BaseDisplayCustomization.IsReadonly
                    [readonly] = True
                    visib = FillVisibleBooleanToEnum(Not CompareType(dbfield.DataType, GetType(Guid)))
                    Fill__SingleField(displaySchema.DisplayTable, displayKey,
                                      dbfield, FillReadOnlyBooleanToEnum([readonly]), displaySchema.SourceSchema.TableOrViewName, visib)
                Next
                ' Table naming and SkipFillSchema match the List handler, so both list keys of
                ' this class leave the same flags set.
                displaySchema.DisplayTable.TableName = displaySchema.SourceSchema.TableOrViewName
                displaySchema.SkipFillSchema = True
            End Sub
        End Class

    End Class


End Namespace
