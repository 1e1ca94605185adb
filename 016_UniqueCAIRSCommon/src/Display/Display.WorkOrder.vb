' Builds display schemas for work-order lists and defines the display keys of the adjustable and
' report work-order displays. Each WorkOrderMain fill method follows the same steps. It creates a
' view schema and sets it as the source schema. It then walks the view's fields, picks a
' visibility and read-only setting for each one, and adds only the fields it keeps to the display
' table through Fill__SingleField. Last, it names the table after the view. The report and
' adjustable classes turn a display-key string into a new display item object in
' GetDisplayItemClass and leave unknown keys to the base class. Each report item fixes its key,
' view type, fill helper, parent field and newest-first ordering.
Imports System.Collections.Generic
Imports Unique.CAIRS.Common.Display.Defaults
Imports Unique.CAIRS.Common.Schema.BaseDisplayCustomization

Namespace Display
#Region "Keys Class"
    Partial Public Class Keys
#Region "WorkOrder"
        Partial Public Class WorkOrderMain
            Inherits Interfaces.DisplayClassBase

#Region "Display Keys"
#Region "Display For History"
#End Region

#End Region


#Region "Fill Schemas For Keys"
#Region "Main"
            ''' <summary>
            ''' Fills a list over the phone view. Every view field goes through the cases below, and
            ''' history mode decides whether the close date is kept. For example, with isForHistory
            ''' False the Close_Date field ends with isMandatory False and is never added; with True
            ''' it is added visible and read-only for existing records.
            ''' </summary>
            Private Sub Fill_WorkOrderMain_List_WithPhone(displaySchema As DisplaySchemaData, displayKey As String, ByVal isForHistory As Boolean)

                Dim view As New Schema.View.WorkOrderListViewWithPhone
                ' The view becomes the source schema before any field is added, so the fields
                ' added below come from the same view object the display schema now points to.
                displaySchema.SourceSchema = view
                Dim fields = view.ViewFields


                '''''''''''''''''''''''''
                ''' Fill Fields '''
                '''''''''''''''''''''''''

                For Each df In fields
                    Dim vis As Schema.BaseDisplayCustomization.Visibility
                    Dim ro As Schema.BaseDisplayCustomization.IsReadonly
                    ' isMandatory acts as the keep flag. It starts True for every field, only the
                    ' cases below clear it, and a field whose flag is still True after the Select
                    ' is added to the display table.
                    Dim isMandatory = True
                    ' Select Case stops at the first match, so the named fields below are settled
                    ' here and never reach the Guid-type test in Case Else.
                    Select Case df.NameInView
                        ' The row key stays in the display table but is hidden and read-only for
                        ' existing records.
                        Case view.Fn(Schema.View.WorkOrderListViewWithPhone.Fields.GUID)
                            vis = Visibility.FalseValue
                            ro = IsReadonly.ForExistingRecords
                        ' Close_Date is the only field whose inclusion depends on the caller; when
                        ' kept it is shown.
                        Case view.Fn(Schema.View.WorkOrderListViewWithPhone.Fields.Close_Date)
                            isMandatory = isForHistory
                            ro = IsReadonly.ForExistingRecords
                            vis = Visibility.TrueValue
                        ' WorkCenterGUID and IsTroubleTicket are kept but hidden, so their values
                        ' stay in the table without being shown.
                        Case view.Fn(Schema.View.WorkOrderListViewWithPhone.Fields.WorkCenterGUID)
                            vis = Visibility.FalseValue
                            ro = IsReadonly.ForExistingRecords
                        Case view.Fn(Schema.View.WorkOrderListViewWithPhone.Fields.IsTroubleTicket)
                            vis = Visibility.FalseValue
                            ro = IsReadonly.ForExistingRecords

                        Case Else
                            ' Any other Guid-typed field is dropped entirely, while every non-Guid
                            ' field is added visible and read-only for existing records.
                            If df.DataType Is GetType(Guid) Then
                                isMandatory = False
                            Else
                                vis = Visibility.TrueValue
                                ro = IsReadonly.ForExistingRecords
                            End If
                    End Select
                    If isMandatory Then
                        ' The view name is passed as the field's table name, the same name the
                        ' display table receives after the loop.
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, df, ro, view.ViewName, vis)
                    End If
                Next
                ''  Set the Table Name so the Table Info will be setup correctly 
                displaySchema.DisplayTable.TableName = view.ViewName
                ' Sets SkipFillSchema once all fields are in place. Of the fill methods here, the
                ' WithCircuit and ListByBuilding variants do not set it.
                displaySchema.SkipFillSchema = True
            End Sub


            ''' <summary>
            ''' Applies the phone-list rules to the circuit view: the named fields are kept hidden,
            ''' other Guid fields are dropped, and Close_Date depends on history mode. This method
            ''' never sets SkipFillSchema.
            ''' </summary>
            Private Sub Fill_WorkOrderMain_List_WithCircuit(displaySchema As DisplaySchemaData, displayKey As String, ByVal isForHistory As Boolean)

                Dim view As New Schema.View.WorkOrderListViewWithCircuit
                displaySchema.SourceSchema = view
                Dim fields = view.ViewFields


                '''''''''''''''''''''''''
                ''' Fill Fields '''
                '''''''''''''''''''''''''

                For Each df In fields
                    Dim vis As Schema.BaseDisplayCustomization.Visibility
                    Dim ro As Schema.BaseDisplayCustomization.IsReadonly
                    Dim isMandatory = True
                    Select Case df.NameInView
                        Case view.Fn(Schema.View.WorkOrderListViewWithCircuit.Fields.GUID)
                            vis = Visibility.FalseValue
                            ro = IsReadonly.ForExistingRecords
                        ' With isForHistory False the close date is left out; with True it is
                        ' added read-only for existing records.
                        Case view.Fn(Schema.View.WorkOrderListViewWithCircuit.Fields.Close_Date)
                            isMandatory = isForHistory
                            ro = IsReadonly.ForExistingRecords
                        Case view.Fn(Schema.View.WorkOrderListViewWithCircuit.Fields.WorkCenterGUID)
                            vis = Visibility.FalseValue
                            ro = IsReadonly.ForExistingRecords
                        Case view.Fn(Schema.View.WorkOrderListViewWithCircuit.Fields.IsTroubleTicket)
                            vis = Visibility.FalseValue
                            ro = IsReadonly.ForExistingRecords

                        Case Else
                            ' Guid-typed fields without a case of their own are left out; all
                            ' others are added visible and read-only for existing records.
                            If df.DataType Is GetType(Guid) Then
                                isMandatory = False
                            Else
                                vis = Visibility.TrueValue
                                ro = IsReadonly.ForExistingRecords
                            End If
                    End Select
                    If isMandatory Then
                        ' Every kept field goes to the display table under the circuit view's
                        ' name.
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, df, ro, view.ViewName, vis)
                    End If
                Next
                ''  Set the Table Name so the Table Info will be setup correctly 
                displaySchema.DisplayTable.TableName = view.ViewName
            End Sub

            ''' <summary>
            ''' General work-order list over the expanded view. Unlike the other fill methods here,
            ''' it walks the view's DataFields instead of ViewFields, so the fields considered come
            ''' from that collection. The per-field rules match the phone list, including the
            ''' history switch on Close_Date.
            ''' </summary>
            Private Sub Fill_WorkOrderMain_List(displaySchema As DisplaySchemaData, displayKey As String, ByVal isForHistory As Boolean)

                Dim view As New Schema.View.WorkOrderListViewExpanded
                displaySchema.SourceSchema = view
                Dim fields = view.DataFields


                '''''''''''''''''''''''''
                ''' Fill Fields '''
                '''''''''''''''''''''''''

                For Each df In fields
                    Dim vis As Schema.BaseDisplayCustomization.Visibility
                    Dim ro As Schema.BaseDisplayCustomization.IsReadonly
                    Dim isMandatory = True
                    Select Case df.NameInView
                        Case view.Fn(Schema.View.WorkOrderListViewExpanded.Fields.GUID)
                            vis = Visibility.FalseValue
                            ro = IsReadonly.ForExistingRecords
                        ' Close_Date is kept only in history mode; when kept it is visible and
                        ' read-only for existing records.
                        Case view.Fn(Schema.View.WorkOrderListViewExpanded.Fields.Close_Date)
                            isMandatory = isForHistory
                            ro = IsReadonly.ForExistingRecords
                            vis = Visibility.TrueValue
                        Case view.Fn(Schema.View.WorkOrderListViewExpanded.Fields.WorkCenterGUID)
                            vis = Visibility.FalseValue
                            ro = IsReadonly.ForExistingRecords
                        Case view.Fn(Schema.View.WorkOrderListViewExpanded.Fields.IsTroubleTicket)
                            vis = Visibility.FalseValue
                            ro = IsReadonly.ForExistingRecords

                        Case Else
                            ' Same Guid rule as the other lists: an unmatched Guid field is
                            ' omitted rather than hidden.
                            If df.DataType Is GetType(Guid) Then
                                isMandatory = False
                            Else
                                vis = Visibility.TrueValue
                                ro = IsReadonly.ForExistingRecords
                            End If
                    End Select
                    If isMandatory Then
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, df, ro, view.ViewName, vis)
                    End If
                Next
                ''  Set the Table Name so the Table Info will be setup correctly 
                displaySchema.DisplayTable.TableName = view.ViewName
                ' Set after the table name, as in the phone list.
                displaySchema.SkipFillSchema = True
            End Sub

            ''' <summary>
            ''' Work-center list over the expanded view. Close_Date and AccountGUID are always left
            ''' out, and WorkCenterGUID is kept but hidden. Because there is no history parameter,
            ''' the close date never appears here.
            ''' </summary>
            Private Sub Fill_WorkOrderMain_ListByWorkCenter(displaySchema As DisplaySchemaData, displayKey As String)
                Dim view As New Schema.View.WorkOrderListViewExpanded
                displaySchema.SourceSchema = view
                Dim fields = view.ViewFields


                '''''''''''''''''''''''''
                ''' Fill Fields '''
                '''''''''''''''''''''''''

                For Each df In fields
                    Dim vis As Schema.BaseDisplayCustomization.Visibility
                    Dim ro As Schema.BaseDisplayCustomization.IsReadonly
                    Dim isMandatory = True
                    Select Case df.NameInView
                        Case view.Fn(Schema.View.WorkOrderListViewExpanded.Fields.GUID)
                            vis = Visibility.FalseValue
                            ro = IsReadonly.ForExistingRecords
                        ' Both Close_Date and AccountGUID are excluded in every call, whatever
                        ' their type.
                        Case view.Fn(Schema.View.WorkOrderListViewExpanded.Fields.Close_Date)
                            isMandatory = False
                        Case view.Fn(Schema.View.WorkOrderListViewExpanded.Fields.AccountGUID)
                            isMandatory = False
                        ' Matching WorkCenterGUID here keeps it out of the Guid-type drop in Case
                        ' Else, so it stays in the table hidden.
                        Case view.Fn(Schema.View.WorkOrderListViewExpanded.Fields.WorkCenterGUID)
                            vis = Visibility.FalseValue

                        Case Else
                            ' The remaining fields follow the shared rule: Guid-typed ones are
                            ' dropped, others are shown read-only for existing records.
                            If df.DataType Is GetType(Guid) Then
                                isMandatory = False
                            Else
                                vis = Visibility.TrueValue
                                ro = IsReadonly.ForExistingRecords
                            End If
                    End Select
                    If isMandatory Then
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, df, ro, view.ViewName, vis)
                    End If
                Next
                ''  Set the Table Name so the Table Info will be setup correctly 
                displaySchema.DisplayTable.TableName = view.ViewName
                displaySchema.SkipFillSchema = True
            End Sub

            ''' <summary>
            ''' Building list with the same rules as the work-center list, except in two ways.
            ''' WorkCenterGUID has no case of its own, so Case Else decides it: dropped if
            ''' Guid-typed, otherwise shown. SkipFillSchema is also never set.
            ''' </summary>
            Private Sub Fill_WorkOrderMain_ListByBuilding(displaySchema As DisplaySchemaData, displayKey As String)
                Dim view As New Schema.View.WorkOrderListViewExpanded
                displaySchema.SourceSchema = view
                Dim fields = view.ViewFields


                '''''''''''''''''''''''''
                ''' Fill Fields '''
                '''''''''''''''''''''''''

                For Each df In fields
                    Dim vis As Schema.BaseDisplayCustomization.Visibility
                    Dim ro As Schema.BaseDisplayCustomization.IsReadonly
                    Dim isMandatory = True
                    Select Case df.NameInView
                        Case view.Fn(Schema.View.WorkOrderListViewExpanded.Fields.GUID)
                            vis = Visibility.FalseValue
                            ro = IsReadonly.ForExistingRecords
                        Case view.Fn(Schema.View.WorkOrderListViewExpanded.Fields.Close_Date)
                            isMandatory = False
                        Case view.Fn(Schema.View.WorkOrderListViewExpanded.Fields.AccountGUID)
                            isMandatory = False
                        Case Else
                            If df.DataType Is GetType(Guid) Then
                                isMandatory = False
                            Else
                                vis = Visibility.TrueValue
                                ro = IsReadonly.ForExistingRecords
                            End If
                    End Select
                    If isMandatory Then
                        Fill__SingleField(displaySchema.DisplayTable, displayKey, df, ro, view.ViewName, vis)
                    End If
                Next
                ''  Set the Table Name so the Table Info will be setup correctly 
                displaySchema.DisplayTable.TableName = view.ViewName

            End Sub
#End Region


#End Region
        End Class
#End Region

#Region "WorkOrder Adjustable Display Class"
        Partial Public Class WorkOrderAdjustable
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' NameOf yields the literal "WorkOrderAdjustable", which prefixes this class's display
            ''' key and is returned as its display class name.
            ''' </summary>
            Friend Const ClassName As String = NameOf(WorkOrderAdjustable)

#Region "Display Keys"
            ''' <summary>
            ''' Resolves to "WorkOrderAdjustable.List"; GetDisplayItemClass compares keys against
            ''' this exact string.
            ''' </summary>
            Public Const List As String = ClassName & ".List"
#End Region

            Public Overrides ReadOnly Property Description As String
                Get
                    ' Returns an empty string rather than Nothing, so callers can use the
                    ' description without a null check.
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Hands the work to the base default fill with the display key unchanged.
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    ' The friendly name is the class name, so both read "WorkOrderAdjustable".
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Maps a display key to a newly created display item, so each call returns a separate
            ''' instance. Any other key falls through to the base implementation.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case Keys.WorkOrderAdjustable.List
                        Return New Keys.WorkOrderAdjustable.DisplayList
                End Select
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class
#End Region

