' Describes four display layouts for cell-phone records. Each one is a nested class that binds a
' schema type to a display key and fills a display schema through base-class helpers. Each Fill
' call pairs a field selection with a read-only rule. OrderByFields gives the sort, and
' ParentGUIDFieldName names the field that ties rows to a parent, or is empty where there is none.
' All four items return True from SkipFillSchema, and every one of them sorts by telephone number.
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Schema

Namespace Display
Partial Public Class Keys

    Partial Public Class CellPhone
        Inherits DisplayClassBase

        ''' <summary>
        ''' Work-order picker over CellPhoneList. It has no DisplayKey override, so its key is
        ''' whatever DisplayItemBase supplies.
        ''' </summary>
        Public Class DisplayWorkOrderSelect
            Inherits DisplayItemBase(Of CellPhoneList)

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Passes ForExistingRecords as the read-only rule, unlike DisplayList below, which
                ' passes Editable.
                Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    ' Returns the record's own GUID field instead of an empty string, unlike the
                    ' other three items here, so this item's parent field is the cell phone's own
                    ' key column.
                    Return SchemaRef.Fn(CellPhoneList.Fields.GUID)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' A new array is built on every get, so a caller that changes the returned
                    ' array does not affect later reads.
                    Return New String() {SchemaRef.Fn(CellPhoneList.Fields.Telephone_Number)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class

        Public Class DisplayList
            Inherits DisplayItemBase(Of CellPhoneList)

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' The four GUID columns collected here go to Fill_CustomList alongside
                ' Visibility.FalseValue, the same value Circuit.DisplayList gives to Guid-typed
                ' columns.
                Dim ExcludeList As New List(Of String)
                ExcludeList.Add(SchemaRef.Fn(CellPhoneList.Fields.GUID))
                ExcludeList.Add(SchemaRef.Fn(CellPhoneList.Fields.SiteGUID))
                ExcludeList.Add(SchemaRef.Fn(CellPhoneList.Fields.OrganizationGUID))
                ExcludeList.Add(SchemaRef.Fn(CellPhoneList.Fields.BillingAccountGUID))
                ' Adding a column to ExcludeList moves it into the group paired with FalseValue;
                ' every column in this item gets the Editable rule.
                Fill_CustomList(displaySchema, displayKey, ExcludeList, BaseDisplayCustomization.Visibility.FalseValue, BaseDisplayCustomization.IsReadonly.Editable)

            End Sub

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {SchemaRef.Fn(CellPhoneList.Fields.Telephone_Number)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Detail list over CellPhoneMain rather than CellPhoneList, so its field enumeration and
        ''' sort column come from that schema type.
        ''' </summary>
        Public Class DisplayListCellPhoneDetails
            Inherits DisplayItemBase(Of CellPhoneMain)

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Only PIN_Number and Sim_Number go in this list, which is paired with
                ' Visibility.FalseValue.
                Dim InclusionList As List(Of String) = New List(Of String)
                InclusionList.Add(SchemaRef.Fn(CellPhoneMain.Fields.PIN_Number))
                InclusionList.Add(SchemaRef.Fn(CellPhoneMain.Fields.Sim_Number))
                Dim EmptyList As List(Of String) = New List(Of String)
                ' This is the seven-argument Fill_CustomList overload: the empty list fills its
                ' second list slot, ForExistingRecords is the read-only rule and False is the last
                ' flag.
                Fill_CustomList(displaySchema, displayKey, InclusionList, BaseDisplayCustomization.Visibility.FalseValue, EmptyList, BaseDisplayCustomization.IsReadonly.ForExistingRecords, False)
            End Sub

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return ListCellPhoneDetails
                End Get
            End Property

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    Return String.Empty

                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {SchemaRef.Fn(CellPhoneMain.Fields.Telephone_Number)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return True
                End Get
            End Property

        End Class

        ''' <summary>
        ''' Customer-code list over CellPhoneCustomerCode, filled the same way as the work-order
        ''' select but registered under its own key, with no parent field.
        ''' </summary>
        Public Class DisplayListCellPhoneCustomerCodes
            Inherits DisplayItemBase(Of CellPhoneCustomerCode)

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return ListCellPhoneCustomerCodes
                End Get
            End Property

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    Return String.Empty

                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {SchemaRef.Fn(CellPhoneCustomerCode.Fields.Telephone_Number)}
                End Get
            End Property
            ''' <summary>
            ''' True here, as in every item of this class; the CellPhoneType items return False
            ''' instead.
            ''' </summary>
            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return True
                End Get
            End Property

        End Class


    End Class


End Class
End Namespace
