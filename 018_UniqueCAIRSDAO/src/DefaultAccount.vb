' Reads and saves system default settings whose value is a GUID pointing at an account, site,
' profile, organization or customer code. A select request loads the stored GUID and builds a
' dropdown of display texts for the matching entity type. It also puts the text of the currently
' chosen row into "ReturnValue". An update request reads the chosen text back from "ReturnValue",
' looks up the row by the same field the dropdown shows, and saves its GUID under the setting key.
' The setting key travels in the model under the SettingKey field name, and each step rereads it
' instead of receiving it as a parameter.
Imports Unique.CAIRS.Common.Schema
Imports Unique.DTO
Imports Unique.Framework.GUIDSetting.Data
Imports Unique.Utilities

Public Class DefaultAccount
    Implements IDAOHandler

    ''' <summary>
    ''' Any action key other than select or update throws, with the key formatted into the
    ''' InvalidAction resource message.
    ''' </summary>
    Public Sub ProcessRequest(p_modelState As ModelState, p_privileges As Common.Privileges) Implements IDAOHandler.ProcessRequest
        Select p_modelState.ActionKey
            Case "DefaultAccount.SELECT"
                Dim settingKey = GetSettingKey(p_modelState)
                Dim defaultGuid = LoadDefaultGuid(settingKey)
                ' The stored GUID is returned even when no dropdown row matches it.
                p_modelState.HashTable("GUID") = defaultGuid
                LoadDropdownByType(p_modelState, defaultGuid)
            Case "DefaultAccount.UPDATE"
                UpdateDefaultByType(p_modelState)
            Case Else
                Throw New Exception(String.Format(My.Resources.Resources.InvalidAction, p_modelState.ActionKey))
        End Select
    End Sub

    Private Function GetSettingKey(p_modelState As ModelState) As String
        ' CStr converts the stored object; the caller must have placed the key in the model under
        ' the SettingKey field name.
        Return CStr(p_modelState.HashTable(Common.Schema.SystemGUIDSetting.Fields.SettingKey.ToString()))
    End Function

    ''' <summary>
    ''' A setting with no stored value yields Guid.Empty instead of Nothing, so callers always
    ''' receive a non-null GUID.
    ''' </summary>
    Private Function LoadDefaultGuid(settingKey As String) As Guid
        Return StandardActions.LoadSettingValue(settingKey).GetValueOrDefault(System.Guid.Empty)
    End Function

    ''' <summary>
    ''' Any key not listed, including the call and discrepancies account keys, falls through to the
    ''' account list. The update path instead throws for keys outside its own list.
    ''' </summary>
    Private Sub LoadDropdownByType(p_modelState As ModelState, defaultGuid As Guid)
        Dim settingKey = GetSettingKey(p_modelState)

        Select Case settingKey
            Case "DefaultOrganizationForWBSImport"
                LoadOrganizationDropdown(p_modelState, defaultGuid)
            Case "DefaultSubscriberProfile", "DefaultUserProfile"
                LoadProfileDropdown(p_modelState, defaultGuid)
            Case "DefaultSubscriberSite"
                LoadSiteDropdown(p_modelState, defaultGuid)
            Case "DefaultCustomerCode"
                LoadCustomerCodeDropdown(p_modelState, defaultGuid)
            Case Else
                LoadAccountDropdown(p_modelState, defaultGuid)
        End Select
    End Sub


    ''' <summary>
    ''' Reads the whole customer code list into memory instead of streaming it through a reader.
    ''' Unlike the other dropdowns, this list has no leading blank entry. If no code has the default
    ''' GUID, ReturnValue is left as it was.
    ''' </summary>
    Private Sub LoadCustomerCodeDropdown(p_modelState As ModelState, defaultGuid As Guid)
        Dim oldestModifiedFirstSort = New List(Of CoreBase.Root.DAOCore.DAODataCommand.SortItem) From {New CoreBase.Root.DAOCore.DAODataCommand.SortItem(Unique.CAIRS.Common.Schema.BillingCustomerCode.Fields.Customer_Code.ToString)}
        Dim CustomerCodeList = CoreBase.Root.DAOCore.DAODataCommand.CommonQuery(Of Table.BillingCustomerCode.DTOBasic).List(oldestModifiedFirstSort)
        Dim stringList As New List(Of String)(CustomerCodeList.Count)

        ' Comparing each row's GUID with the default while building the list lets one pass fill
        ' both the list and ReturnValue.
        For Each currentCustomerCode In CustomerCodeList
            If currentCustomerCode.GUID = defaultGuid Then
                p_modelState.HashTable("ReturnValue") = currentCustomerCode.CustomerCode
            End If
            stringList.Add(currentCustomerCode.CustomerCode)
        Next currentCustomerCode

        p_modelState.HashTable("CustomDropDown") = stringList
    End Sub

    ''' <summary>
    ''' The blank first entry offers a choice with no site. Choosing it sends an empty ReturnValue
    ''' on update, which saves Nothing when no site matches that text. Rows are streamed in Site
    ''' order.
    ''' </summary>
    Private Sub LoadSiteDropdown(p_modelState As ModelState, defaultGuid As Guid)
        Dim stringList As New List(Of String)
        stringList.Add(String.Empty)
        Dim argsBase = CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseQueryInfo.NewWithLists
        argsBase.OrderByDefaultList.Add(New CoreBase.Root.DAOCore.DAODataCommand.SortItem(Unique.CAIRS.Common.Schema.Site.Fields.Site.ToString()))

        Using c1 As New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadByCriteria(Of Table.Site.DTOBasic)(argsBase)
            Using reader = c1.LoadReadManager
                While reader.Read()
                    Dim site = reader.LoadCurrent
                    If site.GUID = defaultGuid Then
                        p_modelState.HashTable("ReturnValue") = site.Site
                    End If
                    stringList.Add(site.Site)
                End While
            End Using
        End Using

        p_modelState.HashTable("CustomDropDown") = stringList
    End Sub

    ''' <summary>
    ''' Uses the same streaming pattern as the site list, ordered and displayed by profile name;
    ''' both profile setting keys share this list.
    ''' </summary>
    Private Sub LoadProfileDropdown(p_modelState As ModelState, defaultGuid As Guid)
        Dim stringList As New List(Of String)
        stringList.Add(String.Empty)
        Dim argsBase = CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseQueryInfo.NewWithLists
        argsBase.OrderByDefaultList.Add(New CoreBase.Root.DAOCore.DAODataCommand.SortItem(Unique.DTO.Table.ProfileMain.SchemaDef.FdProfileName))

        Using c1 As New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadByCriteria(Of Table.ProfileMain.DTOBasic)(argsBase)
            Using reader = c1.LoadReadManager
                While reader.Read()
                    Dim profile = reader.LoadCurrent
                    If profile.GUID = defaultGuid Then
                        p_modelState.HashTable("ReturnValue") = profile.ProfileName
                    End If
                    stringList.Add(profile.ProfileName)
                End While
            End Using
        End Using

        p_modelState.HashTable("CustomDropDown") = stringList
    End Sub

    ''' <summary>
    ''' Organizations are ordered and displayed by their full path, the same field the update lookup
    ''' searches.
    ''' </summary>
    Private Sub LoadOrganizationDropdown(p_modelState As ModelState, defaultGuid As Guid)
        Dim stringList As New List(Of String)
        stringList.Add(String.Empty)
        Dim argsBase = CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseQueryInfo.NewWithLists
        argsBase.OrderByDefaultList.Add(New CoreBase.Root.DAOCore.DAODataCommand.SortItem(Unique.CAIRS.Common.Schema.OrgData.Fields.Organization_Path.ToString()))

        Using c1 As New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadByCriteria(Of Table.OrgData.DTOBasic)(argsBase)
            Using reader = c1.LoadReadManager
                While reader.Read()
                    Dim org = reader.LoadCurrent
                    If org.GUID = defaultGuid Then
                        p_modelState.HashTable("ReturnValue") = org.OrganizationPath
                    End If
                    stringList.Add(org.OrganizationPath)
                End While
            End Using
        End Using

        p_modelState.HashTable("CustomDropDown") = stringList
    End Sub

    ''' <summary>
    ''' Fallback list for every key not handled above, sorted and displayed by account number.
    ''' </summary>
    Private Sub LoadAccountDropdown(p_modelState As ModelState, defaultGuid As Guid)
        Dim stringList As New List(Of String)
        stringList.Add(String.Empty)
        Dim argsBase = CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseQueryInfo.NewWithLists
        argsBase.OrderByDefaultList.Add(New CoreBase.Root.DAOCore.DAODataCommand.SortItem(Unique.CAIRS.Common.Schema.BillingAccount.Fields.Account_Number.ToString()))

        Using c1 As New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadByCriteria(Of Table.BillingAccount.DTOBasic)(argsBase)
            Using reader = c1.LoadReadManager
                While reader.Read()
                    Dim acct = reader.LoadCurrent
                    If acct.GUID = defaultGuid Then
                        p_modelState.HashTable("ReturnValue") = acct.AccountNumber
                    End If
                    stringList.Add(acct.AccountNumber)
                End While
            End Using
        End Using

        p_modelState.HashTable("CustomDropDown") = stringList
    End Sub

    ''' <summary>
    ''' Each branch names a DTO type and a search field. That field must be the one its dropdown
    ''' displays, so the text chosen on select resolves back to a row on update.
    ''' </summary>
    Private Sub UpdateDefaultByType(p_modelState As ModelState)
        Dim settingKey = GetSettingKey(p_modelState)

        Select Case settingKey
            Case "DefaultOrganizationForWBSImport"
                UpdateDefaultOrganization(p_modelState)
            Case "DefaultSubscriberProfile", "DefaultUserProfile"
                UpdateDefaultProfile(p_modelState)
            Case "DefaultCallAccount", "DefaultDiscrepanciesAccount"
                UpdateDefaultAccount(p_modelState)
            Case "DefaultSubscriberSite"
                UpdateDefaultSite(p_modelState)
            Case "DefaultCustomerCode"
                UpdateDefaultCustomerCode(p_modelState)
            Case Else
                Throw New ApplicationException("Unknown setting key for System GUID Setting update: " & settingKey)
        End Select
    End Sub

    Private Sub UpdateDefaultCustomerCode(p_modelState As ModelState)
        UpdateGeneric(Of Table.BillingCustomerCode.DTOBasic)(p_modelState, Unique.CAIRS.Common.Schema.BillingCustomerCode.Fields.Customer_Code.ToString)
    End Sub

    Private Sub UpdateDefaultSite(p_modelState As ModelState)
        UpdateGeneric(Of Table.Site.DTOBasic)(p_modelState, Unique.CAIRS.Common.Schema.Site.Fields.Site.ToString)
    End Sub

    Private Sub UpdateDefaultProfile(p_modelState As ModelState)
        UpdateGeneric(Of Table.ProfileMain.DTOBasic)(p_modelState, Unique.DTO.Table.ProfileMain.SchemaDef.FdProfileName)
    End Sub


    Private Sub UpdateDefaultOrganization(p_modelState As ModelState)
        ' Uses OrgData's DTOCustom type, unlike the DTOBasic types of the other lookups.
        UpdateGeneric(Of Table.OrgData.DTOCustom)(p_modelState, Unique.CAIRS.Common.Schema.OrgData.Fields.Organization_Path.ToString)
    End Sub

    Private Sub UpdateDefaultAccount(p_modelState As ModelState)
        UpdateGeneric(Of Table.BillingAccount.DTOBasic)(p_modelState, Unique.CAIRS.Common.Schema.BillingAccount.Fields.Account_Number.ToString)
    End Sub

    ''' <summary>
    ''' Resolves the posted text to a GUID and saves it. Convert.ToString turns a missing
    ''' ReturnValue into an empty string. T must expose a GUID and a parameterless constructor so
    ''' the loader can build and fill it. When no row matches, defaultGuid stays an empty Nullable
    ''' and that Nothing is saved. Example: for key DefaultCallAccount, a text equal to an existing
    ''' account number loads that account and saves its GUID under DefaultCallAccount.
    ''' </summary>
    Private Sub UpdateGeneric(Of T As {Unique.CoreBase.DTO.GUIDField, Unique.CoreBase.DTO.IDTOBase, New})(p_modelState As ModelState, searchStringField As String)
        Dim settingDefaultData = Convert.ToString(p_modelState.HashTable("ReturnValue"))

        ' The search field is set before the lookup, so TryLoadFirst matches the text against that
        ' column.
        Using lc As New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadByRelatedString(Of T)()
            lc.SearchStringFieldName = searchStringField
            Dim dto As T = lc.GetNullDTO
            Dim defaultGuid = New Guid?

            If lc.TryLoadFirst(settingDefaultData, dto) Then
                defaultGuid = dto.GUID
            End If

            ' The save happens whether or not a row was found.
            Using sqs As New AddOrUpdate
                Dim settingKey = GetSettingKey(p_modelState)
                sqs.Save(settingKey, defaultGuid)
            End Using
        End Using
    End Sub
End Class
