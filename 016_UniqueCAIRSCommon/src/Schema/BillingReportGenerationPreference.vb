Option Explicit On
Option Strict On


Imports System.Data
Imports Unique.Utilities
Imports Unique.DTO.Table.BillingReportGenerationPreferenceSystem
Imports Unique.DTO.Table.BillingReportGenerationPreferenceAccount


Namespace Schema

    Partial Public Class BillingReportGenerationPreferenceSystem
        Inherits BaseBillingReportGenerationPreference

        Public Sub New()

        End Sub

        ''' <summary>
        ''' The system-wide table has no foreign key and no index. Its only row rule is the
        ''' AccountType unique constraint below.
        ''' </summary>
        Public Overrides Sub CreateForeignKeyConstraints(dsNew As DataSet)
        End Sub
        Public Overrides Sub CreateIndexes(dsNew As DataSet)
        End Sub

        ''' <summary>
        ''' AccountType is unique, so each account type has at most one system-wide preference row.
        ''' </summary>
        Protected Overrides Sub CreateTableConstraints_Add(dsNew As DataSet)
            'one account per row in this table.
            'This allows them to delete an account and set it 
            'to use the default settings again. 
            '".System" because you cannot create an account with this name.
            'This also guarantees there is only one default setting row.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), FnAdditional(AdditionalFields.AccountType))
        End Sub
        ''' <summary>
        ''' Returns the enum name directly without looking it up in DBFields. It matches only
        ''' because GetFields_AddAdditionalFields names the column with the same ToString.
        ''' </summary>
        Default ReadOnly Property FnAdditional(ByVal whichField As AdditionalFields) As String
            Get
                Return whichField.ToString
            End Get
        End Property

        Protected Overrides Sub GetFields_AddAdditionalFields(allFields As DBFieldCollection)
            ' Stored as Byte, so every BillingAccount.Account_Type value used here must fit 0 to
            ' 255.
            Dim accountTypeDropdown As New DBField.DropdownManagerClass(GetType(BillingAccount.Account_Type))
            allFields.Add(New DBField(TableName, AdditionalFields.AccountType.ToString, True, GetType(Byte), 0, DbFieldDefault.ProgramControlOrBlank, Nothing, Nothing, Nothing, "Reference to the account TYPE these settings have been customized for.", False, accountTypeDropdown))

        End Sub

        Public Overrides ReadOnly Property TableName As String
            Get
                Return TblName
            End Get
        End Property
        Public Enum AdditionalFields
            AccountType
        End Enum
    End Class

    Partial Public Class BillingReportGenerationPreferenceAccount
        Inherits BaseBillingReportGenerationPreference

        Public Sub New()
        End Sub

        Public Overrides Sub CreateForeignKeyConstraints(dsNew As DataSet)
            ' Cascade on delete and update. Deleting a billing account removes its customized row,
            ' and the account falls back to the defaults.
            BillingAccount.RelateToBillingAccount(dsNew, TableName, FnAdditional(AdditionalFields.AccountGUID), Rule.Cascade, Rule.Cascade)
        End Sub
        Public Overrides Sub CreateIndexes(dsNew As DataSet)
        End Sub
        ''' <summary>
        ''' AccountGUID is unique, so one account has at most one customized preference row.
        ''' </summary>
        Protected Overrides Sub CreateTableConstraints_Add(dsNew As DataSet)
            'one account per row in this table.
            'This allows them to delete an account and set it 
            'to use the default settings again. 
            '".System" because you cannot create an account with this name.
            'This also guarantees there is only one default setting row.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), FnAdditional(AdditionalFields.AccountGUID))
        End Sub
        Default ReadOnly Property FnAdditional(ByVal whichField As AdditionalFields) As String
            Get
                Return whichField.ToString
            End Get
        End Property

        Protected Overrides Sub GetFields_AddAdditionalFields(allFields As DBFieldCollection)
            allFields.Add(New DBField(TableName, AdditionalFields.AccountGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.ProgramControlOrBlank, BillingAccount.GUIDRelationship(True, Nothing), Nothing, Nothing, "Reference to the account that these settings have been customized for."))

        End Sub
        Public Overrides ReadOnly Property TableName As String
            Get
                Return TblName
            End Get
        End Property
        Public Enum AdditionalFields
            AccountGUID
        End Enum
    End Class

End Namespace