#Region "WorkOrder Report Display Class"
        Partial Public Class WorkOrderReport
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' NameOf yields "WorkOrderReport", the shared prefix of the five keys below.
            ''' </summary>
            Friend Const ClassName As String = NameOf(WorkOrderReport)

#Region "Display Keys"
            ''' <summary>
            ''' The WithPhone, WithCircuit and CustomFields keys extend this List key with one more
            ''' dotted segment. ListByOrg is a sibling segment, giving "WorkOrderReport.ListByOrg".
            ''' </summary>
            Public Const List As String = ClassName & ".List"
            Public Const ListWithPhone As String = ClassName & ".List.WithPhone"
            Public Const ListWithCircuit As String = ClassName & ".List.WithCircuit"
            Public Const ListCustomFields As String = ClassName & ".List.CustomFields"
            Public Const ListByOrg As String = ClassName & ".ListByOrg"
#End Region

            Public Overrides ReadOnly Property Description As String
                Get
                    ' Empty description, as for the other display classes in this file.
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Uses the base default fill with the key passed through unchanged, as
                ' WorkOrderAdjustable does.
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Each of the five report keys yields a new item of its nested class. Because the
            ''' Select Case matches exact strings, a key spelled differently reaches
            ''' MyBase.GetDisplayItemClass instead.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case Keys.WorkOrderReport.List
                        Return New Keys.WorkOrderReport.DisplayList
                    Case Keys.WorkOrderReport.ListWithPhone
                        Return New Keys.WorkOrderReport.DisplayListWithPhone
                    Case Keys.WorkOrderReport.ListWithCircuit
                        Return New Keys.WorkOrderReport.DisplayListWithCircuit
                    Case Keys.WorkOrderReport.ListCustomFields
                        Return New Keys.WorkOrderReport.DisplayListCustomFields
                    Case Keys.WorkOrderReport.ListByOrg
                        Return New Keys.WorkOrderReport.DisplayListByOrg
                End Select
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function


#Region "Display Items"
#Region "List No Meta Fields"
            ''' <summary>
            ''' Report list over the plain work-order view. Its Fill calls
            ''' Fill_SkipGuidWithoutRelationship with ForExistingRecords, whereas the phone and
            ''' circuit items call Fill_SkipGuidDataType.
            ''' </summary>
            Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of Schema.View.WorkOrderListView)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return Keys.WorkOrderReport.List
                    End Get
                End Property


                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' Every field this helper adds is read-only for existing records.
                    Fill_SkipGuidWithoutRelationship(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)

                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' No parent field for the plain list; DisplayListByOrg overrides this with
                        ' the organization GUID field.
                        Return String.Empty
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Sorts newest first by Open_Date. The column name comes from SchemaRef.Fn
                        ' on the work-order view rather than being hard-coded, and " DESC" is
                        ' appended to it.
                        Return {SchemaRef.Fn(Schema.View.WorkOrderListView.Fields.Open_Date) & " DESC"}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        ' Returns True here and, through inheritance, for DisplayListByOrg as
                        ' well.
                        Return True
                    End Get
                End Property
            End Class
