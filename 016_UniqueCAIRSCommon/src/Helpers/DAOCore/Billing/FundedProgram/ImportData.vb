' Holds the data carriers and reusable database commands for importing funded program data through
' a template. ImportData bundles the records resolved for one imported row, and TemplateInfo maps
' each source DataColumn to its template column mappings. ImportTotals and its two subclasses
' count the outcome per kind of record, and ImportResults joins those counts into one summary
' text. ImportCommands creates every insert, lookup and update command once, so they can be reused
' for each row, and disposes all of them together.
Namespace Helpers.DAOCore.Billing.FundedProgram

    ''' <summary>
    ''' One row's worth of related records; every field is public and is filled in by the import
    ''' code that uses this type.
    ''' </summary>
    Public Class ImportData

        Public FundedProgram As DTO.Table.BillingFundedProgram.DTOBasic
        Public HasMissionFundedField As Boolean
        Public HasAllotmentField As Boolean
        Public HasAvailableAllotmentField As Boolean
        Public DistributionFACharacterLength As Integer
        Public AccountAssoc As DTO.Table.BillingFundedProgramAccountAssoc.DTOBasic
        Public BillingAccount As DTO.Table.BillingAccount.DTOBasic
        Public OrgAssoc As DTO.Table.BillingAccountOrgAssoc.DTOBasic
        Public BillingCustomerCode As DTO.Table.BillingCustomerCode.DTOBasic
        Public BillingFiscalYear As DTO.Table.BillingFiscalYear.DTOBasic
        Public CustomerCodeAccountAssoc As DTO.Table.CustomerCodeAccountAssoc.DTOBasic

    End Class

    ''' <summary>
    ''' The constructor creates LookupColumn up front, so callers can add entries without a null
    ''' check; Template and Columns start as Nothing until assigned.
    ''' </summary>
    Public Class TemplateInfo

        Public Sub New()
            Me.LookupColumn = New Generic.Dictionary(Of System.Data.DataColumn, DTO.Table.BillingFundedProgramImportTemplateColumnMapping.DTOBasic())
        End Sub

        Public Template As DTO.Table.BillingFundedProgramImportTemplateMain.DTOBasic
        Public Columns As Generic.IEnumerable(Of DTO.Table.BillingFundedProgramImportTemplateColumnMapping.DTOBasic)
        ''' <summary>
        ''' The value is an array, so one source column can feed several template column mappings at
        ''' once.
        ''' </summary>
        Public LookupColumn As Generic.Dictionary(Of System.Data.DataColumn, DTO.Table.BillingFundedProgramImportTemplateColumnMapping.DTOBasic())
        Public Property SkippedRows As Integer

    End Class

    ''' <summary>
    ''' The counters are plain public fields that the import code increments. TypeOfData is fixed at
    ''' construction and is placed into every summary line.
    ''' </summary>
    Public Class ImportTotals

        Public Sub New(ByVal p_typeOfData As String)
            Me.TypeOfData = p_typeOfData
        End Sub

        Private Property TypeOfData As String
        Public SkippedCount As Integer
        Public CreatedCount As Integer
        Public UpdatedCount As Integer
        Public NoChangeCount As Integer
        Public ErrorCount As Integer

        ''' <summary>
        ''' Adds a line only for counts above zero, always in the order errors, created, updated,
        ''' skipped, no change. With TypeOfData "Funded Program", ErrorCount 1 and CreatedCount 3,
        ''' the result is "Funded Program Import Results:", then "1 Errors occurred during the
        ''' import.", then "3 new Funded Program records were created.", each on its own line.
        ''' </summary>
        Public Overrides Function ToString() As String

            Const NEWLINE As String = vbCrLf

            Dim msg As String = String.Empty

            If Me.ErrorCount > 0 Then
                msg = Me.createMessage(msg, Me.ErrorCount.ToString & " Errors occurred during the import.")
            End If

            If Me.CreatedCount > 0 Then
                msg = Me.createMessage(msg, Me.CreatedCount.ToString & " new " & Me.TypeOfData & " records were created.")
            End If

            If Me.UpdatedCount > 0 Then
                msg = Me.createMessage(msg, Me.UpdatedCount.ToString & " existing " & Me.TypeOfData & " records were updated.")
            End If

            If Me.SkippedCount > 0 Then
                msg = Me.createMessage(msg, Me.SkippedCount.ToString & " records were skipped because there was no " & Me.TypeOfData & " in that row.")
            End If

            If Me.NoChangeCount > 0 Then
                msg = Me.createMessage(msg, Me.NoChangeCount.ToString & " records were skipped because there were no changes.")
            End If

            ' When every counter is zero no line was added, so a single fallback sentence stands
            ' in under the header.
            If msg = String.Empty Then
                msg = "There was no data imported."
            End If

            ' The header goes on last so that the empty check above sees only the count lines.
            msg = Me.TypeOfData & " Import Results:" & NEWLINE & msg

            Return msg

        End Function

        ''' <summary>
        ''' Joins with CRLF only when text already exists, so the first line never starts with a
        ''' blank line.
        ''' </summary>
        Private Function createMessage(returnValue As String, additionalMsg As String) As String

            If String.IsNullOrEmpty(returnValue) Then
                Return additionalMsg
            Else
                Return returnValue & vbCrLf & additionalMsg
            End If

        End Function

    End Class

    ''' <summary>
    ''' Sets the label used in the inherited summary. AccountsCreated is a separate counter, and the
    ''' inherited ToString does not report it.
    ''' </summary>
    Public Class ImportAssocTotals
        Inherits ImportTotals
        
        Public Sub New()
            MyBase.New("Funded Program Related Account")
        End Sub

        Public AccountsCreated As Integer
    
    End Class

    ''' <summary>
    ''' Same shape as ImportAssocTotals but with the customer code label. Its AccountsCreated is
    ''' likewise left out of the summary text.
    ''' </summary>
    Public Class ImportCCAssocTotals
        Inherits ImportTotals
        
        Public Sub New()
            MyBase.New("Customer Code Related Account")
        End Sub

        Public AccountsCreated As Integer
    
    End Class

    Public Class ImportResults

        ''' <summary>
        ''' AccountAssoc is always created. FundedProgram and CCAccountAssoc are created only when
        ''' the flag is True and otherwise stay Nothing for the life of the object, since ReadOnly
        ''' fields can be set only here.
        ''' </summary>
        Public Sub New( _
            ByVal isFundedProgramAccountDetails As Boolean)

            Me.AccountAssoc = New ImportAssocTotals()
            If isFundedProgramAccountDetails Then
                Me.FundedProgram = New ImportTotals("Funded Program")
                Me.CCAccountAssoc = New ImportCCAssocTotals()
            End If

        End Sub

        Public ReadOnly FundedProgram As ImportTotals
        Public ReadOnly AccountAssoc As ImportAssocTotals
        Public ReadOnly CCAccountAssoc As ImportCCAssocTotals
        Public Property BillingAccountCreated As Integer
        Public Property BillingAccountUpdated As Integer

        ''' <summary>
        ''' Sections are separated by a blank line and skipped when Nothing. When FundedProgram is
        ''' Nothing, the text therefore starts with two line breaks before the account summary. With
        ''' BillingAccountCreated 2 and BillingAccountUpdated 0, it appends a blank line and
        ''' "Billing Account Records Created: 2" and no updated line.
        ''' </summary>
        Public Overrides Function ToString() As String

            Dim retval As String = ""

            If Me.FundedProgram IsNot Nothing Then
                retval = Me.FundedProgram.ToString
            End If

            If Me.AccountAssoc IsNot Nothing Then
                retval &= vbCrLf & vbCrLf & Me.AccountAssoc.ToString
            End If

            If Me.CCAccountAssoc IsNot Nothing Then
                retval &= vbCrLf & vbCrLf & Me.CCAccountAssoc.ToString
            End If

            retval &= RecordsCreatedToString(vbCrLf & vbCrLf & "Billing Account Records Created: ", Me.BillingAccountCreated)

            ' This check and the zero test in RecordsCreatedToString have the same effect, so
            ' removing either one leaves the output unchanged.
            If Me.BillingAccountUpdated > 0 Then
                retval &= RecordsCreatedToString(vbCrLf & "Billing Account Records Updated: ", Me.BillingAccountUpdated)
            End If

            Return retval

        End Function

        ''' <summary>
        ''' A zero total returns an empty string, so no heading is written for a count with nothing
        ''' to report.
        ''' </summary>
        Private Function RecordsCreatedToString(ByVal title As String, ByVal total As Integer) As String

            If total = 0 Then
                Return String.Empty
            Else
                Return title & total.ToString
            End If

        End Function

        Public Property CurrentRowNumber As Integer

    End Class

    ''' <summary>
    ''' Each command is built once per instance and reused across rows. Because these objects need
    ''' disposal, the instance must be disposed when the import ends.
    ''' </summary>
    Public Class ImportCommands
        Inherits Utilities.BaseClass.DisposableBase

        Public ReadOnly CmdInsertFundedProgram As New CoreBase.Root.DAOCore.DAODataCommand.StandardInsert(Of DTO.Table.BillingFundedProgram.DTOBasic)
        Public ReadOnly CmdInsertAccountAssoc As New CoreBase.Root.DAOCore.DAODataCommand.StandardInsert(Of DTO.Table.BillingFundedProgramAccountAssoc.DTOBasic)
        Public ReadOnly CmdInsertBillingAccount As New CoreBase.Root.DAOCore.DAODataCommand.StandardInsert(Of DTO.Table.BillingAccount.DTOBasic)
        Public ReadOnly CmdInsertOrgAssoc As New CoreBase.Root.DAOCore.DAODataCommand.StandardInsert(Of DTO.Table.BillingAccountOrgAssoc.DTOBasic)
        Public ReadOnly CmdInsertCCAccountAssoc As New CoreBase.Root.DAOCore.DAODataCommand.StandardInsert(Of DTO.Table.CustomerCodeAccountAssoc.DTOBasic)

        Public ReadOnly CmdLookupFundedProgram As New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadByRelatedString(Of DTO.Table.BillingFundedProgram.DTOBasic)
        Public ReadOnly CmdLookupAccountAssoc As New LookupFundedProgramAccountAssoc
        Public ReadOnly CmdLookupBillingAccount As New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadByRelatedString(Of DTO.Table.BillingAccount.DTOBasic)
        Public ReadOnly CmdLookupCutomerCode As New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadByRelatedString(Of DTO.Table.BillingCustomerCode.DTOBasic)
        Public ReadOnly CmdLookupFiscalYear As New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadByRelatedString(Of DTO.Table.BillingFiscalYear.DTOBasic)
        Public ReadOnly CmdLookupFundedProgramAccountAssocByAccount As New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadByRelatedGuid(Of DTO.Table.BillingFundedProgramAccountAssoc.DTOBasic)
        Public ReadOnly CmdLookupFundedProgramAccountAssocNoAccount As New LookupFundedProgramAccountAssocNoAccount
        Public ReadOnly CmdLookupFundedProgramAccountAssocByAccountNumber As New LookupFundedProgramAccountAssocByAccountNumber
        Public ReadOnly CmdLookupCustomerCodeAccountAssoc As New LookupCustomerCodeAccountAssoc

        Public ReadOnly CmdLookupCustomerCodeAccountAssocByAccount As New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadByRelatedGuid(Of DTO.Table.CustomerCodeAccountAssoc.DTOBasic)
        Public ReadOnly CmdLookupOrgAssoc As New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadByRelatedGuid(Of DTO.Table.BillingAccountOrgAssoc.DTOBasic)

        Public ReadOnly CmdUpdateFundedProgram As New CoreBase.Root.DAOCore.DAODataCommand.StandardUpdate(Of DTO.Table.BillingFundedProgram.DTOBasic)
        Public ReadOnly CmdUpdateAccountAssoc As New CoreBase.Root.DAOCore.DAODataCommand.StandardUpdate(Of DTO.Table.BillingFundedProgramAccountAssoc.DTOBasic)
        Public ReadOnly CmdUpdateBillingAccount As New CoreBase.Root.DAOCore.DAODataCommand.StandardUpdate(Of DTO.Table.BillingAccount.DTOBasic)

        Public ReadOnly CmdUpdateCCAccountAssoc As New CoreBase.Root.DAOCore.DAODataCommand.StandardUpdate(Of DTO.Table.CustomerCodeAccountAssoc.DTOBasic)

        Public ReadOnly CmdInsertError As New CoreBase.Root.DAOCore.DAODataCommand.StandardInsert(Of DTO.Table.BillingFundedProgramImportTemplateFailureLog.DTOBasic)

        Public Sub New()

            'note: there is no search field, only lookup needs the name of the field to identify that the search string is on a related table. 
            'Loading by related string is always done so we don't have to pull back all records when we need to find a single record.
            'using reflection to find the proper relationship
            Me.CmdLookupFundedProgram.SearchStringFieldName = "Funded_Program"
            Me.CmdLookupBillingAccount.SearchStringFieldName = "Account_Number"
            ' The org association and the two by-account lookups key on the billing account GUID,
            ' not on a string, so they use SearchGuidFieldName.
            Me.CmdLookupOrgAssoc.SearchGuidFieldName = "BillingAccountGUID"
            Me.CmdLookupCutomerCode.SearchStringFieldName = "Customer_Code"
            Me.CmdLookupFiscalYear.SearchStringFieldName = "Fiscal_Year_Name"
            Me.CmdLookupFundedProgramAccountAssocByAccount.SearchGuidFieldName = "BillingAccountGUID"
            Me.CmdLookupCustomerCodeAccountAssocByAccount.SearchGuidFieldName = "BillingAccountGUID"

        End Sub

        ''' <summary>
        ''' Builds a parameterised DELETE on BillingFundedProgramImportTemplateFailureLog where
        ''' FundedProgramImportTemplateGUID matches the template's GUID, removing every failure row
        ''' logged for that template. myTemplate and its Template must not be Nothing, or reading
        ''' the GUID throws before any SQL runs.
        ''' </summary>
        Public Sub DeleteErrorLogForTemplate(ByVal myTemplate As TemplateInfo)

            Dim dao = CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager(Nothing)

            Dim builder = dao.CreateCommandBuilder

            builder.AddRawSQLText("DELETE FROM ")
            builder.AddRawSQLText("BillingFundedProgramImportTemplateFailureLog")
            builder.AddWhereClause()
            builder.AddSQLExpression("FundedProgramImportTemplateGUID",
                                     "=",
                                     myTemplate.Template.GUID,
                                     DbType.Guid)
            Using comm = builder.BuildDbCommand(True)

                dao.ExecutionManager.ExecuteNonQuery(comm)

            End Using

        End Sub


        ''' <summary>
        ''' Disposes every command field declared above, all 21 of them. A new command field needs a
        ''' matching line here, or it will not be disposed with the instance.
        ''' </summary>
        Protected Overrides Sub DoDispose()

            Utilities.ObjectHelper.DisposeExistingObject(Me.CmdInsertFundedProgram)
            Utilities.ObjectHelper.DisposeExistingObject(Me.CmdInsertAccountAssoc)
            Utilities.ObjectHelper.DisposeExistingObject(Me.CmdInsertBillingAccount)
            Utilities.ObjectHelper.DisposeExistingObject(Me.CmdInsertOrgAssoc)
            Utilities.ObjectHelper.DisposeExistingObject(Me.CmdInsertCCAccountAssoc)
            Utilities.ObjectHelper.DisposeExistingObject(Me.CmdLookupFundedProgram)
            Utilities.ObjectHelper.DisposeExistingObject(Me.CmdLookupAccountAssoc)
            Utilities.ObjectHelper.DisposeExistingObject(Me.CmdLookupBillingAccount)
            Utilities.ObjectHelper.DisposeExistingObject(Me.CmdLookupCutomerCode)
            Utilities.ObjectHelper.DisposeExistingObject(Me.CmdLookupFiscalYear)
            Utilities.ObjectHelper.DisposeExistingObject(Me.CmdLookupFundedProgramAccountAssocByAccount)
            Utilities.ObjectHelper.DisposeExistingObject(Me.CmdLookupFundedProgramAccountAssocNoAccount)
            Utilities.ObjectHelper.DisposeExistingObject(Me.CmdLookupFundedProgramAccountAssocByAccountNumber)
            Utilities.ObjectHelper.DisposeExistingObject(Me.CmdLookupCustomerCodeAccountAssoc)
            Utilities.ObjectHelper.DisposeExistingObject(Me.CmdLookupCustomerCodeAccountAssocByAccount)
            Utilities.ObjectHelper.DisposeExistingObject(Me.CmdLookupOrgAssoc)
            Utilities.ObjectHelper.DisposeExistingObject(Me.CmdUpdateFundedProgram)
            Utilities.ObjectHelper.DisposeExistingObject(Me.CmdUpdateAccountAssoc)
            Utilities.ObjectHelper.DisposeExistingObject(Me.CmdUpdateBillingAccount)
            Utilities.ObjectHelper.DisposeExistingObject(Me.CmdUpdateCCAccountAssoc)
            Utilities.ObjectHelper.DisposeExistingObject(Me.CmdInsertError)

        End Sub

    End Class

End Namespace
