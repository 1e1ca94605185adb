' Registers the display keys for vendor invoice call-charge, call-detail, exchange-rate and
' work-flow screens, and maps each key to the object or schema that describes that screen. Each
' nested class inherits DisplayClassBase, and its key constants, such as
' "WorkFlowMain.List.TimeFrames", join the class name and a view name with dots. Each class
' overrides GetDisplayItemClass, FillDisplaySchema or both. The vendor and currency classes hand
' schema filling to FillDisplaySchemaDefault. WorkFlow and WorkFlowMain build their schemas here:
' they set SourceSchema, add columns through Fill__SingleField with a read-only mode and a
' visibility flag, then name the DisplayTable after the source table or view. Keys that match
' nothing go to the base class or to ThrowDisplayItemClassNotFoundException.
Option Explicit On
Option Strict On

Imports Unique.CAIRS.Common.Services.Schema
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Core
Imports Unique.CAIRS.Common.Services
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Schema.Reports
Imports Unique.CAIRS.Common.Display.Interfaces

Namespace Display
    Partial Public Class Keys

        Partial Public Class VendorInvoiceCallChargeDetailUnbilled
            Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

            ''' <summary>
            ''' Maps a display key to a newly constructed display item on every call. Only this
            ''' class's List and ListSingle keys are matched, and the match is on the whole key
            ''' string exactly.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase
                Select Case displayKey
                    Case VendorInvoiceCallChargeDetailUnbilled.List : Return New VendorInvoiceCallChargeDetailUnbilled.DisplayList
                    Case VendorInvoiceCallChargeDetailUnbilled.ListSingle : Return New VendorInvoiceCallChargeDetailUnbilled.DisplayListSingle
                End Select
                ' Any key not matched above, including a key from another class, is passed to the
                ' base implementation, and its result is returned unchanged.
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class VendorInvoiceCallChargeSummaryAll
            Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

            ''' <summary>
            ''' DisplayClassName returns this value, and FriendlyName returns DisplayClassName, so
            ''' all three read "VendorInvoiceCallChargeSummaryAll". Renaming it changes both
            ''' reported names.
            ''' </summary>
            Friend Const ClassName As String = "VendorInvoiceCallChargeSummaryAll"

            ''' <summary>
            ''' The key starts with ClassName and a dot. GetDisplayItemClass compares against this
            ''' exact text, so any change here must be matched wherever the key is stored or passed.
            ''' </summary>
            Public Const List As String = "VendorInvoiceCallChargeSummaryAll.List"

            ''' <summary>
            ''' No description text is supplied. The property returns an empty string rather than
            ''' Nothing.
            ''' </summary>
            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            ''' <summary>
            ''' Nothing is customised for this class. Every key, known or not, goes to
            ''' FillDisplaySchemaDefault together with the schema object to fill.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' Returns DisplayClassName rather than a separate label, so the friendly name is the
            ''' bare class name.
            ''' </summary>
            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Only the List key yields a DisplayList. For example,
            ''' "VendorInvoiceCallChargeSummaryAll.List" matches, but
            ''' "VendorInvoiceCallChargeSummaryAll.List.Extra" does not and falls to the base call.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase
                Select Case displayKey
                    Case VendorInvoiceCallChargeSummaryAll.List : Return New VendorInvoiceCallChargeSummaryAll.DisplayList
                End Select
                ' This fallback is reached for every key other than List.
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class VendorImportCallDetailAll
            Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

            ''' <summary>
            ''' Serves as both DisplayClassName and FriendlyName, and forms the prefix of the two
            ''' keys below.
            ''' </summary>
            Friend Const ClassName As String = "VendorImportCallDetailAll"

            Public Const List As String = "VendorImportCallDetailAll.List"
            ''' <summary>
            ''' Extends the List key with ".SingleInvoice". Select Case compares whole strings, so
            ''' neither key matches the other, and each maps to its own item class.
            ''' </summary>
            Public Const ListSingleInvoice As String = "VendorImportCallDetailAll.List.SingleInvoice"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            ''' <summary>
            ''' Same default filling as the other vendor classes. The key is not inspected here, so
            ''' List and ListSingleInvoice both rely on FillDisplaySchemaDefault to tell them apart.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Two keys give two item classes: List returns DisplayList, and ListSingleInvoice
            ''' returns DisplayListSingleInvoice.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase
                Select Case displayKey
                    Case VendorImportCallDetailAll.List : Return New VendorImportCallDetailAll.DisplayList
                    Case VendorImportCallDetailAll.ListSingleInvoice : Return New VendorImportCallDetailAll.DisplayListSingleInvoice
                End Select
                ' Keys other than these two fall through to the base class.
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class VendorImportCallDetailBilled
            Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

            ''' <summary>
            ''' Prefix of both keys below and the value reported by DisplayClassName and
            ''' FriendlyName.
            ''' </summary>
            Friend Const ClassName As String = "VendorImportCallDetailBilled"

            Public Const List As String = "VendorImportCallDetailBilled.List"
            ''' <summary>
            ''' Same ".List.SingleInvoice" pattern as VendorImportCallDetailAll, but the prefix is
            ''' this class name, so keys from the two classes never collide.
            ''' </summary>
            Public Const ListSingleInvoice As String = "VendorImportCallDetailBilled.List.SingleInvoice"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            ''' <summary>
            ''' All keys use the default schema fill.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' List returns DisplayList and ListSingleInvoice returns DisplayListSingleInvoice,
            ''' each newly constructed.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase
                Select Case displayKey
                    Case VendorImportCallDetailBilled.List : Return New VendorImportCallDetailBilled.DisplayList
                    Case VendorImportCallDetailBilled.ListSingleInvoice : Return New VendorImportCallDetailBilled.DisplayListSingleInvoice
                End Select
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class VendorImportCallDetailUnbilled
            Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

            ''' <summary>
            ''' Prefix of both keys below and the value reported by DisplayClassName and
            ''' FriendlyName.
            ''' </summary>
            Friend Const ClassName As String = "VendorImportCallDetailUnbilled"

            Public Const List As String = "VendorImportCallDetailUnbilled.List"
            ''' <summary>
            ''' The single-invoice variant of the List key. It is a distinct string, so it needs its
            ''' own Case below.
            ''' </summary>
            Public Const ListSingleInvoice As String = "VendorImportCallDetailUnbilled.List.SingleInvoice"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            ''' <summary>
            ''' All keys use the default schema fill.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Same two-way mapping as the Billled and All classes, each Case returning a new item
            ''' of this class's own nested types.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase
                Select Case displayKey
                    Case VendorImportCallDetailUnbilled.List : Return New VendorImportCallDetailUnbilled.DisplayList
                    Case VendorImportCallDetailUnbilled.ListSingleInvoice : Return New VendorImportCallDetailUnbilled.DisplayListSingleInvoice
                End Select
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class VendorInvoiceExchangeRate
            Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

            ''' <summary>
            ''' Prefix of the List key and the value behind DisplayClassName and FriendlyName.
            ''' </summary>
            Friend Const ClassName As String = "VendorInvoiceExchangeRate"

            Public Const List As String = "VendorInvoiceExchangeRate.List"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            ''' <summary>
            ''' All keys use the default schema fill.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Only List is recognised, which returns a new DisplayList.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase
                Select Case displayKey
                    Case VendorInvoiceExchangeRate.List : Return New VendorInvoiceExchangeRate.DisplayList
                End Select
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class CurrencyExchangeRateType
            Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

            ''' <summary>
            ''' Prefix of both keys below and the value behind DisplayClassName and FriendlyName.
            ''' </summary>
            Friend Const ClassName As String = "CurrencyExchangeRateType"

            Public Const List As String = "CurrencyExchangeRateType.List"
            ''' <summary>
            ''' Unlike most classes here, this one also has an InsertUpdate key, which maps to its
            ''' own item class in GetDisplayItemClass.
            ''' </summary>
            Public Const InsertUpdate As String = "CurrencyExchangeRateType.InsertUpdate"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Both keys rely on FillDisplaySchemaDefault; no per-key layout is built here.
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' List returns DisplayList and InsertUpdate returns DisplayInsertUpdate. Anything else
            ''' goes to the base class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase
                Select Case displayKey
                    Case CurrencyExchangeRateType.List : Return New CurrencyExchangeRateType.DisplayList
                    Case CurrencyExchangeRateType.InsertUpdate : Return New CurrencyExchangeRateType.DisplayInsertUpdate
                End Select
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class VendorImportBilledCallDetail
            Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

            ''' <summary>
            ''' Prefix of the List key and the value behind DisplayClassName and FriendlyName.
            ''' </summary>
            Friend Const ClassName As String = "VendorImportBilledCallDetail"

            Public Const List As String = "VendorImportBilledCallDetail.List"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Only List is recognised, which returns a new DisplayList.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase
                Select Case displayKey
                    Case VendorImportBilledCallDetail.List : Return New VendorImportBilledCallDetail.DisplayList
                End Select
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class VendorInvoiceListBilledCallCharge
            Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

            ''' <summary>
            ''' Prefix of the List key and the value behind DisplayClassName and FriendlyName.
            ''' </summary>
            Friend Const ClassName As String = "VendorInvoiceListBilledCallCharge"

            Public Const List As String = "VendorInvoiceListBilledCallCharge.List"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Only List is recognised. Other keys reach the base implementation.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase
                Select Case displayKey
                    Case VendorInvoiceListBilledCallCharge.List : Return New VendorInvoiceListBilledCallCharge.DisplayList
                End Select
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class VendorInvoiceAllChargeSummary
            Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

            ''' <summary>
            ''' Prefix of the List key and the value behind DisplayClassName and FriendlyName.
            ''' </summary>
            Friend Const ClassName As String = "VendorInvoiceAllChargeSummary"

            Public Const List As String = "VendorInvoiceAllChargeSummary.List"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Only List is recognised, which returns a new DisplayList.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase
                Select Case displayKey
                    Case VendorInvoiceAllChargeSummary.List : Return New VendorInvoiceAllChargeSummary.DisplayList
                End Select
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        ''' <summary>
        ''' Builds its display schemas itself rather than through FillDisplaySchemaDefault. Both
        ''' keys read the WorkFlowMain schema: List gives a two-column grid, and InsertUpdate gives
        ''' a form over every column.
        ''' </summary>
        Public Class WorkFlow
            Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

            Friend Const ClassName As String = "WorkFlow"

            Public Const InsertUpdate As String = "WorkFlow.InsertUpdate"
            Public Const List As String = "WorkFlow.List"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            ''' <summary>
            ''' Every call goes through Fill_WorkFlow, which chooses the layout by key.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Fill_WorkFlow(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' SourceSchema is assigned before dispatching, so both layouts describe a WorkFlowMain
            ''' source.
            ''' </summary>
            Private Sub Fill_WorkFlow(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                displaySchema.SourceSchema = New Unique.CAIRS.Common.Schema.WorkFlowMain

                Select Case displayKey
                    Case WorkFlow.List : Fill_WorkFlow_List(displaySchema, displayKey)
                    Case WorkFlow.InsertUpdate : Fill_WorkFlow_InsertUpdate(displaySchema, displayKey)
                    ' Any key other than the two constants is handed to
                    ' ThrowDisplayItemClassNotFoundException, and no layout is filled.
                    Case Else : ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' The List layout has two WorkFlowMain columns, both read-only for existing records.
            ''' GUID is carried but hidden, and WorkFlow_Name is the one visible column.
            ''' </summary>
            Private Sub Fill_WorkFlow_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim workFlowSchema As New Unique.CAIRS.Common.Schema.WorkFlowMain
                With workFlowSchema.DBFields
                    ' GUID is added with Visibility.FalseValue. It becomes part of the display
                    ' table without being shown.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, workFlowSchema(Unique.CAIRS.Common.Schema.WorkFlowMain.Fields.GUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, workFlowSchema.TableName, BaseDisplayCustomization.Visibility.FalseValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, workFlowSchema(Unique.CAIRS.Common.Schema.WorkFlowMain.Fields.WorkFlow_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, workFlowSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                    ' TableName is set after the fields are added, and it takes the schema's own
                    ' table name so the display table is named like its source.
                    displaySchema.DisplayTable.TableName = workFlowSchema.TableName
                End With
            End Sub

            ''' <summary>
            ''' The InsertUpdate layout loops over every DBField of WorkFlowMain instead of a fixed
            ''' list, so a column added to that schema appears on the form with no change here.
            ''' </summary>
            Private Sub Fill_WorkFlow_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim workFlowSchema As New Unique.CAIRS.Common.Schema.WorkFlowMain
                With workFlowSchema.DBFields
                    For Each field As Unique.Utilities.DBField In workFlowSchema.DBFields
                        ' The flags are derived from PermName. For "GUID",
                        ' FillReadOnlyBooleanToEnum gets True and FillVisibleBooleanToEnum gets
                        ' False, so the column is read-only and hidden. For "WorkFlow_Name", the
                        ' arguments are False and True, so it is editable and shown.
                        Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Keys.FillReadOnlyBooleanToEnum(field.PermName = "GUID"), workFlowSchema.TableName, Keys.FillVisibleBooleanToEnum(field.PermName <> "GUID"))
                    Next
                    ' Set after the loop so the table is named once every field is in place.
                    displaySchema.DisplayTable.TableName = workFlowSchema.TableName
                End With
            End Sub

        End Class

        ''' <summary>
        ''' Reads the same WorkFlowMain source as WorkFlow for its List and InsertUpdate keys. It
        ''' also serves four child lists, each of which replaces SourceSchema with its own table or
        ''' view.
        ''' </summary>
        Public Class WorkFlowMain
            Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

            Friend Const ClassName As String = "WorkFlowMain"

            Public Const InsertUpdate As String = "WorkFlowMain.InsertUpdate"
            Public Const List As String = "WorkFlowMain.List"
            ''' <summary>
            ''' The child-list keys extend "WorkFlowMain.List" with a suffix, but the whole strings
            ''' are compared, so none of them is confused with List.
            ''' </summary>
            Public Const ListTimeFrames As String = "WorkFlowMain.List.TimeFrames"
            Public Const ListWorkCenters As String = "WorkFlowMain.List.WorkCenters"
            Public Const ListDataFields As String = "WorkFlowMain.List.DataFields"
            Public Const ListComponents As String = "WorkFlowMain.List.Components"

            ''' <summary>
            ''' A compile-time Boolean constant, fixed at False, so any reader of it sees False.
            ''' </summary>
            Public Const ShowPositionFields As Boolean = False

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            ''' <summary>
            ''' All six keys go through Fill_WorkFlowMain.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Fill_WorkFlowMain(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Order matters here: the default source is set first, then the key picks a layout.
            ''' The four child methods overwrite SourceSchema, while List and InsertUpdate keep the
            ''' WorkFlowMain assigned here.
            ''' </summary>
            Private Sub Fill_WorkFlowMain(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                displaySchema.SourceSchema = New Unique.CAIRS.Common.Schema.WorkFlowMain

                Select Case displayKey
                    Case WorkFlowMain.List : Fill_WorkFlowMain_List(displaySchema, displayKey)
                    Case WorkFlowMain.InsertUpdate : Fill_WorkFlowMain_InsertUpdate(displaySchema, displayKey)
                    Case WorkFlowMain.ListTimeFrames : Fill_WorkFlowMain_ListTimeFrames(displaySchema, displayKey)
                    Case WorkFlowMain.ListWorkCenters : Fill_WorkFlowMain_ListWorkCenters(displaySchema, displayKey)
                    Case WorkFlowMain.ListDataFields : Fill_WorkFlowMain_ListDataFields(displaySchema, displayKey)
                    Case WorkFlowMain.ListComponents : Fill_WorkFlowMain_ListComponents(displaySchema, displayKey)
                    ' Unknown keys, including the keys of other classes, are handed to
                    ' ThrowDisplayItemClassNotFoundException before any field is added.
                    Case Else : ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

            ''' <summary>
            ''' Same two-column layout as WorkFlow's List: GUID is hidden, and WorkFlow_Name is
            ''' visible and read-only for existing records.
            ''' </summary>
            Private Sub Fill_WorkFlowMain_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim workFlowMainSchema As New Unique.CAIRS.Common.Schema.WorkFlowMain
                With workFlowMainSchema.DBFields
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, workFlowMainSchema(Unique.CAIRS.Common.Schema.WorkFlowMain.Fields.GUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, workFlowMainSchema.TableName, BaseDisplayCustomization.Visibility.FalseValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, workFlowMainSchema(Unique.CAIRS.Common.Schema.WorkFlowMain.Fields.WorkFlow_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, workFlowMainSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                    ' The display table takes WorkFlowMain's table name.
                    displaySchema.DisplayTable.TableName = workFlowMainSchema.TableName
                End With
            End Sub

            ''' <summary>
            ''' Lists time frames from the WorkFlowTimeFrame table instead of WorkFlowMain.
            ''' </summary>
            Private Sub Fill_WorkFlowMain_ListTimeFrames(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Replaces the WorkFlowMain source set by Fill_WorkFlowMain. Without this line,
                ' the columns would come from WorkFlowTimeFrame while SourceSchema still pointed
                ' at WorkFlowMain.
                displaySchema.SourceSchema = New Unique.CAIRS.Common.Schema.WorkFlowTimeFrame

                ' A second, separate instance is used only to look up fields and the table name.
                ' SourceSchema keeps the one created above.
                Dim timeFrameSchema As New Unique.CAIRS.Common.Schema.WorkFlowTimeFrame
                With timeFrameSchema.DBFields
                    ' WorkFlowGUID is added hidden, which leaves Time_Frame as the only visible
                    ' column.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, timeFrameSchema(Unique.CAIRS.Common.Schema.WorkFlowTimeFrame.Fields.WorkFlowGUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, timeFrameSchema.TableName, BaseDisplayCustomization.Visibility.FalseValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, timeFrameSchema(Unique.CAIRS.Common.Schema.WorkFlowTimeFrame.Fields.Time_Frame), BaseDisplayCustomization.IsReadonly.ForExistingRecords, timeFrameSchema.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                    ' Named after WorkFlowTimeFrame's table, matching the replaced SourceSchema.
                    displaySchema.DisplayTable.TableName = timeFrameSchema.TableName
                End With
            End Sub

            ''' <summary>
            ''' Work centres come from a view, so fields are fetched with ViewFieldItem and the
            ''' table is named from ViewName rather than TableName.
            ''' </summary>
            Private Sub Fill_WorkFlowMain_ListWorkCenters(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Overrides the default WorkFlowMain source with the work-centre view.
                displaySchema.SourceSchema = New Unique.CAIRS.Common.Schema.View.WorkFlowWorkCenterView

                Dim workFlowWorkCenter As New Unique.CAIRS.Common.Schema.View.WorkFlowWorkCenterView
                With workFlowWorkCenter.ViewFields
                    ' WorkFlowGUID and GUID are both carried hidden, so each row holds both
                    ' identifiers without showing either.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, workFlowWorkCenter.ViewFieldItem(Unique.CAIRS.Common.Schema.View.WorkFlowWorkCenterView.Fields.WorkFlowGUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, workFlowWorkCenter.ViewName, BaseDisplayCustomization.Visibility.FalseValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, workFlowWorkCenter.ViewFieldItem(Unique.CAIRS.Common.Schema.View.WorkFlowWorkCenterView.Fields.GUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, workFlowWorkCenter.ViewName, BaseDisplayCustomization.Visibility.FalseValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, workFlowWorkCenter.ViewFieldItem(Unique.CAIRS.Common.Schema.View.WorkFlowWorkCenterView.Fields.Work_Center_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, workFlowWorkCenter.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                    ' Time_Frame and PositionInTimeFrame are hidden as well. Of the six columns
                    ' added, only Work_Center_Name and Optional_Stop are visible.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, workFlowWorkCenter.ViewFieldItem(Unique.CAIRS.Common.Schema.View.WorkFlowWorkCenterView.Fields.Time_Frame), BaseDisplayCustomization.IsReadonly.ForExistingRecords, workFlowWorkCenter.ViewName, BaseDisplayCustomization.Visibility.FalseValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, workFlowWorkCenter.ViewFieldItem(Unique.CAIRS.Common.Schema.View.WorkFlowWorkCenterView.Fields.PositionInTimeFrame), BaseDisplayCustomization.IsReadonly.ForExistingRecords, workFlowWorkCenter.ViewName, BaseDisplayCustomization.Visibility.FalseValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, workFlowWorkCenter.ViewFieldItem(Unique.CAIRS.Common.Schema.View.WorkFlowWorkCenterView.Fields.Optional_Stop), BaseDisplayCustomization.IsReadonly.ForExistingRecords, workFlowWorkCenter.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                    ' Uses ViewName, because this schema is a view and the display table should be
                    ' named after it.
                    displaySchema.DisplayTable.TableName = workFlowWorkCenter.ViewName
                End With
            End Sub

            ''' <summary>
            ''' Data fields also come from a view: five columns, three of them visible.
            ''' </summary>
            Private Sub Fill_WorkFlowMain_ListDataFields(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Overrides the default WorkFlowMain source with the data-fields view.
                displaySchema.SourceSchema = New Unique.CAIRS.Common.Schema.View.WorkFlowDataFieldsView

                Dim workFlowDataField As New Unique.CAIRS.Common.Schema.View.WorkFlowDataFieldsView
                With workFlowDataField.ViewFields
                    ' WorkFlowWorkCenterAssocGUID is carried hidden and ties each data-field row
                    ' to its work-centre association value.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, workFlowDataField.ViewFieldItem(Unique.CAIRS.Common.Schema.View.WorkFlowDataFieldsView.Fields.WorkFlowWorkCenterAssocGUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, workFlowDataField.ViewName, BaseDisplayCustomization.Visibility.FalseValue)
                    ' Group_Name is loaded but hidden. Field_Name, Required and Position are the
                    ' visible columns.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, workFlowDataField.ViewFieldItem(Unique.CAIRS.Common.Schema.View.WorkFlowDataFieldsView.Fields.Group_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, workFlowDataField.ViewName, BaseDisplayCustomization.Visibility.FalseValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, workFlowDataField.ViewFieldItem(Unique.CAIRS.Common.Schema.View.WorkFlowDataFieldsView.Fields.Field_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, workFlowDataField.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, workFlowDataField.ViewFieldItem(Unique.CAIRS.Common.Schema.View.WorkFlowDataFieldsView.Fields.Required), BaseDisplayCustomization.IsReadonly.ForExistingRecords, workFlowDataField.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, workFlowDataField.ViewFieldItem(Unique.CAIRS.Common.Schema.View.WorkFlowDataFieldsView.Fields.Position), BaseDisplayCustomization.IsReadonly.ForExistingRecords, workFlowDataField.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
                    ' Named after the data-fields view.
                    displaySchema.DisplayTable.TableName = workFlowDataField.ViewName
                End With
            End Sub

            ''' <summary>
            ''' Components use a table schema, not a view, so fields come from the indexer and the
            ''' name from TableName.
            ''' </summary>
            Private Sub Fill_WorkFlowMain_ListComponents(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Overrides the default WorkFlowMain source with WorkFlowComponentAssociation.
                displaySchema.SourceSchema = New Unique.CAIRS.Common.Schema.WorkFlowComponentAssociation

                Dim workFlowComponentAsso As New Unique.CAIRS.Common.Schema.WorkFlowComponentAssociation
                With workFlowComponentAsso.DBFields
                    ' The association GUID is hidden. Data_Component, Required and Position, added
                    ' below, are shown.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, workFlowComponentAsso(Unique.CAIRS.Common.Schema.WorkFlowComponentAssociation.Fields.WorkFlowWorkCenterAssocGUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, workFlowComponentAsso.TableName, BaseDisplayCustomization.Visibility.FalseValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, workFlowComponentAsso(Unique.CAIRS.Common.Schema.WorkFlowComponentAssociation.Fields.Data_Component), BaseDisplayCustomization.IsReadonly.ForExistingRecords, workFlowComponentAsso.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, workFlowComponentAsso(Unique.CAIRS.Common.Schema.WorkFlowComponentAssociation.Fields.Required), BaseDisplayCustomization.IsReadonly.ForExistingRecords, workFlowComponentAsso.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, workFlowComponentAsso(Unique.CAIRS.Common.Schema.WorkFlowComponentAssociation.Fields.Position), BaseDisplayCustomization.IsReadonly.ForExistingRecords, workFlowComponentAsso.TableName, BaseDisplayCustomization.Visibility.TrueValue)
                    ' Named after WorkFlowComponentAssociation's table.
                    displaySchema.DisplayTable.TableName = workFlowComponentAsso.TableName
                End With
            End Sub

            ''' <summary>
            ''' The same every-field form as WorkFlow's InsertUpdate: columns follow WorkFlowMain's
            ''' DBFields, and SourceSchema stays the WorkFlowMain set by Fill_WorkFlowMain.
            ''' </summary>
            Private Sub Fill_WorkFlowMain_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim workFlowMainSchema As New Unique.CAIRS.Common.Schema.WorkFlowMain
                With workFlowMainSchema.DBFields
                    For Each field As Unique.Utilities.DBField In workFlowMainSchema.DBFields
                        ' Only a field whose PermName equals "GUID" is read-only and hidden. Every
                        ' other field is editable and visible. So a schema with GUID and
                        ' WorkFlow_Name yields one hidden read-only column and one editable
                        ' visible one.
                        Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Keys.FillReadOnlyBooleanToEnum(field.PermName = "GUID"), workFlowMainSchema.TableName, Keys.FillVisibleBooleanToEnum(field.PermName <> "GUID"))
                    Next
                    displaySchema.DisplayTable.TableName = workFlowMainSchema.TableName
                End With
            End Sub

        End Class

        Partial Public Class WorkFlowTimeFrame
            Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

            ''' <summary>
            ''' Value behind DisplayClassName and FriendlyName, and the prefix of both keys below.
            ''' </summary>
            Friend Const ClassName As String = "WorkFlowTimeFrame"

            Public Const List As String = "WorkFlowTimeFrame.List"
            ''' <summary>
            ''' Key for the insert/update view, beside List.
            ''' </summary>
            Public Const InsertUpdate As String = "WorkFlowTimeFrame.InsertUpdate"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Every key, known or not, is delegated to Fill_WorkFlowTimeFrame. That method
                ' alone decides the layout and what happens for an unknown key.
                Fill_WorkFlowTimeFrame(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' Returns DisplayClassName, so the friendly name is "WorkFlowTimeFrame".
            ''' </summary>
            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

        End Class


    End Class

End Namespace
