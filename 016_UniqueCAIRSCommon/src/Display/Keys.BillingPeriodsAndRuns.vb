' Maps string display keys to display-item objects for billing-period, billing-run,
' dynamic-billing report and funded-program classes. Each of these is a nested partial class of
' Keys that inherits Interfaces.DisplayClassBase. Each class publishes its keys as string
' constants such as "<ClassName>.List", "<ClassName>.InsertUpdate" or deeper dotted forms. A
' caller passes one of those constants to GetDisplayItemClass, which returns a newly constructed
' DisplayItemBase when the key matches and otherwise hands the key to the base class. Most classes
' also report a fixed ClassName through DisplayClassName and FriendlyName, return an empty
' Description, and pass FillDisplaySchema straight to the inherited FillDisplaySchemaDefault;
' nothing is stored between calls, so no call order is required.
Namespace Display
Partial Public Class Keys

    Partial Public Class BillingPeriodCallTransfer
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' The key text starts with the class name, as every key here does. Callers should pass
        ''' this constant rather than retype the text, because GetDisplayItemClass compares whole
        ''' strings and a key that differs in any character, such as a trailing space, falls to Case
        ''' Else.
        ''' </summary>
        Public Const List As String = "BillingPeriodCallTransfer.List"

        ''' <summary>
        ''' This class block handles only the List key and does not override Description,
        ''' DisplayClassName or FriendlyName, so those keep their inherited behaviour.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            ' A displayKey of Nothing compares like an empty string in VB. No constant here is
            ' empty, so Nothing reaches Case Else and the base class decides what to do with it.
            Select Case displayKey
                Case List
                    ' A fresh DisplayList is built on every call, so two lookups of the same key
                    ' never share an instance, and state set on one returned item cannot carry
                    ' over to the next.
                    Return New DisplayList
                Case Else
                    ' An unmatched key is not rejected here. The base implementation receives the
                    ' same string, so keys it recognises still resolve.
                    Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

    End Class

    Partial Public Class BillingPeriodAggregate
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' Friend keeps the raw name visible only inside the assembly; outside code reads it
        ''' through DisplayClassName. It also equals the prefix of each key below, for example
        ''' "BillingPeriodAggregate" + ".List" gives the List value.
        ''' </summary>
        Friend Const ClassName As String = "BillingPeriodAggregate"
        Public Const List As String = "BillingPeriodAggregate.List"
        ''' <summary>
        ''' This is a second key, distinct from List, so GetDisplayItemClass can return a different
        ''' item type for inserting or updating than for listing.
        ''' </summary>
        Public Const InsertUpdate As String = "BillingPeriodAggregate.InsertUpdate"

        ''' <summary>
        ''' It returns String.Empty rather than Nothing, so callers that concatenate the description
        ''' or read its Length get an empty string and no null reference.
        ''' </summary>
        Public Overrides ReadOnly Property Description As String
            Get
                Return String.Empty
            End Get
        End Property

        ''' <summary>
        ''' It exposes the Friend ClassName constant publicly. Because the property is overridable,
        ''' callers that use it rather than the constant will follow any subclass override.
        ''' </summary>
        Public Overrides ReadOnly Property DisplayClassName As String
            Get
                Return ClassName
            End Get
        End Property

        ''' <summary>
        ''' Both arguments go unchanged to the inherited FillDisplaySchemaDefault. This class adds
        ''' no schema fields of its own, so List and InsertUpdate get the same default handling,
        ''' which can vary only through displayKey.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Me.FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        ''' <summary>
        ''' It reads the overridable DisplayClassName rather than ClassName, so a subclass that
        ''' overrides DisplayClassName changes FriendlyName with it. As declared here, both yield
        ''' "BillingPeriodAggregate".
        ''' </summary>
        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Trace: "BillingPeriodAggregate.InsertUpdate" misses List, matches InsertUpdate and
        ''' returns a new DisplayInsertUpdate. "BillingRun.List" matches neither case and goes to
        ''' MyBase.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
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

    Partial Public Class DynamicBillingBilledCallsSummary
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' This name is both the DisplayClassName result and the prefix of the single key below.
        ''' </summary>
        Friend Const ClassName As String = "DynamicBillingBilledCallsSummary"
        ''' <summary>
        ''' This is the class's only key. The class name on its own, without ".List", is not a key
        ''' here.
        ''' </summary>
        Public Const List As String = "DynamicBillingBilledCallsSummary.List"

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

        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            ' The same default schema fill is used for every key this class is given, including
            ' keys that GetDisplayItemClass would pass to the base class.
            Me.FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' "DynamicBillingBilledCallsSummary.List" returns a new DisplayList; any other string,
        ''' including this class's bare name, goes to the base class.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List
                    Return New DisplayList
                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

    End Class

    Partial Public Class BillingPeriodCallChargeTransfer
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' This name differs from BillingPeriodCallTransfer only by "Charge". Their List keys are
        ''' therefore different strings, and each class's GetDisplayItemClass answers only its own.
        ''' </summary>
        Friend Const ClassName As String = "BillingPeriodCallChargeTransfer"
        Public Const List As String = "BillingPeriodCallChargeTransfer.List"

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

        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Me.FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' There is one branch, for the List key; every other value is passed to
        ''' MyBase.GetDisplayItemClass.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List
                    Return New DisplayList
                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

    End Class

    Partial Public Class BillingRun
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' All nine BillingRun keys below begin with this name followed by a dot.
        ''' </summary>
        Friend Const ClassName As String = "BillingRun"
        Public Const List As String = "BillingRun.List"
        Public Const InsertUpdate As String = "BillingRun.InsertUpdate"
        ''' <summary>
        ''' Keys at the third level share the "BillingRun.List." prefix but are matched as whole
        ''' strings, not by prefix. "BillingRun.List" on its own therefore returns DisplayList and
        ''' never one of the specialised list items.
        ''' </summary>
        Public Const ListByBillingPeriod As String = "BillingRun.List.ByBillingPeriod"
        Public Const ListAggregateByRun As String = "BillingRun.List.AggregateByRun"
        ''' <summary>
        ''' Together with the next key, this separates imported calls from imported call charges for
        ''' a run. The two texts differ only in "Charges", so each selects its own item type.
        ''' </summary>
        Public Const ListImportedCallsByRun As String = "BillingRun.List.ImportedCallsByRun"
        Public Const ListImportedCallChargesByRun As String = "BillingRun.List.ImportedCallChargesByRun"
        ''' <summary>
        ''' The key text ends in "DynamicBillingInvoiceDiscrepancies", not in the words of the
        ''' constant's name. GetDisplayItemClass matches this text to return
        ''' DisplayListInvoiceDiscrepanciesByRun, so callers should pass the constant, not a string
        ''' built from its name.
        ''' </summary>
        Public Const ListInvoiceDiscrepanciesByRun As String = "BillingRun.List.DynamicBillingInvoiceDiscrepancies"
        Public Const ListRelatedCostTransferInvoices As String = "BillingRun.List.RelatedCostTransferInvoices"
        ''' <summary>
        ''' This is the last key declared here; it maps to DisplayListEmailStatus.
        ''' </summary>
        Public Const ListEmailStatus As String = "BillingRun.List.EmailStatus"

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

        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            ' Every one of the nine keys gets the same default schema fill. Any difference between
            ' them comes only from the displayKey passed through.
            Me.FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Select Case tests the nine keys from top to bottom and stops at the first equal string.
        ''' Because all nine values are distinct, the order of the cases does not change any result.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List
                    Return New DisplayList
                Case InsertUpdate
                    Return New DisplayInsertUpdate
                ' "BillingRun.List.ByBillingPeriod" fails the List and InsertUpdate cases, because
                ' those need the whole string to match, and stops here.
                Case ListByBillingPeriod
                    Return New DisplayListByBillingPeriod
                Case ListAggregateByRun
                    Return New DisplayListAggregateByRun
                Case ListImportedCallsByRun
                    Return New DisplayListImportedCallsByRun
                Case ListImportedCallChargesByRun
                    Return New DisplayListImportedCallChargesByRun
                Case ListInvoiceDiscrepanciesByRun
                    Return New DisplayListInvoiceDiscrepanciesByRun
                Case ListRelatedCostTransferInvoices
                    Return New DisplayListRelatedCostTransferInvoices
                ' Each branch creates a new instance. A key constant added without a matching Case
                ' would fall through to MyBase without any error at this point.
                Case ListEmailStatus
                    Return New DisplayListEmailStatus
                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

    End Class

    Partial Public Class BillingRunMenuReport
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' This is the class name reported by DisplayClassName and FriendlyName for the billing-run
        ''' menu report.
        ''' </summary>
        Friend Const ClassName As String = "BillingRunMenuReport"
        ''' <summary>
        ''' This class has no plain List or InsertUpdate key. "BillingRunMenuReport.List" therefore
        ''' matches nothing here and is handled by the base class.
        ''' </summary>
        Public Const ListBillingSummary As String = "BillingRunMenuReport.List.BillingSummary"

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

        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Me.FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' It returns a new DisplayListBillingSummary only for the full billing-summary key;
        ''' everything else goes to MyBase.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case ListBillingSummary
                    Return New DisplayListBillingSummary
                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

    End Class

    Partial Public Class DynamicBillingCustomReportMain
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' "Main" is part of the key prefix, so this class's keys never collide with those of the
        ''' FileInfo, Section and Element report classes below.
        ''' </summary>
        Friend Const ClassName As String = "DynamicBillingCustomReportMain"
        Public Const List As String = "DynamicBillingCustomReportMain.List"
        ''' <summary>
        ''' This key selects DisplayInsertUpdate; List selects DisplayList.
        ''' </summary>
        Public Const InsertUpdate As String = "DynamicBillingCustomReportMain.InsertUpdate"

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

        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Me.FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Both known keys get new objects on each call. A shorter string such as
        ''' "DynamicBillingCustomReportMain" matches neither case.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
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

    Partial Public Class DynamicBillingCustomReportFileInfo
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' DisplayClassName and FriendlyName both return this value, since FriendlyName reads
        ''' DisplayClassName.
        ''' </summary>
        Friend Const ClassName As String = "DynamicBillingCustomReportFileInfo"
        Public Const List As String = "DynamicBillingCustomReportFileInfo.List"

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

        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Me.FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' There is a single List branch; any other key is resolved by the base class.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List
                    Return New DisplayList
                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

    End Class

    Partial Public Class DynamicBillingCustomReportSection
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' Like its sibling report classes, this class exposes only a List key in this block.
        ''' </summary>
        Friend Const ClassName As String = "DynamicBillingCustomReportSection"
        Public Const List As String = "DynamicBillingCustomReportSection.List"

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

        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            ' It forwards to the default filler unchanged, so this class adds no schema of its
            ' own.
            Me.FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' The only match is "DynamicBillingCustomReportSection.List", which returns a new
        ''' DisplayList.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List
                    Return New DisplayList
                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

    End Class

    Partial Public Class DynamicBillingCustomReportElement
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' The name is the prefix of the List key below and the value of DisplayClassName.
        ''' </summary>
        Friend Const ClassName As String = "DynamicBillingCustomReportElement"
        Public Const List As String = "DynamicBillingCustomReportElement.List"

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

        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Me.FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Other keys, including those of the Main report class, fall to
        ''' MyBase.GetDisplayItemClass.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List
                    Return New DisplayList
                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

    End Class

    Partial Public Class BillingRunRateSummary
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' This is the value returned by DisplayClassName for the run rate summary.
        ''' </summary>
        Friend Const ClassName As String = "BillingRunRateSummary"
        Public Const List As String = "BillingRunRateSummary.List"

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

        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Me.FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Only the List key is mapped here; others are passed on unchanged.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List
                    Return New DisplayList
                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

    End Class

    Partial Public Class BillingRunInvoice
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' This is the prefix for both keys below: "BillingRunInvoice.List" and
        ''' "BillingRunInvoice.InsertUpdate".
        ''' </summary>
        Friend Const ClassName As String = "BillingRunInvoice"
        Public Const List As String = "BillingRunInvoice.List"
        ''' <summary>
        ''' Although its text begins with the same "BillingRunInvoice" prefix as List, it is a
        ''' separate whole-string match and returns DisplayInsertUpdate.
        ''' </summary>
        Public Const InsertUpdate As String = "BillingRunInvoice.InsertUpdate"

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

        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Me.FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' The "BillingRunInvoiceImportFile.List" key is a different string from
        ''' "BillingRunInvoice.List", so it does not reach this class's List case.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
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

    Partial Public Class BillingRunInvoiceImportFile
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' The text extends the BillingRunInvoice name, but it is a separate class name with its
        ''' own key.
        ''' </summary>
        Friend Const ClassName As String = "BillingRunInvoiceImportFile"
        Public Const List As String = "BillingRunInvoiceImportFile.List"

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

        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Me.FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' "BillingRunInvoiceImportFile.List" returns a new DisplayList; any other key goes to the
        ''' base.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List
                    Return New DisplayList
                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

    End Class

    Partial Public Class BillingRunVendorCallNumberChargeTotalsAggregate
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' This is the longest class name here. It is returned unchanged by DisplayClassName and
        ''' FriendlyName.
        ''' </summary>
        Friend Const ClassName As String = "BillingRunVendorCallNumberChargeTotalsAggregate"
        ''' <summary>
        ''' The key is formed as the full class name plus ".List".
        ''' </summary>
        Public Const List As String = "BillingRunVendorCallNumberChargeTotalsAggregate.List"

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

        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Me.FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' This differs from the next class only in the key it accepts; the two keys differ by
        ''' "NumberCharge".
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List
                    Return New DisplayList
                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

    End Class

    Partial Public Class BillingRunVendorCallTotalsAggregate
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' FriendlyName returns this same text, so it is not shortened for display.
        ''' </summary>
        Friend Const ClassName As String = "BillingRunVendorCallTotalsAggregate"
        Public Const List As String = "BillingRunVendorCallTotalsAggregate.List"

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

        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Me.FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' There is a single List branch; everything else goes to MyBase.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List
                    Return New DisplayList
                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

    End Class

    Partial Public Class BillingPeriodNumberAggregate
        Inherits Interfaces.DisplayClassBase

        Friend Const ClassName As String = "BillingPeriodNumberAggregate"
        ''' <summary>
        ''' This is the plain list key. The customer-code key below extends its text but is matched
        ''' separately.
        ''' </summary>
        Public Const List As String = "BillingPeriodNumberAggregate.List"
        Public Const InsertUpdate As String = "BillingPeriodNumberAggregate.InsertUpdate"
        ''' <summary>
        ''' The key text repeats "List" as ".List.ListByCustomerCode". Callers must pass exactly
        ''' this value to get DisplayListByCustomerCode.
        ''' </summary>
        Public Const ListByCustomerCode As String = "BillingPeriodNumberAggregate.List.ListByCustomerCode"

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

        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Me.FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Trace: "BillingPeriodNumberAggregate.List.ListByCustomerCode" fails List and
        ''' InsertUpdate and returns a new DisplayListByCustomerCode at the third case.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List
                    Return New DisplayList
                Case InsertUpdate
                    Return New DisplayInsertUpdate
                Case ListByCustomerCode
                    Return New DisplayListByCustomerCode
                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

    End Class

    Partial Public Class BillingRunInsufficientFundsDetails
        Inherits Interfaces.DisplayClassBase

        Friend Const ClassName As String = "BillingRunInsufficientFundsDetails"
        ''' <summary>
        ''' The four keys of this class all start with "BillingRunInsufficientFundsDetails.".
        ''' </summary>
        Public Const List As String = "BillingRunInsufficientFundsDetails.List"
        Public Const InsertUpdate As String = "BillingRunInsufficientFundsDetails.InsertUpdate"
        Public Const ListByCustomerCode As String = "BillingRunInsufficientFundsDetails.List.ListByCustomerCode"
        ''' <summary>
        ''' This text is different from BillingRun's "BillingRun.List.ByBillingPeriod", so each
        ''' class resolves only its own by-billing-period key.
        ''' </summary>
        Public Const ListByBillingPeriod As String = "BillingRunInsufficientFundsDetails.List.ListByBillingPeriod"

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

        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Me.FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Trace: "BillingRunInsufficientFundsDetails.List.ListByBillingPeriod" fails the first
        ''' three cases and matches the fourth, returning a new DisplayListByBillingPeriod.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List
                    Return New DisplayList
                Case InsertUpdate
                    Return New DisplayInsertUpdate
                Case ListByCustomerCode
                    Return New DisplayListByCustomerCode
                Case ListByBillingPeriod
                    Return New DisplayListByBillingPeriod
                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

    End Class

    Partial Public Class BillingValidation
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' This is the name reported for the billing validation display class.
        ''' </summary>
        Friend Const ClassName As String = "BillingValidation"
        Public Const List As String = "BillingValidation.List"
        Public Const InsertUpdate As String = "BillingValidation.InsertUpdate"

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

        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Me.FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' List and InsertUpdate each return a new item, and unmatched keys go to the base class.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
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

    Partial Public Class BillingFundedProgram
        Inherits Interfaces.DisplayClassBase

        Friend Const ClassName As String = "BillingFundedProgram"
        Public Const List As String = "BillingFundedProgram.List"
        ''' <summary>
        ''' The by-account key extends the List text with ".ByAccount" but is matched as its own
        ''' whole string.
        ''' </summary>
        Public Const ListByAccount As String = "BillingFundedProgram.List.ByAccount"
        Public Const InsertUpdate As String = "BillingFundedProgram.InsertUpdate"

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

        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Me.FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' The cases are written in the order List, ListByAccount, InsertUpdate, not in declaration
        ''' order. Since the three values differ, the order has no effect.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List
                    Return New DisplayList
                Case ListByAccount
                    Return New DisplayListByAccount
                Case InsertUpdate
                    Return New DisplayInsertUpdate
                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

    End Class

    Partial Public Class BillingFundedProgramAccountAssoc
        Inherits Interfaces.DisplayClassBase

        Friend Const ClassName As String = "BillingFundedProgramAccountAssoc"
        ''' <summary>
        ''' This is the List key of the program–account association class.
        ''' </summary>
        Public Const List As String = "BillingFundedProgramAccountAssoc.List"
        Public Const InsertUpdate As String = "BillingFundedProgramAccountAssoc.InsertUpdate"
        ''' <summary>
        ''' The constant is named ListWithYear, but its text ends in ".WithAccount".
        ''' GetDisplayItemClass matches on that text and returns DisplayListWithYear.
        ''' </summary>
        Public Const ListWithYear As String = "BillingFundedProgramAccountAssoc.List.WithAccount"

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

        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Me.FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' "BillingFundedProgramAccountAssoc.List.WithAccount" returns DisplayListWithYear;
        ''' "BillingFundedProgram.List.ByAccount" belongs to the previous class and is not matched
        ''' here.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List
                    Return New DisplayList
                Case ListWithYear
                    Return New DisplayListWithYear
                Case InsertUpdate
                    Return New DisplayInsertUpdate
                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

    End Class

    Partial Public Class BillingFundedProgramImportTemplateMain
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' This is the import template class name and the prefix of its two keys.
        ''' </summary>
        Friend Const ClassName As String = "BillingFundedProgramImportTemplateMain"
        Public Const List As String = "BillingFundedProgramImportTemplateMain.List"
        Public Const InsertUpdate As String = "BillingFundedProgramImportTemplateMain.InsertUpdate"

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

        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Me.FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' List and InsertUpdate each return a new item; all other keys are resolved by the base
        ''' class.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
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

    Partial Public Class BillingFundedProgramImportTemplateColumnMapping
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' This block declares only this key and Description. DisplayClassName, FriendlyName,
        ''' FillDisplaySchema and GetDisplayItemClass are not overridden here, so this key is
        ''' resolved by inherited behaviour.
        ''' </summary>
        Public Const List As String = "BillingFundedProgramImportTemplateColumnMapping.List"

        ''' <summary>
        ''' Like the other classes, it returns an empty string rather than Nothing for the
        ''' description.
        ''' </summary>
        Public Overrides ReadOnly Property Description As String
            Get
                Return String.Empty
            End Get
        End Property

    End Class

End Class
End Namespace
