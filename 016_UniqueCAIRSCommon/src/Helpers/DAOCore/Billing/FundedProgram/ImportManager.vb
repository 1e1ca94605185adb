Imports System.Text.RegularExpressions
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.DTO.Table.BillingFundedProgramImportTemplateColumnMapping
Imports Unique.Framework.DataMask
Imports Unique.Utilities

Namespace Helpers.DAOCore.Billing.FundedProgram
  ''' <summary>
  ''' Imports one DataTable using the first enabled template whose headings match. Type 1 creates or
  ''' updates funded programs, billing accounts and their program and customer-code links. Type 0
  ''' updates status-of-funds amounts on existing links. Row failures are logged against the
  ''' template.
  ''' </summary>
  Public Class ImportManager

#Region " Constructors "
    ''' <summary>
    ''' Reads the first table of the DataSet stored under "DataSet". DoImport writes the summary
    ''' back under "ReturnMessage".
    ''' </summary>
    Public Sub New(ByVal p_modelState As ModelState)
      Dim ds As DataSet
      ds = p_modelState.HashTable("DataSet")
      DtImport = ds.Tables(0)
      ModelState = p_modelState
    End Sub

    ''' <summary>
    ''' Without a ModelState, DoImport only returns the results.
    ''' </summary>
    Public Sub New(p_dtImport As DataTable)
      DtImport = p_dtImport
    End Sub


    Private ReadOnly ModelState As ModelState
    Private ReadOnly DtImport As DataTable
#End Region

#Region " Running the Import "

    Public Function DoImport() As ImportResults
      Dim myTemplate As TemplateInfo

      'Find matching template
      myTemplate = FindMatchingTemplate()

      'Import
      Dim results As ImportResults
      ' Matching runs first, so a file with no matching template throws before any row is written.
      results = ImportDataWithMatchingTemplate(myTemplate)

      'Populate results into model if needed
      If Me.ModelState IsNot Nothing Then
        Me.ModelState.HashTable("ReturnMessage") = results.ToString
      End If

      'Return our results also
      Return results
    End Function

    Public Function FindMatchingTemplate() As TemplateInfo
      'Setup loaders and load templates
      Using dataCommand As New StandardLoadByCriteria(Of DTO.Table.BillingFundedProgramImportTemplateMain.DTOBasic)
        Dim col_Template As List(Of DTO.Table.BillingFundedProgramImportTemplateMain.DTOBasic)
        col_Template = dataCommand.LoadAll
        Using cmdTemplateColMapping As New StandardLoadByRelatedGuid(Of DTO.Table.BillingFundedProgramImportTemplateColumnMapping.DTOBasic)
          cmdTemplateColMapping.SearchGuidFieldName = "FundedProgramImportTemplateGUID"

          'Loop through templates until we find a match
          Dim isTemplateMatchFound As Boolean = False
          Dim myTemplate As New TemplateInfo
          ' The loop variable is the Template property of one shared TemplateInfo, so the object
          ' returned below already holds the matching template, its reloaded Columns and the
          ' LookupColumn built from them.
          For Each myTemplate.Template In col_Template
            If myTemplate.Template.Disabled Then
              Continue For
            End If

            'Reload the mapping (in case the previous swap messed with it)
            Try
              ' Any exception from loading or matching this template's columns drops to the Catch
              ' and the next template is tried, so a broken template only counts as a non-match.
              myTemplate.Columns = cmdTemplateColMapping.LoadAll(myTemplate.Template.GUID)


              'Loop through columns until we find a mis-match
              For Each objColMapping In myTemplate.Columns
                Dim myDataColumn As DataColumn
                myDataColumn = TryGetDataColumnAtIndex(objColMapping.ColumnIndex)
                isTemplateMatchFound = ColumnMatchesImportTable(myDataColumn, objColMapping, myTemplate.Template)
                If isTemplateMatchFound = False Then
                  'Get out
                  Exit For
                Else
                  'Mis-match detection:  Detect when two db colum are sources from the same import column
                  If String.IsNullOrEmpty(objColMapping.RelatedSystemFieldName) = False Then
                    ' Only mappings with a system field get here. A mapping without one still has
                    ' to match its heading above, but it never imports a value.
                    Dim cntMapping As Integer = 0
                    If myTemplate.LookupColumn.ContainsKey(myDataColumn) Then
                      Dim colMapping = myTemplate.LookupColumn.Item(myDataColumn)
                      cntMapping = colMapping.Count
                      ' ReDim takes an upper bound, so ReDim Preserve colMapping(cntMapping) grows
                      ' the array by exactly one. With 2 mappings it becomes 3 long and the new
                      ' one goes in at index 2, which lets one import column feed several system
                      ' fields.
                      ReDim Preserve colMapping(cntMapping)
                      colMapping(cntMapping) = objColMapping
                      myTemplate.LookupColumn.Item(myDataColumn) = colMapping
                    Else
                      Dim colMapping(0) As DTO.Table.BillingFundedProgramImportTemplateColumnMapping.DTOBasic
                      colMapping(0) = objColMapping
                      myTemplate.LookupColumn.Add(myDataColumn, colMapping)
                    End If
                  End If
                End If
              Next
            Catch ex As Exception
              'Silently ignore errors.
              Continue For
            End Try


            'Determine if we are done
            If isTemplateMatchFound = True Then
              Return myTemplate
            End If

          Next
        End Using
      End Using

      'No template matched
      Throw New UniqueException("There are no matching templates for the selected file.  Unable to import data.")
    End Function


#Region " Import Data "
    Private Function ImportDataWithMatchingTemplate(ByVal myTemplate As TemplateInfo) As ImportResults
      Select Case myTemplate.Template.ImportType

        Case 1 'Funded program account details
          Return ImportFundedProgramAccountDetailsFromTemplate(myTemplate)

        Case 0 'Status of funds
          Return ImportStatusOfFundsFromTemplate(myTemplate)

        Case Else
          Throw New ApplicationException("Unknown import type.  Type ID = " & myTemplate.Template.ImportType.ToString & ".  Unable to import data.")
      End Select
    End Function
#End Region

#End Region

#Region " Helpers - Validate Value Transformations "
    'Considers transformation rules
    Public Function NeedsTransformation(ByVal dtoColumn As DTO.Table.BillingFundedProgramImportTemplateColumnMapping.DTOBasic) As Boolean
      ' When neither rule is set, the function falls through to the implicit False.
      If String.IsNullOrEmpty(dtoColumn.ReplaceTextRegularExpression) = False Then
        Return True
      End If

      If String.IsNullOrEmpty(dtoColumn.FormatString) = False Then
        Return True
      End If
    End Function

    Public Function ApplyTransformationsToValue(ByVal rawValue As Object, ByVal dtoColumn As DTO.Table.BillingFundedProgramImportTemplateColumnMapping.DTOBasic) As String
      'Get objValue
      Dim objValue As String
      ' Convert.ToString turns Nothing and DBNull into an empty string, so blank cells reach the
      ' rules as empty text.
      objValue = Convert.ToString(rawValue)

      'String replacement
      If String.IsNullOrEmpty(dtoColumn.ReplaceTextRegularExpression) = False Then
        ' The regex keeps only the whole match, then trims it. Example: \d+ on "AB 123" gives
        ' "123".
        objValue = ApplyRegexToValue(objValue, dtoColumn)
        objValue = objValue.Trim
      End If

      'Formating
      If String.IsNullOrEmpty(dtoColumn.FormatString) = False Then
        'String formating
        objValue = ApplyFormatToValue(objValue, dtoColumn)
      End If

      Return objValue
    End Function

    Public Function ApplyTransformationsToValueWithMask(ByVal rawValue As Object, ByVal dtoColumn As DTO.Table.BillingFundedProgramImportTemplateColumnMapping.DTOBasic, ByVal maskHelper As MaskDropdown) As String
      Dim retVal As String
      retVal = ApplyTransformationsToValue(rawValue, dtoColumn)

      'Masking
      If String.IsNullOrEmpty(dtoColumn.Mask) = False Then
        Dim colMaskType As List(Of MaskDropdown.MaskItem)
        ' The mask works on the already transformed text.
        colMaskType = maskHelper.TranslateMask(dtoColumn.Mask, Nothing, Nothing)
        retVal = maskHelper.ApplyMask(retVal, colMaskType)
      End If

      Return retVal
    End Function

    Public Overloads Function ApplyFormatToValue(ByVal newValue As String, ByVal dtoColumn As DTO.Table.BillingFundedProgramImportTemplateColumnMapping.DTOBasic) As String
      Return ApplyFormatToValue(newValue, dtoColumn.FormatString)
    End Function
    Public Overloads Function ApplyFormatToValue(ByVal newValue As String, formatString As String) As String
      'Formats
      If String.IsNullOrEmpty(formatString) = False Then
        If IsNumeric(newValue) Then
          ' Numbers are tried before dates, so a value that is both is formatted as a decimal.
          ' Example: N2 on "1234.5" gives "1,234.50" in an en-US culture. The format string is
          ' spliced into a format item, so a brace inside it makes String.Format throw
          ' FormatException.
          newValue = String.Format("{0:" & formatString & "}", CDec(newValue))
        ElseIf IsDate(newValue) Then
          newValue = String.Format("{0:" & formatString & "}", CDate(newValue))
        Else
          ' String does not implement IFormattable, so text that is neither a number nor a date
          ' comes back unchanged.
          newValue = String.Format("{0:" & formatString & "}", newValue)
        End If
      End If

      Return newValue
    End Function

    Public Overloads Function ApplyRegexToValue(ByVal newValue As String, ByVal dtoColumn As DTO.Table.BillingFundedProgramImportTemplateColumnMapping.DTOBasic) As String
      Return ApplyRegexToValue(newValue, dtoColumn.ReplaceTextRegularExpression)
    End Function
    Public Overloads Function ApplyRegexToValue(ByVal newValue As String, ByVal regexString As String) As String
      If String.IsNullOrEmpty(regexString) = False Then
        ' Take input string and apply the regex string.  Simplification is that we only look for
        ' only expecting one group
        ' So we look at index 0 for like someone would expect in C#

        Dim m As Match = Nothing
        m = System.Text.RegularExpressions.Regex.Match(newValue, regexString)
        ' A failed match gives an empty Group 0, so the value becomes an empty string.
        newValue = Convert.ToString(m.Groups(0))
      End If

      Return newValue
    End Function
#End Region

#Region " Helpers - Update - Import Rows Into The Existing DB Rows "
    Private Function LoadDefaultImportOrganization() As Guid?
      Dim SettingKey As String = "DefaultOrganizationForWBSImport"
      Return Framework.GUIDSetting.Data.StandardActions.LoadSettingValue(SettingKey)
    End Function


    Private Function ImportFundedProgramAccountDetailsFromTemplate(ByVal myTemplate As TemplateInfo) As ImportResults
      'Load the default org
      Dim defaultOrgGuid = LoadDefaultImportOrganization()

      'Loop through whole DB 
      Dim results As New ImportResults(True)
      Dim maskHelper As New MaskDropdown
      Using myCmd As New ImportCommands
        ' Failures logged by earlier runs of this template are cleared before new ones are added.
        myCmd.DeleteErrorLogForTemplate(myTemplate)

        'Setup Counters
        results.CurrentRowNumber = 1

        'Begin Traversing through the table
        For Each drImport As DataRow In DtImport.Rows
          ' Counting starts at 2, so the first table row is reported as row 2. Pre-header rows are
          ' counted too.
          results.CurrentRowNumber += 1
          ' Skips the first RowsBeforeHeader rows, the last of which is the heading row read
          ' during matching.
          If SkipThisRow(myTemplate, drImport) Then
            Continue For
          End If

          'Setup the current row items
          Dim mydata As New ImportData
          mydata.FundedProgram = myCmd.CmdInsertFundedProgram.NewDTO
          mydata.AccountAssoc = myCmd.CmdInsertAccountAssoc.NewDTO
          mydata.CustomerCodeAccountAssoc = myCmd.CmdInsertCCAccountAssoc.NewDTO

          Dim colMapping() As DTO.Table.BillingFundedProgramImportTemplateColumnMapping.DTOBasic = Nothing

          'Loop through all of our columns
          For Each dcImport As DataColumn In DtImport.Columns
            'Find all mappings for a given column
            If myTemplate.LookupColumn.TryGetValue(dcImport, colMapping) Then
              ' Columns are visited in table order, so when two columns feed the same system
              ' field, the one further right wins.
              For Each colObject As DTO.Table.BillingFundedProgramImportTemplateColumnMapping.DTOBasic In colMapping
                'Load in the value
                Dim objValue As String = ApplyTransformationsToValueWithMask(drImport.Item(dcImport), colObject, maskHelper)


                'Transfer to our myData Object
                Select Case colObject.RelatedSystemFieldName
                  Case "Funded_Program"
                    mydata.FundedProgram.FundedProgram = objValue

                  Case "Additional_Fund_Information"
                    mydata.AccountAssoc.AdditionalFundInformation = objValue

                  Case "Functional_Area"
                    mydata.AccountAssoc.FunctionalArea = objValue

                  Case "Fund"
                    mydata.AccountAssoc.Fund = objValue

                  Case "Fund_Status_Information"
                    mydata.AccountAssoc.FundStatusInformation = objValue

                  Case "Funds_Center"
                    mydata.AccountAssoc.FundsCenter = objValue

                  Case "Account_Number"
                    If String.IsNullOrEmpty(objValue) = False Then
                      ' An account is only set up when a number is present. Without one, the row
                      ' stops after the funded program step and counts as skipped for
                      ' AccountAssoc.
                      mydata.BillingAccount = myCmd.CmdLookupBillingAccount.NewDTO
                      mydata.BillingAccount.AccountNumber = objValue
                    End If

                  Case "Customer_Code"
                    If String.IsNullOrEmpty(objValue) = False Then
                      ' A customer code with no match leaves BillingCustomerCode as Nothing, and
                      ' the customer-code link is then skipped.
                      mydata.BillingCustomerCode = myCmd.CmdLookupCutomerCode.TryLoadFirst(objValue)
                    End If

                  Case "Fiscal_Year_Name"
                    If String.IsNullOrEmpty(objValue) = False Then
                      mydata.BillingFiscalYear = myCmd.CmdLookupFiscalYear.TryLoadFirst(objValue)
                    End If

                  Case "Mission_Funded"
                    ' A value TryBoolean cannot read becomes False. HasMissionFundedField records
                    ' that the column exists, so existing programs and accounts only change when
                    ' the file has this column.
                    mydata.FundedProgram.MissionFunded = ConvHelper.TryBoolean(objValue, False)
                    mydata.HasMissionFundedField = True

                  Case "Billing_End_Date"
                    ' A date is taken as it is. Any true value instead ends billing one second
                    ' before today's midnight, at 23:59:59 yesterday. Anything else leaves the end
                    ' date unset.
                    If IsDate(objValue) Then
                      mydata.CustomerCodeAccountAssoc.BillingEndDate = CDate(objValue)
                    Else
                      If ConvHelper.TryBoolean(objValue, False) Then
                        mydata.CustomerCodeAccountAssoc.BillingEndDate = Date.Today.AddSeconds(-1)
                      End If
                    End If


                  Case "Customer_Account_Status"
                    ' A non-numeric status is stored as 0.
                    If IsNumeric(objValue) Then
                      Dim bytObjValue As Byte
                      bytObjValue = ConvHelper.TryByte(objValue, Nothing)
                      mydata.CustomerCodeAccountAssoc.CustomerAccountStatus = bytObjValue
                    Else
                      mydata.CustomerCodeAccountAssoc.CustomerAccountStatus = 0
                    End If

                  Case Else
                    ' An unknown field name throws outside the per-row Try and ends the whole
                    ' import; rows already processed stay written.
                    Throw New ApplicationException("Unrecognized import column:  " & colObject.RelatedSystemFieldName & ".  Unable to import data.")
                End Select
              Next
            End If
          Next


          'Run through records until we find a match
          ImportFundedProgramAccountDetailsFromTemplate_ImportRow(myCmd, mydata, results, myTemplate, defaultOrgGuid)
        Next
      End Using

      Return results
    End Function

    Private Sub ImportFundedProgramAccountDetailsFromTemplate_ImportRow(ByVal myCmd As ImportCommands, ByVal myImport As ImportData, ByVal results As ImportResults, myTemplate As TemplateInfo, ByVal defaultOrgGuid As Guid?)
      ' When this returns False, LoadOrCreateFundedProgram has already counted the row, and logged
      ' it on failure.
      If LoadOrCreateFundedProgram(myCmd, myImport, results, myTemplate) = False Then
        Return
      End If

      'Block: Handle billing account
      'First we need to load or create the Customer COde (this requires a billing account
      If myImport.BillingAccount Is Nothing Then
        results.AccountAssoc.SkippedCount += 1
        Exit Sub
      End If

      'Run each import piece
      Try
        ' Order matters here. The billing account step sets BillingAccount.GUID, either new or
        ' loaded, and both link steps key on it and on the program GUID from
        ' LoadOrCreateFundedProgram. Any exception from these steps is logged for the row, and the
        ' import goes on with the next one.
        ImportFundedProgramAccountDetailsFromTemplate_ImportRow_BillingAccount(myCmd, myImport, results)
        ImportFundedProgramAccountDetailsFromTemplate_ImportRow_AccountAssoc(myCmd, myImport, results)
        ImportFundedProgramAccountDetailsFromTemplate_ImportRow_CCAccountAssoc(myCmd, myImport, results)


        'Add to our default org if needed
        If defaultOrgGuid Is Nothing = False Then
          ' The default organization is linked only when the account has no organization link at
          ' all. An existing link to another organization is left alone.
          Dim fetchedOrg = myCmd.CmdLookupOrgAssoc.TryLoadFirst(myImport.BillingAccount.GUID)
          If fetchedOrg Is Nothing Then
            Dim assocOrg = myCmd.CmdInsertOrgAssoc.NewDTO
            assocOrg.BillingAccountGUID = myImport.BillingAccount.GUID
            assocOrg.OrganizationGUID = defaultOrgGuid.Value
            myCmd.CmdInsertOrgAssoc.Insert(assocOrg)
          End If
        End If
      Catch ex As Exception
        LogImportFailure(ex, results, myCmd, myTemplate)
      End Try
    End Sub

    Private Sub ImportFundedProgramAccountDetailsFromTemplate_ImportRow_BillingAccount(ByVal myCmd As ImportCommands, ByVal myImport As ImportData, ByVal results As ImportResults)
      Dim dtoExisting As DTO.Table.BillingAccount.DTOBasic
      ' Accounts are matched by account number only.
      dtoExisting = myCmd.CmdLookupBillingAccount.TryLoadFirst(myImport.BillingAccount.AccountNumber)

      If dtoExisting Is Nothing Then
        'Create billing account
        dtoExisting = myImport.BillingAccount
        ' A new account reuses the DTO filled from the row, with a fresh GUID and fixed defaults.
        dtoExisting.GUID = Guid.NewGuid

        'Set default fields
        dtoExisting.AccountType = 1
        dtoExisting.AllowCallCharges = True
        dtoExisting.AllowOneTimeCharges = True
        dtoExisting.AllowRecurringCharges = True
        dtoExisting.CreatedDate = Date.Now.Date

        'Mission Funded
        If myImport.HasMissionFundedField Then
          dtoExisting.MissionFunded = myImport.FundedProgram.MissionFunded ' This will pick us the right value since the value was already set in the funding program import
        End If


        'Fiscal Year
        If myImport.BillingFiscalYear Is Nothing = False Then
          dtoExisting.FiscalYearGUID = myImport.BillingFiscalYear.GUID
        End If

        'Create in the DB
        myCmd.CmdInsertBillingAccount.Insert(dtoExisting)
      Else
        'Load existing billing account
        myImport.BillingAccount = dtoExisting

        'Update existing billing account if needed
        ImportFundedProgramAccountDetailsFromTemplate_ImportRow_BillingAccount_Update(myCmd, myImport, results, dtoExisting)
      End If
    End Sub

    Private Sub ImportFundedProgramAccountDetailsFromTemplate_ImportRow_BillingAccount_Update(ByVal myCmd As ImportCommands, ByVal myImport As ImportData, results As ImportResults, ByVal dtoExisting As DTO.Table.BillingAccount.DTOBasic)
      Dim isUpdated As Boolean = False
      With dtoExisting
        If myImport.HasMissionFundedField Then
          ' OrElse isUpdated keeps the call on the left, so every field is compared even after an
          ' earlier change.
          isUpdated = UpdateBooleanIfNoMatch(.MissionFunded, myImport.FundedProgram.MissionFunded) OrElse isUpdated
        End If

        If myImport.BillingFiscalYear IsNot Nothing Then
          ' A stored fiscal year of Nothing is always filled. Otherwise an empty GUID never
          ' overwrites.
          isUpdated = UpdateGUIDOptionalIfNoMatchAndSourceNotEmpty(.FiscalYearGUID, GuidHelper.ObjectToGuid(myImport.BillingFiscalYear.GUID)) OrElse isUpdated
        End If


        'Update if needed
        If isUpdated Then
          myCmd.CmdUpdateBillingAccount.Update(dtoExisting, dtoExisting)
          ' Unchanged accounts add to no counter.
          results.BillingAccountUpdated += 1
        End If

      End With

    End Sub

    Private Sub ImportFundedProgramAccountDetailsFromTemplate_ImportRow_AccountAssoc(ByVal myCmd As ImportCommands, ByVal myImport As ImportData, ByVal results As ImportResults)
      Dim dtoExisting As DTO.Table.BillingFundedProgramAccountAssoc.DTOBasic
      dtoExisting = myCmd.CmdLookupAccountAssoc.TryLoadFirst(myImport.FundedProgram.GUID, myImport.BillingAccount.GUID)

      If dtoExisting Is Nothing = False Then
        'Account assoc exists, compare contents
        ImportFundedProgramAccountDetailsFromTemplate_ImportRow_AccountAssoc_Update(myCmd, myImport, results, dtoExisting)
      Else
        'Account assoc does not exist, check if account already exists (possibly assigned to another property
        Dim dtoExisting2 As DTO.Table.BillingFundedProgramAccountAssoc.DTOBasic
        ' This falls back to any link for the account. The update then points that link at the
        ' imported program instead of creating a second link.
        dtoExisting2 = myCmd.CmdLookupFundedProgramAccountAssocByAccount.TryLoadFirst(myImport.BillingAccount.GUID)

        If dtoExisting2 Is Nothing Then
          'AccountAssoc does not exist.  Create new assoc
          With myImport.AccountAssoc
            .GUID = Guid.NewGuid
            .FundedProgramGUID = myImport.FundedProgram.GUID
            .BillingAccountGUID = myImport.BillingAccount.GUID
          End With
          myCmd.CmdInsertAccountAssoc.Insert(myImport.AccountAssoc)
          results.AccountAssoc.CreatedCount += 1
        Else
          ' Account assoc exists, compare contents
          ImportFundedProgramAccountDetailsFromTemplate_ImportRow_AccountAssoc_Update(myCmd, myImport, results, dtoExisting2)
        End If
      End If

    End Sub

    Private Sub ImportFundedProgramAccountDetailsFromTemplate_ImportRow_AccountAssoc_Update(ByVal myCmd As ImportCommands, ByVal myImport As ImportData, results As ImportResults, ByVal dtoExisting As DTO.Table.BillingFundedProgramAccountAssoc.DTOBasic)
      With dtoExisting
        Dim isUpdated As Boolean = False

        ' Blank cells never clear stored text: each string is replaced only by a non-empty
        ' imported value.
        isUpdated = UpdateGUIDIfNoMatchAndSourceNotEmpty(.FundedProgramGUID, myImport.FundedProgram.GUID) OrElse isUpdated
        isUpdated = UpdateStringIfNoMatchAndSourceNotNull(.FundsCenter, myImport.AccountAssoc.FundsCenter) OrElse isUpdated
        isUpdated = UpdateStringIfNoMatchAndSourceNotNull(.Fund, myImport.AccountAssoc.Fund) OrElse isUpdated
        isUpdated = UpdateStringIfNoMatchAndSourceNotNull(.FunctionalArea, myImport.AccountAssoc.FunctionalArea) OrElse isUpdated
        isUpdated = UpdateStringIfNoMatchAndSourceNotNull(.FundStatusInformation, myImport.AccountAssoc.FundStatusInformation) OrElse isUpdated
        isUpdated = UpdateStringIfNoMatchAndSourceNotNull(.AdditionalFundInformation, myImport.AccountAssoc.AdditionalFundInformation) OrElse isUpdated

        'Update record
        If isUpdated Then
          myCmd.CmdUpdateAccountAssoc.Update(dtoExisting, dtoExisting)
          results.AccountAssoc.UpdatedCount += 1
        Else
          results.AccountAssoc.NoChangeCount += 1
        End If
      End With
    End Sub

    Private Sub ImportFundedProgramAccountDetailsFromTemplate_ImportRow_CCAccountAssoc(ByVal myCmd As ImportCommands, ByVal myImport As ImportData, ByVal results As ImportResults)
      If myImport.BillingCustomerCode Is Nothing Then
        'Missing info
        results.CCAccountAssoc.SkippedCount += 1
        Exit Sub
      End If

      'Run import
      Try
        Dim dtoExisting As DTO.Table.CustomerCodeAccountAssoc.DTOBasic
        ' Same fallback as the program link: a link from this account to another customer code is
        ' updated to the imported code instead of a second link being added.
        dtoExisting = myCmd.CmdLookupCustomerCodeAccountAssoc.TryLoadFirst(myImport.BillingCustomerCode.GUID, myImport.BillingAccount.GUID)

        If dtoExisting Is Nothing Then
          'Customer code does not exist, check if account already is assoc'd to a different customer code
          Dim dtoExistingCustomerCode As DTO.Table.CustomerCodeAccountAssoc.DTOBasic
          dtoExistingCustomerCode = myCmd.CmdLookupCustomerCodeAccountAssocByAccount.TryLoadFirst(myImport.BillingAccount.GUID)
          If dtoExistingCustomerCode Is Nothing Then
            'Insert CC assoc
            With myImport.CustomerCodeAccountAssoc
              .GUID = Guid.NewGuid
              .CustomerCodeGUID = myImport.BillingCustomerCode.GUID
              .CustomerAccountStatus = myImport.CustomerCodeAccountAssoc.CustomerAccountStatus
              .BillingAccountGUID = myImport.BillingAccount.GUID

              ' Without a fiscal year, the start date is not set here and the end date keeps
              ' whatever the row gave.
              If myImport.BillingFiscalYear Is Nothing = False Then
                'Fiscal year start
                .BillingStartDate = myImport.BillingFiscalYear.FiscalYearStartDate
                'Billing End date
                'Consider if we scrapped a different value in (this would represent that a special case needs to be covered)
                UpdateDateOldestDate(.BillingEndDate, myImport.BillingFiscalYear.FiscalYearEndDate)
              End If

            End With
            ' The end date is the earlier of the imported end date and the fiscal year end, or the
            ' fiscal year end when none was imported.
            myCmd.CmdInsertCCAccountAssoc.Insert(myImport.CustomerCodeAccountAssoc)
            results.CCAccountAssoc.CreatedCount += 1
          Else
            'Compare because the Account matched but not the customer code
            ImportFundedProgramAccountDetailsFromTemplate_ImportRow_CCAccountAssoc_Update(myCmd, myImport, results, dtoExistingCustomerCode)
          End If
        Else
          'Compare the CC_Assoc
          ImportFundedProgramAccountDetailsFromTemplate_ImportRow_CCAccountAssoc_Update(myCmd, myImport, results, dtoExisting)
        End If
      Catch ex As Exception
        'Catch Errors
        results.CCAccountAssoc.ErrorCount += 1
        ' Counted here and rethrown so the caller logs it, which also adds to
        ' AccountAssoc.ErrorCount.
        Throw ex
      End Try
    End Sub

    Private Sub ImportFundedProgramAccountDetailsFromTemplate_ImportRow_CCAccountAssoc_Update(ByVal myCmd As ImportCommands, ByVal myImport As ImportData, results As ImportResults, ByVal dtoCCExisting As DTO.Table.CustomerCodeAccountAssoc.DTOBasic)
      With dtoCCExisting
        Dim isUpdated As Boolean = False
        isUpdated = UpdateGUIDIfNoMatchAndSourceNotEmpty(.CustomerCodeGUID, myImport.BillingCustomerCode.GUID) OrElse isUpdated
        ' Byte has no empty value, so a differing imported status always replaces the stored one.
        isUpdated = UpdateByteNoMatchAndSourceNotNull(.CustomerAccountStatus, myImport.CustomerCodeAccountAssoc.CustomerAccountStatus) OrElse isUpdated

        'We need to match to determine if we should update the start and end date
        If myImport.BillingFiscalYear Is Nothing Then
          'For non-match, we only align with the existing end date
          If myImport.CustomerCodeAccountAssoc.BillingEndDate.HasValue Then
            'See if we need to move our end date back.
            'Solves the use case where a customer code account assoc is attached to a Fiscal year in both of the last 2 fiscal years.
            isUpdated = UpdateDateOldestDate(.BillingEndDate, myImport.CustomerCodeAccountAssoc.BillingEndDate) OrElse isUpdated
          End If
        Else
          'For a match, it's more complicated
          isUpdated = UpdateDateIfNoMatchAndSourceNotNull(.BillingStartDate, myImport.BillingFiscalYear.FiscalYearStartDate) OrElse isUpdated
          ' End dates only ever move earlier. The result is the earliest of the stored end, the
          ' fiscal year end and any imported end.
          If myImport.CustomerCodeAccountAssoc.BillingEndDate.HasValue = False Then
            isUpdated = UpdateDateOldestDate(.BillingEndDate, myImport.BillingFiscalYear.FiscalYearEndDate) OrElse isUpdated
          Else
            'See if we need to move our end date back.
            'Solves the use case where a customer code account assoc is attached to a Fiscal year in both of the last 2 fiscal years.
            isUpdated = UpdateDateOldestDate(.BillingEndDate, myImport.BillingFiscalYear.FiscalYearEndDate, myImport.CustomerCodeAccountAssoc.BillingEndDate) OrElse isUpdated
          End If
        End If

        'Update record
        If isUpdated Then
          myCmd.CmdUpdateCCAccountAssoc.Update(dtoCCExisting, dtoCCExisting)
          results.CCAccountAssoc.UpdatedCount += 1
        Else
          results.CCAccountAssoc.NoChangeCount += 1
        End If

      End With
    End Sub

    Private Sub LogImportFailure(ByVal ex As Exception, results As ImportResults, myCmd As ImportCommands, myTemplate As TemplateInfo)
      'Counters
      results.AccountAssoc.ErrorCount += 1

      'Create the problem log
      Dim dtoProblemlog As DTO.Table.BillingFundedProgramImportTemplateFailureLog.DTOBasic
      ' Every logged failure adds to AccountAssoc.ErrorCount whatever step failed. Callers that
      ' keep their own counter add to that one as well.
      dtoProblemlog = myCmd.CmdInsertError.NewDTO
      dtoProblemlog.GUID = Guid.NewGuid
      ' The full exception text, stack trace included, is stored as the reason.
      dtoProblemlog.ReasonforFailure = ex.ToString
      dtoProblemlog.FundedProgramImportTemplateGUID = myTemplate.Template.GUID
      ' CurrentRowNumber counts from 2 in the account-details import and in sorted view order in
      ' the status-of-funds import.
      dtoProblemlog.RowNumber = results.CurrentRowNumber
      myCmd.CmdInsertError.Insert(dtoProblemlog)
    End Sub

    'Returns if a change has been made
    Private Function UpdateDecimalIfNoMatchAndSourceNotNull(ByRef destinationDec As Decimal, ByVal sourceDec As Decimal) As Boolean
      'Handle changes when no match and the incoming value is not null
      If destinationDec <> sourceDec Then
        ' Decimal cannot be Nothing, so any differing source, zero included, overwrites. With no
        ' change the function falls off the end and returns False.
        destinationDec = sourceDec
        Return True
      End If
      'No Change
    End Function

    Private Function UpdateByteNoMatchAndSourceNotNull(ByRef destinationDec As Byte, ByVal sourceDec As Byte) As Boolean
      'Handle changes when no match and the incoming value is not null
      If destinationDec <> sourceDec Then
        destinationDec = sourceDec
        Return True
      End If
      'No Change
    End Function

    'Returns if a change has been made
    Private Function UpdateStringIfNoMatchAndSourceNotNull(ByRef destinationString As String, ByVal sourceString As String) As Boolean
      'Handle changes if the strings don't exactly match and the next value is both present and doesn't match
      If String.IsNullOrEmpty(sourceString) = False Then
        If destinationString <> sourceString Then
          destinationString = sourceString
          Return True
        End If
      End If

      'Default - no change
    End Function

    'Returns if a change has been made
    Private Function UpdateGUIDIfNoMatchAndSourceNotEmpty(ByRef destinationGuid As Guid, ByVal sourceGuid As Guid) As Boolean
      If Guid.Empty = sourceGuid Then
        'No change - useless value
      Else
        If destinationGuid <> sourceGuid Then
          destinationGuid = sourceGuid
          Return True
        End If
      End If

      'Default - no change
      Return False
    End Function

    Private Function UpdateGUIDOptionalIfNoMatchAndSourceNotEmpty(ByRef destinationGuid As Guid?, ByVal sourceGuid As Guid) As Boolean
      ' A Nothing destination is filled even when the source is Guid.Empty. The empty-source check
      ' only guards an existing value.
      If destinationGuid Is Nothing Then
        destinationGuid = sourceGuid
        Return True
      Else
        If Guid.Empty = sourceGuid Then
          'No change - useless value
        Else
          If destinationGuid <> sourceGuid Then
            destinationGuid = sourceGuid
            Return True
          End If
        End If
      End If

      'Default - no change
      Return False
    End Function

    'Returns if a change has been made
    Private Function UpdateBooleanIfNoMatch(ByRef destinationBool As Boolean, ByVal sourceBool As Boolean) As Boolean
      'Handle boolean changes - REPLACE the value.  You don't "OR" or "AND" the booleans, just pick the last one
      If destinationBool <> sourceBool Then
        destinationBool = sourceBool
        Return True
      End If
      'No Change
    End Function

    'Returns if a change has been made
    Private Function UpdateDateIfNoMatchAndSourceNotNull(ByRef destinationDate As Date?, ByVal sourceDate As Date) As Boolean
      ' Returns True when it fills a Nothing destination or replaces a different date, and False
      ' otherwise.
      If destinationDate Is Nothing Then
        destinationDate = sourceDate
        Return True
      Else
        If destinationDate <> sourceDate Then
          destinationDate = sourceDate
          Return True
        End If
      End If
    End Function

    ''' <summary>
    ''' Only ever moves a date earlier or fills a Nothing destination. With a second source, the
    ''' earlier of the two is used. Example: a stored end later than both sources takes the earlier
    ''' source and returns True; a stored end that is already earliest returns False.
    ''' </summary>
    Private Function UpdateDateOldestDate(ByRef destinationDate As Date?, ByVal sourceDate1 As Date?, Optional ByVal sourceDate2 As Date? = Nothing) As Boolean
      If sourceDate2 Is Nothing Then
        ' Replace with the input1 if it is older than the destination date ***OR*** if the destination date is nothing
        If destinationDate Is Nothing OrElse destinationDate > sourceDate1 Then
          destinationDate = sourceDate1
          Return True
        End If
      Else
        If sourceDate2 < sourceDate1 Then
          sourceDate1 = sourceDate2
        End If

        If destinationDate Is Nothing OrElse destinationDate > sourceDate1 Then
          destinationDate = sourceDate1
          Return True
        End If
      End If
    End Function

