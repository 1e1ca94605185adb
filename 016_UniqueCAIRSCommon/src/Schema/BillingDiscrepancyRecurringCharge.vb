' Specializes the billing discrepancy base for recurring charges. It adds one GUID column naming
' the billed charge and indexes it, and it makes each pairing of adjustment request and charge
' unique. The base class calls these overrides while it builds the columns, constraints and
' indexes.
Imports Unique.Utilities

Namespace Schema

    Partial Public Class BillingDiscrepancyRecurringCharge
        Inherits BaseBillingDiscrepancyByType

        Public Enum AdditionalFields
            BilledRecurringChargeGUID
        End Enum

        ''' <summary>
        ''' Returns only the column name of an extra field, like the base Fn but with no
        ''' table-prefix option.
        ''' </summary>
        Default Public ReadOnly Property FnAdditional(whichField As AdditionalFields) As String
            Get
                Return whichField.ToString
            End Get
        End Property

        Protected Overrides Sub GetFields_AdditionalFields(lstFields As DBFieldCollection)
            ' Through TypeDescription this field's description reads "The recurring charge that
            ' was not billed correctly."
            lstFields.Add(New DBField(TableName, AdditionalFields.BilledRecurringChargeGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.CurrentGUID, , , , "The " & TypeDescription & " that was not billed correctly."))
        End Sub

        Protected Overrides ReadOnly Property TypeDescription As String
            Get
                Return "recurring charge"
            End Get
        End Property

        Public Overrides ReadOnly Property TableName As String
            Get
                Return TblName
            End Get
        End Property

        Protected Overrides Sub CreateIndexes_Additional(dsNew As DataSet)
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName),
                                        New String() {Me.FnAdditional(BillingDiscrepancyRecurringCharge.AdditionalFields.BilledRecurringChargeGUID)})
        End Sub

        Public Overrides Sub CreateTableConstraints_Additional(dsNew As DataSet)
            ' The composite key lets a recurring charge appear at most once per adjustment
            ' request, while the same charge can still appear under different requests.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.BillingDiscrepancyAdjustmentRequestGUID), FnAdditional(BillingDiscrepancyRecurringCharge.AdditionalFields.BilledRecurringChargeGUID)})
        End Sub

    End Class

End Namespace