#End Region

#Region "List By Org No Meta Fields"

            ''' <summary>
            ''' Organization-scoped variant. It inherits Fill, the ordering and SkipFillSchema from
            ''' DisplayList and changes only the key and the parent field.
            ''' </summary>
            Public Class DisplayListByOrg
                Inherits WorkOrderReport.DisplayList

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        ' Returns the ListByOrg key so this item reports its own key rather than
                        ' the inherited List key.
                        Return Keys.WorkOrderReport.ListByOrg
                    End Get
                End Property


                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' Names OrganizationGUID on the work-order view as the parent GUID field;
                        ' this is the only data difference from DisplayList.
                        Return SchemaRef.Fn(Schema.View.WorkOrderListView.Fields.OrganizationGUID)
                    End Get
                End Property

            End Class
#End Region

#Region "List With Phone No Meta Fields"

            ''' <summary>
            ''' Phone report list over the phone view: read-only for existing records, no parent
            ''' field, and newest Open_Date first.
            ''' </summary>
            Public Class DisplayListWithPhone
                Inherits Interfaces.DisplayItemBase(Of Schema.View.WorkOrderListViewWithPhone)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return Keys.WorkOrderReport.ListWithPhone
                    End Get
                End Property


                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' Uses the Guid-data-type helper, unlike DisplayList's relationship-based
                    ' helper.
                    Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)

                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        Return String.Empty
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Open_Date is resolved on the phone view, so the sort name belongs to
                        ' that view.
                        Return {SchemaRef.Fn(Schema.View.WorkOrderListViewWithPhone.Fields.Open_Date) & " DESC"}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return True
                    End Get
                End Property
            End Class
#End Region

#Region "List With Circuit No Meta Fields"

            ''' <summary>
            ''' Circuit report list built the same way as the phone list, but typed on the circuit
            ''' view so that SchemaRef resolves names there.
            ''' </summary>
            Public Class DisplayListWithCircuit
                Inherits Interfaces.DisplayItemBase(Of Schema.View.WorkOrderListViewWithCircuit)

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return Keys.WorkOrderReport.ListWithCircuit
                    End Get
                End Property


                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)

                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        Return String.Empty
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Newest first by the circuit view's Open_Date.
                        Return {SchemaRef.Fn(Schema.View.WorkOrderListViewWithCircuit.Fields.Open_Date) & " DESC"}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return True
                    End Get
                End Property
            End Class
#End Region

#End Region

        End Class
#End Region

    End Class
#End Region

End Namespace