#Region " Loading/Creating the Funded Program "
    Private Function LoadOrCreateFundedProgram(ByVal myCmd As ImportCommands, ByVal myImport As ImportData, ByVal results As ImportResults, myTemplate As TemplateInfo) As Boolean
      ' A row without a program name counts as skipped and stops before any account work.
      If String.IsNullOrEmpty(myImport.FundedProgram.FundedProgram) Then
        results.FundedProgram.SkippedCount += 1
        Return False
      End If

      Try
        'Search by name
        Dim dtoExisting = myCmd.CmdLookupFundedProgram.TryLoadFirst(myImport.FundedProgram.FundedProgram)


        'Check for match
        If dtoExisting Is Nothing Then
          'Insert new record
          myImport.FundedProgram.GUID = Guid.NewGuid
          myCmd.CmdInsertFundedProgram.Insert(myImport.FundedProgram)
          results.FundedProgram.CreatedCount += 1
        Else
          'Check for Update
          Dim isUpdateRequired As Boolean = False
          If myImport.HasMissionFundedField Then
            ' Only MissionFunded is compared, and only when the file has that column.
            isUpdateRequired = UpdateBooleanIfNoMatch(dtoExisting.MissionFunded, myImport.FundedProgram.MissionFunded)
          End If

          'Update record (if needed)
          If isUpdateRequired = True Then
            myCmd.CmdUpdateFundedProgram.Update(dtoExisting, dtoExisting)
            results.FundedProgram.UpdatedCount += 1
          Else
            results.FundedProgram.NoChangeCount += 1
          End If

          'Load DTO
          myImport.FundedProgram = dtoExisting
        End If

        ' myImport.FundedProgram now holds the stored record when one existed, so later steps use
        ' its GUID.
        Return True
      Catch ex As Exception
        'Catch Errors
        results.FundedProgram.ErrorCount += 1
        LogImportFailure(ex, results, myCmd, myTemplate)
        Return False
      End Try
    End Function

