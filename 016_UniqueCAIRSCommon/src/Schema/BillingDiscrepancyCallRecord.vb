' Specializes the billing discrepancy base for call records. It adds one GUID column naming the
' call record and indexes it, and it makes each pairing of adjustment request and call record
' unique. The base class calls these overrides while it builds the columns, constraints and
' indexes.
Imports Unique.Utilities

Namespace Schema

    Partial Public Class BillingDiscrepancyCallRecord
        Inherits BaseBillingDiscrepancyByType

        Public Enum AdditionalFields
            CallRecordGUID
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
            ' Through TypeDescription this field's description reads "The call record that was not
            ' billed correctly."
            lstFields.Add(New DBField(TableName, AdditionalFields.CallRecordGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.CurrentGUID, , , , "The " & TypeDescription & " that was not billed correctly."))
        End Sub

        Protected Overrides ReadOnly Property TypeDescription As String
            Get
                Return "call record"
            End Get
        End Property

        Public Overrides ReadOnly Property TableName As String
            Get
                Return TblName
            End Get
        End Property

        Protected Overrides Sub CreateIndexes_Additional(dsNew As DataSet)
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName),
                                        New String() {Me.FnAdditional(BillingDiscrepancyCallRecord.AdditionalFields.CallRecordGUID)})
        End Sub

        Public Overrides Sub CreateTableConstraints_Additional(dsNew As DataSet)
            ' The composite key lets a call record appear at most once per adjustment request,
            ' while the same record can still appear under different requests.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.BillingDiscrepancyAdjustmentRequestGUID), FnAdditional(BillingDiscrepancyCallRecord.AdditionalFields.CallRecordGUID)})
        End Sub

    End Class

End Namespace