#End Region

#End Region

#Region " Helpers - Update - Import Data to Import Columns "
    Private Function ImportStatusOfFundsFromTemplate(ByVal myTemplate As TemplateInfo) As ImportResults
      'Loop through whole file. 
      Dim results As New ImportResults(False)
      Dim maskHelper As New MaskDropdown
      Using myCmd As New ImportCommands
        myCmd.DeleteErrorLogForTemplate(myTemplate)

        'Setup Counters
        results.CurrentRowNumber = 1

        'Begin Traversing through the table
        Dim mydata As New ImportData
        Dim previous_MyData As New ImportData
        Dim isPreviousRowAProcessRecord As Boolean

        Dim dbSortedDataColumns As New SortedDictionary(Of Int16, DTO.Table.BillingFundedProgramImportTemplateColumnMapping.DTOBasic)
        For Each objColMapping In myTemplate.Columns
          If objColMapping.Sort.HasValue Then
            ' The key drops the sign, which GetSortedDataRows reads again for the direction. Two
            ' mappings whose Sort values have the same size, such as 2 and -2, collide here: Add
            ' throws ArgumentException outside any per-row Try and ends the import.
            dbSortedDataColumns.Add(Math.Abs(objColMapping.Sort.Value), objColMapping)
          End If
        Next

        ' Throw away rows before the header.
        Dim rowsToDelete As Integer = myTemplate.Template.RowsBeforeHeader.GetValueOrDefault
        ' Counting down deletes from the highest index first, so lower indices stay valid even
        ' when Delete removes an Added row from the collection outright. Deleted rows drop out of
        ' DefaultView. The heading row read by ColumnMatchesImportTable is among these rows, so
        ' template matching must already have run on the full table. The deletions act on the
        ' caller's DataTable.
        While rowsToDelete > 0
          rowsToDelete -= 1
          DtImport.Rows(rowsToDelete).Delete()
        End While

        ' Rows without an account number are merged with the row before them, so this sort decides
        ' which rows end up next to each other and get combined. An empty sort string leaves the
        ' view in table order.
        DtImport.DefaultView.Sort = GetSortedDataRows(dbSortedDataColumns, myTemplate)

        For Each drImport As DataRowView In DtImport.DefaultView
          ' After the sort this counts rows in view order from 2, so a logged row number need not
          ' match the row's place in the file.
          results.CurrentRowNumber += 1

          'Setup the current row items
          mydata = New ImportData
          mydata.FundedProgram = myCmd.CmdInsertFundedProgram.NewDTO
          mydata.AccountAssoc = myCmd.CmdInsertAccountAssoc.NewDTO
          mydata.BillingAccount = myCmd.CmdInsertBillingAccount.NewDTO

          Dim colMapping() As DTO.Table.BillingFundedProgramImportTemplateColumnMapping.DTOBasic = Nothing

          For Each dcImport As DataColumn In DtImport.Columns
            'Find all mappings for a given column
            If myTemplate.LookupColumn.TryGetValue(dcImport, colMapping) Then
              For Each colObject As DTO.Table.BillingFundedProgramImportTemplateColumnMapping.DTOBasic In colMapping
                'Load in the value
                Dim objValue As String = ApplyTransformationsToValueWithMask(drImport.Item(dcImport.Ordinal), colObject, maskHelper)


                'Transfer to our myData Object
                Select Case colObject.RelatedSystemFieldName
                  Case "Funded_Program"
                    mydata.FundedProgram.FundedProgram = objValue

                  Case "Allotment"
                    ' Continue For moves on to the next mapping of the same column. A blank cell
                    ' leaves the amount at its default and the flag unset.
                    If String.IsNullOrEmpty(objValue) Then Continue For

                    ' CType parses with the current culture. A non-numeric value throws here,
                    ' outside any per-row Try, and ends the whole import. A zero amount is stored
                    ' but does not set HasAllotmentField, so it counts as no allotment when rows
                    ' are merged.
                    mydata.AccountAssoc.Allotment = CType(objValue, Decimal)
                    If mydata.AccountAssoc.Allotment <> 0 Then
                      mydata.HasAllotmentField = True
                    End If
                  Case "Available_Allotment"
                    If String.IsNullOrEmpty(objValue) Then Continue For

                    mydata.AccountAssoc.AvailableAllotment = CType(objValue, Decimal)
                    If mydata.AccountAssoc.AvailableAllotment <> 0 Then
                      mydata.HasAvailableAllotmentField = True
                    End If
                  Case "Account_Number"
                    mydata.BillingAccount.AccountNumber = objValue

                  Case "Fund"
                    mydata.AccountAssoc.Fund = objValue

                  Case "Funds_Center"
                    mydata.AccountAssoc.FundsCenter = objValue

                  Case "Functional_Area"
                    mydata.AccountAssoc.FunctionalArea = objValue

                  Case "Distribution_FA"
                    ' mydata is new for each row, so the first Distribution_FA mapping of a row
                    ' always sets the length from its trimmed value. A later mapping in the same
                    ' row replaces DistributionFA only when its trimmed value is at least that
                    ' long; a shorter one just lowers the length.
                    If mydata.DistributionFACharacterLength = 0 Then
                      'Remembering how many characters the data should have (renter can ignore trailing spaces at the end)
                      mydata.DistributionFACharacterLength = Trim(objValue).Length
                    End If

                    If mydata.DistributionFACharacterLength > Trim(objValue).Length Then
                      'There is an incomplete records. We know that because the ST could give at least the first number of chars properly.
                      '                           Could also be empty.
                      mydata.DistributionFACharacterLength = Trim(objValue).Length
                      Continue For
                    End If
                    mydata.AccountAssoc.DistributionFA = objValue


                  Case Else
                    Throw New ApplicationException("Unrecognized import column:  " & colObject.RelatedSystemFieldName & ".  Unable to import data.")
                End Select
              Next
            End If
          Next


          'NOTE: Atleast the DistributionFA must be unique for the account_number

          'Check if the current row is completely empty
          If mydata.BillingAccount.AccountNumber Is Nothing AndAlso mydata.FundedProgram.FundedProgram Is Nothing Then
            ' The test is Is Nothing, so a field holding an empty string keeps the row out of this
            ' branch.
            results.AccountAssoc.SkippedCount += 1
          Else
            If String.IsNullOrEmpty(mydata.BillingAccount.AccountNumber) Then
              ' A row without an account number is a continuation row. It is merged into the row
              ' before it, and when _Disjointed approves, that earlier, accumulated row is written
              ' as a disjointed record before this row takes its place.
              isPreviousRowAProcessRecord = True
              Dim isDisjointedWithDefault As Boolean = ImportStatusOfFundsFromTemplate_Disjointed(mydata, previous_MyData, results)
              If isDisjointedWithDefault Then
                ImportStatusOfFundsFromTemplate_ImportRow(myCmd, previous_MyData, results, myTemplate, True)
              End If

              ' This keeps the merged totals, which _Disjointed copied onto mydata, for the next
              ' continuation row.
              previous_MyData = mydata
            Else
              isPreviousRowAProcessRecord = False ' Not an empty data row
              ' A row with an account number is written at once and never merged with what
              ' follows, while previous_MyData stays as it was.
              ImportStatusOfFundsFromTemplate_ImportRow(myCmd, mydata, results, myTemplate, False)
            End If
          End If

        Next

        'Important if you know its disjointed recording, but then some last valuable record are not processed
        ' So we can do that to complete everything
        If isPreviousRowAProcessRecord Then
          ' The last continuation row has no successor to flush it, so it is written here. This
          ' happens only when its own _Disjointed call saw an allotment and a DistributionFA.
          If m_possibleFullRecordLastRecordOfFile Then
            ImportStatusOfFundsFromTemplate_ImportRow(myCmd, mydata, results, myTemplate, isPreviousRowAProcessRecord)
          End If
        End If

      End Using

      Return results
    End Function

    ''' <summary>
    ''' Builds the DataView sort from the mappings in ascending order of the size of Sort. For each
    ''' one it uses the first table column mapped to the same system field, with DESC for a negative
    ''' Sort. Example: Sort 1 and -2 give "ColA ASC , ColB DESC ". A mapping whose field has no
    ''' column is left out.
    ''' </summary>
    Private Function GetSortedDataRows(ByVal dicSort As SortedDictionary(Of Int16, DTO.Table.BillingFundedProgramImportTemplateColumnMapping.DTOBasic), ByVal myTemplate As TemplateInfo) As String
      Dim maskHelper As New MaskDropdown

      Dim strSortString As String = ""
      For Each kvp As KeyValuePair(Of Int16, DTO.Table.BillingFundedProgramImportTemplateColumnMapping.DTOBasic) In dicSort

        Dim objColMapping As DTO.Table.BillingFundedProgramImportTemplateColumnMapping.DTOBasic = kvp.Value


        Dim colMapping() As DTO.Table.BillingFundedProgramImportTemplateColumnMapping.DTOBasic = Nothing
        Dim hasBeenSuccessMapping As Boolean = False

        For Each dcImport As DataColumn In DtImport.Columns
          'Find all mappings for a given column

          If myTemplate.LookupColumn.TryGetValue(dcImport, colMapping) Then
            For Each colObject As DTO.Table.BillingFundedProgramImportTemplateColumnMapping.DTOBasic In colMapping

              Select Case colObject.RelatedSystemFieldName
                Case objColMapping.RelatedSystemFieldName
                  Dim asc As String
                  asc = " ASC "
                  If objColMapping.Sort.Value < 0 Then
                    asc = " DESC "
                  End If
                  If strSortString = "" Then
                    strSortString = dcImport.ColumnName & asc
                  Else
                    strSortString = strSortString & ", " & dcImport.ColumnName & asc
                  End If

                  hasBeenSuccessMapping = True
                  ' Exit For leaves only the mapping loop; the flag then leaves the column loop.
                  Exit For
              End Select

            Next

            If hasBeenSuccessMapping Then
              Exit For
            End If
          End If
        Next

      Next
      Return strSortString
    End Function

    Private Function ImportStatusOfFundsFromTemplate_Disjointed(ByVal myData As ImportData, ByVal previous_MyData As ImportData, ByVal results As ImportResults) As Boolean
      ' This function checks the "HasAllotmentField" and "HasAvailableAllotmentField" content
      ' IF they are all empty, then they add up their value to the "disjointed record"
      ' Return an OK Is valueOK to Insert a Status of fund record
      Dim isValueOK As Boolean = False ' Ok to add a status of fund record
      ' This is reset on every call, so the flag only ever describes the most recent continuation
      ' row.
      m_possibleFullRecordLastRecordOfFile = False

      ' A current row with a nonzero allotment approves the previous row for writing only when
      ' that row also had one. The amounts are summed only when PreviousDataFundingMatchesCurrent
      ' also holds.
      If myData.HasAllotmentField Then
        ' it is Ok to add a status of fund record
        If previous_MyData.HasAllotmentField Then
          '' previous_MyData Is A disjointed record 
          Dim PreviousDataSamePeriodfunding As Boolean = PreviousDataFundingMatchesCurrent(myData, previous_MyData)

          If PreviousDataSamePeriodfunding Then
            ' The running totals are copied back onto the current row so they carry on when it
            ' becomes previous_MyData. Example: with previous 100 and 40 and current 50 and 10,
            ' both end up at 150 and 50.
            previous_MyData.AccountAssoc.Allotment += myData.AccountAssoc.Allotment
            myData.AccountAssoc.Allotment = previous_MyData.AccountAssoc.Allotment

            previous_MyData.AccountAssoc.AvailableAllotment += myData.AccountAssoc.AvailableAllotment
            myData.AccountAssoc.AvailableAllotment = previous_MyData.AccountAssoc.AvailableAllotment
          End If

          ' add myData.AccountAssoc.Allotment to the previous record
          ' add myData.AccountAssoc.AvailableAllotment to the previous record
          ' give back the same values to the previous_objects to keep it alive till the end of import.
          isValueOK = True
        End If

        ' This marks the row as worth writing at the end of the file in case it turns out to be
        ' the last one.
        If Not String.IsNullOrEmpty(myData.AccountAssoc.DistributionFA) Then
          m_possibleFullRecordLastRecordOfFile = True
        End If

      Else
        ' Without an allotment on this row, a previous row that has no AccountAssoc counts as an
        ' error, and nothing is logged.
        If previous_MyData.AccountAssoc Is Nothing Then
          results.AccountAssoc.ErrorCount += 1
        ElseIf previous_MyData.AccountAssoc.DistributionFA = myData.AccountAssoc.DistributionFA Then
          previous_MyData.AccountAssoc.FunctionalArea = myData.AccountAssoc.FunctionalArea
          previous_MyData.AccountAssoc.AvailableAllotment += myData.AccountAssoc.AvailableAllotment
          myData.AccountAssoc.Allotment = previous_MyData.AccountAssoc.Allotment
          myData.AccountAssoc.AvailableAllotment = previous_MyData.AccountAssoc.AvailableAllotment
          isValueOK = True
        End If
      End If

      Return isValueOK
    End Function

    Dim m_possibleFullRecordLastRecordOfFile As Boolean ' to make sure that the actual last record is also imported!

    Private Function PreviousDataFundingMatchesCurrent(ByVal myData As ImportData, ByVal previous_MyData As ImportData) As Boolean
      If previous_MyData Is Nothing Then
        Return False
      End If

      If previous_MyData.FundedProgram Is Nothing Then
        Return False
      End If

      If previous_MyData.AccountAssoc Is Nothing Then
        Return False
      End If

      ' String.Equals is ordinal and case-sensitive, and Nothing does not equal an empty string,
      ' so any such difference keeps the amounts apart.
      If Not String.Equals(previous_MyData.FundedProgram.FundedProgram, myData.FundedProgram.FundedProgram) Then
        Return False
      End If

      If Not String.Equals(previous_MyData.AccountAssoc.Fund, myData.AccountAssoc.Fund) Then
        Return False
      End If


      If Not String.Equals(previous_MyData.AccountAssoc.FundsCenter, myData.AccountAssoc.FundsCenter) Then
        Return False
      End If

      If Not String.Equals(previous_MyData.AccountAssoc.FunctionalArea, myData.AccountAssoc.FunctionalArea) Then
        Return False
      End If

      If Not String.Equals(previous_MyData.AccountAssoc.Fund, myData.AccountAssoc.Fund) Then
        Return False
      End If

      If Not String.Equals(previous_MyData.AccountAssoc.DistributionFA, myData.AccountAssoc.DistributionFA) Then
        Return False
      End If

      Return True
    End Function

    Private Function SkipThisRow(ByVal myTemplate As TemplateInfo, ByVal drImport As DataRow) As Boolean
      'Use template to skip past the first N rows

      Dim intBeforeHeader As Byte
      intBeforeHeader = myTemplate.Template.RowsBeforeHeader.GetValueOrDefault
      If intBeforeHeader > myTemplate.SkippedRows Then
        myTemplate.SkippedRows += 1
        Return True
      Else
        'Process this row
        Return False
      End If
    End Function

    Private Function ImportStatusOfFundsFromTemplate_ImportRow(ByVal myCmd As ImportCommands, ByVal myImport As ImportData, ByVal results As ImportResults, myTemplate As TemplateInfo, ByVal isDisjointedRecord As Boolean) As Boolean
      'Run the insert
      Try
        If isDisjointedRecord Then

          'Adding up the Fund-Fund Center combination doesn't necesarily add up for the disjointed record.
          Dim shortenFA As String = Left(myImport.AccountAssoc.DistributionFA, myImport.DistributionFACharacterLength)
          Dim dtoLoadedSOF As DTO.Table.BillingFundedProgramAccountAssoc.DTOBasic = myCmd.CmdLookupFundedProgramAccountAssocNoAccount.TryLoadFirst(myImport.FundedProgram.FundedProgram, myImport.AccountAssoc.FundsCenter, myImport.AccountAssoc.Fund, shortenFA)

          If dtoLoadedSOF Is Nothing Then
            results.AccountAssoc.SkippedCount += 1
          Else
            ImportStatusOfFundsFromTemplate_ImportRow_AccountAssoc_Update(myCmd, myImport, results, dtoLoadedSOF)
          End If

        Else

          Dim dtoExisting As DTO.Table.BillingFundedProgramAccountAssoc.DTOBasic
          ' A normal row is matched only by account number. An unknown account is counted as
          ' skipped, not created.
          dtoExisting = myCmd.CmdLookupFundedProgramAccountAssocByAccountNumber.TryLoadFirst(myImport.BillingAccount.AccountNumber)

          If dtoExisting Is Nothing Then
            results.AccountAssoc.SkippedCount += 1
          Else
            ImportStatusOfFundsFromTemplate_ImportRow_AccountAssoc_Update(myCmd, myImport, results, dtoExisting)
          End If

        End If

        Return True
      Catch ex As Exception
        'Catch Errors
        results.AccountAssoc.ErrorCount += 1
        LogImportFailure(ex, results, myCmd, myTemplate)
        Return False
      End Try
    End Function

    Private Sub ImportStatusOfFundsFromTemplate_ImportRow_AccountAssoc_Update(ByVal myCmd As ImportCommands, ByVal myImport As ImportData, ByVal results As ImportResults, ByVal dtoAccountAssoc As DTO.Table.BillingFundedProgramAccountAssoc.DTOBasic)
      With dtoAccountAssoc
        Dim isUpdated As Boolean = False
        ' Amounts are Decimal and compared plainly, so a zero from the file overwrites a stored
        ' amount. DistributionFA is only replaced by a non-empty value.
        isUpdated = UpdateDecimalIfNoMatchAndSourceNotNull(.Allotment, myImport.AccountAssoc.Allotment) OrElse isUpdated
        isUpdated = UpdateDecimalIfNoMatchAndSourceNotNull(.AvailableAllotment, myImport.AccountAssoc.AvailableAllotment) OrElse isUpdated
        isUpdated = UpdateStringIfNoMatchAndSourceNotNull(.DistributionFA, myImport.AccountAssoc.DistributionFA) OrElse isUpdated

        'Update record
        If isUpdated Then
          ' Stamped with today's date only when something changed.
          .FundingUpdatedDate = Date.Now.Date
          myCmd.CmdUpdateAccountAssoc.Update(dtoAccountAssoc, dtoAccountAssoc)
          results.AccountAssoc.UpdatedCount += 1
        Else
          results.AccountAssoc.NoChangeCount += 1
        End If

      End With
    End Sub
#End Region

#Region " Helpers - Match Template "
    Public Function TryGetDataColumnAtIndex(ByVal columnIndex As Integer) As DataColumn
      'Offset index based on special rules
      ' (the index specified as A in reality starts as B, so the same logic is applied here)
      columnIndex += 1
      ' Mapping indexes are offset by one: ColumnIndex 0 reads table column 1, and column 0 is
      ' only reached with -1. An index past the last column returns Nothing, which
      ' ColumnMatchesImportTable treats as a mismatch.
      If DtImport.Columns.Count <= columnIndex Then
        Return Nothing
      Else
        Return DtImport.Columns.Item(columnIndex)
      End If
    End Function

    Private Function ColumnMatchesImportTable(ByVal dColCompare As DataColumn, ByVal dtoColumn As DTO.Table.BillingFundedProgramImportTemplateColumnMapping.DTOBasic, ByVal dtoTemplate As DTO.Table.BillingFundedProgramImportTemplateMain.DTOBasic) As Boolean
      If dColCompare Is Nothing Then
        Return False
      End If

      Dim intBeforeHeader As Byte
      intBeforeHeader = dtoTemplate.RowsBeforeHeader.GetValueOrDefault


      ' With no rows before the header, the DataTable's own column captions are the headings.
      ' Otherwise the heading is the last pre-header row, so RowsBeforeHeader 3 reads Rows(2).
      If intBeforeHeader = 0 Then
        'Expect the column caption to be equal to the heading caption
        Return dColCompare.Caption = StringManip.ObjectToString(dtoColumn.ColumnHeadingCaption)
      Else
        'Check for At least N rows
        If DtImport.Rows.Count < intBeforeHeader Then
          ' Fewer rows than RowsBeforeHeader means the heading row is absent, so the template
          ' cannot match.
          Return False
        End If

        'Load the expected heading
        Dim expectedHeading As String
        expectedHeading = StringManip.ObjectToString(DtImport.Rows(intBeforeHeader - 1)(dColCompare))

        ' VB string equality treats Nothing and an empty string as equal, so a blank heading cell
        ' matches a mapping with no caption.
        Return dtoColumn.ColumnHeadingCaption = expectedHeading
      End If
    End Function


#End Region
  End Class

End Namespace
