' Loads the set type chosen for a configured set device and reconciles the device with it:
' buttons, primary button number, expansion-module scripts, install scripts, name and licence
' fields. LoadSetType builds a ModelState request, fetching site data synchronously through
' GetSiteData, and sends it to WinController. It goes synchronously when a set template change
' triggered it and asynchronously otherwise; both paths end in LoadSetTypeCompleted. That handler
' validates the result and compares the old and new category and switch unit. It renumbers buttons
' against the new data set while SetType still holds the old one, then replaces SetType and
' reloads groups and appearances. _changingSetTypeAsResultOfSetTemplateChange and the async
' process counter are shared between the request and completion sides.
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports System.Windows.Forms.RichTextBox
Imports Unique
Imports Unique.Framework
Imports Unique.Cairs.Controls.Controls
Imports System.ComponentModel
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.WinForms
Imports Unique.Utilities

Partial Public Class ConfiguredSetDevice

#Region " Set Type "

    ''' <remarks>returns the appearance object for the primary or secondary appearance when validating display objects data format</remarks>
    Public Function GetButtonAppearance(ByVal btnNumber As Integer, ByVal btnType As Unique.DTO.Table.SetTypeButton.ButtonType) As ButtonAppearance

        ' Searches the group dictionary for the requested button type. Each dictionary value is a
        ' sequence of ButtonAppearance, and the first group holding the button number wins. For
        ' example, with standard groups A (buttons 1-4) and B (5-8), btnNumber 5 returns B's
        ' appearance numbered 5. Nothing is returned when no group holds the number.
        Select Case btnType
            Case Unique.DTO.Table.SetTypeButton.ButtonType.Standard
                ' The Count test guards the First calls on the next line, which would throw on an
                ' empty sequence.
                If (StandardGroups.Where(Function(p) p.Value.Where(Function(q) q.ButtonNumber = btnNumber).Count > 0).Count > 0) Then
                    Return StandardGroups.Where(Function(p) p.Value.Where(Function(q) q.ButtonNumber = btnNumber).Count > 0).First.Value.Where(Function(r) r.ButtonNumber = btnNumber).First
                Else
                    Return Nothing
                End If

            Case Unique.DTO.Table.SetTypeButton.ButtonType.Softkey
                If (SoftGroups.Where(Function(p) p.Value.Where(Function(q) q.ButtonNumber = btnNumber).Count > 0).Count > 0) Then
                    Return SoftGroups.Where(Function(p) p.Value.Where(Function(q) q.ButtonNumber = btnNumber).Count > 0).First.Value.Where(Function(r) r.ButtonNumber = btnNumber).First
                Else
                    Return Nothing
                End If

            Case Unique.DTO.Table.SetTypeButton.ButtonType.Feature
                If (FeatureGroups.Where(Function(p) p.Value.Where(Function(q) q.ButtonNumber = btnNumber).Count > 0).Count > 0) Then
                    Return FeatureGroups.Where(Function(p) p.Value.Where(Function(q) q.ButtonNumber = btnNumber).Count > 0).First.Value.Where(Function(r) r.ButtonNumber = btnNumber).First
                Else
                    Return Nothing
                End If

            Case Unique.DTO.Table.SetTypeButton.ButtonType.Expansion
                If (ExpansionGroups.Where(Function(p) p.Value.Where(Function(q) q.ButtonNumber = btnNumber).Count > 0).Count > 0) Then
                    Return ExpansionGroups.Where(Function(p) p.Value.Where(Function(q) q.ButtonNumber = btnNumber).Count > 0).First.Value.Where(Function(r) r.ButtonNumber = btnNumber).First
                Else
                    Return Nothing
                End If

        End Select

        ' Reached only for button types outside the four handled cases.
        Return Nothing

    End Function

#End Region

    ''' <summary>
    ''' The enum member's name is used directly as the column name of the set device view.
    ''' </summary>
    Private Function GetSetDeviceValue(ByVal fld As Unique.CAIRS.Common.Schema.View.SetDevice.Fields) As Object
        Return GetSetDeviceValue(fld.ToString)
    End Function
    ''' <summary>
    ''' Always reads row 0 of the set device view in SetType, so SetType must be loaded with at
    ''' least one row in that table, or this throws.
    ''' </summary>
    Private Function GetSetDeviceValue(ByVal fldName As String) As Object
        Return Me.SetType.Tables(SetDeviceSchema.ViewName).Rows(0)(fldName)
    End Function
    ''' <summary>
    ''' Turns a raw field value into its display text through the drop-down lookup table that
    ''' Displays.DropDownTableName names for the field, if SetType contains that table. Guid values
    ''' are quoted because a DataTable.Select expression needs Guid literals in quotes: a Guid g
    ''' gives "ValueKEY='g'", an integer 3 gives "ValueKEY=3". With no table or no matching row, the
    ''' raw value is returned as a string instead.
    ''' </summary>
    Private Function GetSetDeviceValueTranslated(ByVal fldName As String) As String
        Dim value = GetSetDeviceValue(fldName)
        Dim tableName = Displays.DropDownTableName(fldName)
        If Me.SetType.Tables.Contains(tableName) Then
            Dim tbl = Me.SetType.Tables(tableName)
            Dim rows = tbl.Select(String.Format("{0}={1}", "ValueKEY", If(TypeOf value Is Guid, String.Format("'{0}'", value), value)))
            If rows.Length > 0 Then
                Return Convert.ToString(rows(0)("DataVALUE"))
            Else
                Return Convert.ToString(value)
            End If
        Else
            Return Convert.ToString(value)
        End If
    End Function
    Private Function GetSetDeviceValueTranslated(ByVal fld As Unique.CAIRS.Common.Schema.View.SetDevice.Fields) As String
        Return GetSetDeviceValueTranslated(fld.ToString)
    End Function

#Region " Async Procedure "

    ''' <summary>
    ''' Within this file the flag is only ever set to True, on each non-failing set type completion
    ''' and on each button renumbering attempt.
    ''' </summary>
    Private _SetType_PrimaryNumberButtonChanged As Boolean

    Public Property SetType_PrimaryNumberButtonChanged() As Boolean

        Get
            Return _SetType_PrimaryNumberButtonChanged
        End Get
        Set(ByVal value As Boolean)
            _SetType_PrimaryNumberButtonChanged = value
        End Set

    End Property
    ''' <summary>
    ''' Completion handler for both the synchronous and asynchronous paths of LoadSetType. Errors
    ''' are written as column errors on DeviceRow and end the method early. The Finally block still
    ''' clears the template-change flag, but the appearance, event, feature and image steps after
    ''' the Try do not run.
    ''' </summary>
    Protected Overridable Sub LoadSetTypeCompleted(ByVal s As Object, ByVal e As Unique.Utilities.ModelState)

        ' Only the asynchronous path adds DoAsync, so this decrement pairs with the increment made
        ' after TransferControlAsync.
        If e.HashTable.ContainsKey("DoAsync") Then
            UpdateAsyncProcessesRunning(-1)
        End If

        ' OnLoad True means the first load while the device is being set up. All button
        ' reconciliation, category conversion, script, name and licence updates below are skipped
        ' then.
        Dim onLoad = e.GetValueFromHash(Of Boolean)("OnLoad")

        Dim oldCategory As Unique.CAIRS.Common.Schema.SetType.CategoryType
        Dim newCategory As Unique.CAIRS.Common.Schema.SetType.CategoryType

        Dim changedToNonWopr = False

        Try

            ' A failure caused by a template change is reported against SetTemplateGUID so it
            ' shows on the template selection rather than on the set type.
            If e.Exception Is Nothing = False AndAlso String.IsNullOrEmpty(e.Exception.Message) = False _
                AndAlso _changingSetTypeAsResultOfSetTemplateChange Then
                DeviceRow.SetColumnError(ConfSetDeviceSchema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.SetTemplateGUID, False), "Set Type for the selected template could not be loaded." & vbCrLf & e.Exception.Message)
                Exit Sub
            End If

            ' Any other exception, even one with an empty message, is reported against
            ' SetTypeGUID.
            If e.Exception Is Nothing = False Then
                DeviceRow.SetColumnError(ConfSetDeviceSchema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.SetTypeGUID, False), "Selected Set Type could not be loaded." & vbCrLf & e.Exception.Message)
                Exit Sub
            End If

            Dim set_DataSet = e.GetValueFromHash(Of DataSet)("DataSet")

            ' An empty result counts as a failed load; this also guards the Rows(0) read below.
            If set_DataSet.Tables(SetDeviceSchema.ViewName).Rows.Count = 0 Then
                DeviceRow.SetColumnError(ConfSetDeviceSchema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.SetTypeGUID, False), "Selected Set Type could not be loaded.")
                Exit Sub
            End If

            Dim newSetTypeRow = set_DataSet.Tables(SetDeviceSchema.ViewName).Rows(0)
            newCategory = newSetTypeRow(SetDeviceSchema.Fn(Unique.CAIRS.Common.Schema.View.SetDevice.Fields.Set_Category, False))

            SetType_PrimaryNumberButtonChanged = True

            ' No previous SetType outside of setup means the device had no set type yet. In that
            ' case oldCategory keeps the enum's default value, which is what the category
            ' comparisons below then use.
            If SetType Is Nothing AndAlso onLoad = False Then
                changedToNonWopr = True
            Else
                oldCategory = SetTypeCategory
            End If

            If SetType IsNot Nothing AndAlso onLoad = False Then

                Dim requiresExpModChange = False

                If UseWopr Then

                    ' Each side's switch unit is compared. A side with no switch unit contributes
                    ' its own set type GUID instead. For example, new SU null and existing SU X
                    ' gives sps = new GUID and eps = X, which counts as changed unless the two
                    ' GUIDs are equal.
                    Dim newSetSU = newSetTypeRow(SetDeviceSchema.Fn(Unique.CAIRS.Common.Schema.View.SetDevice.Fields.SwitchUnitGUID, False))
                    Dim existingSetSU = SetTypeRow(SetDeviceSchema.Fn(Unique.CAIRS.Common.Schema.View.SetDevice.Fields.SwitchUnitGUID, False))

                    Dim switchUnitGuidChanged As Boolean = False
                    Dim sps As Guid
                    Dim eps As Guid

                    If newSetSU Is DBNull.Value AndAlso existingSetSU Is DBNull.Value Then
                        sps = newSetTypeRow(SetDeviceSchema.Fn(Unique.CAIRS.Common.Schema.View.SetDevice.Fields.GUID, False))
                        eps = SetTypeRow(SetDeviceSchema.Fn(Unique.CAIRS.Common.Schema.View.SetDevice.Fields.GUID, False))

                    ElseIf newSetSU Is DBNull.Value Then
                        sps = newSetTypeRow(SetDeviceSchema.Fn(Unique.CAIRS.Common.Schema.View.SetDevice.Fields.GUID, False))
                        eps = SetTypeRow(SetDeviceSchema.Fn(Unique.CAIRS.Common.Schema.View.SetDevice.Fields.SwitchUnitGUID, False))

                    ElseIf existingSetSU Is DBNull.Value Then
                        sps = newSetTypeRow(SetDeviceSchema.Fn(Unique.CAIRS.Common.Schema.View.SetDevice.Fields.SwitchUnitGUID, False))
                        eps = SetTypeRow(SetDeviceSchema.Fn(Unique.CAIRS.Common.Schema.View.SetDevice.Fields.GUID, False))
                    Else
                        sps = newSetSU
                        eps = existingSetSU
                    End If

                    switchUnitGuidChanged = sps <> eps

                    ' When both the switch unit and the category change, scripts whose MOP code
                    ' name contains the primary key code name are deleted. If none exist, or
                    ' Scripts is Nothing, Delete is called with IgnoreRecord.
                    If switchUnitGuidChanged AndAlso oldCategory <> newCategory Then

                        Dim ssm As Unique.CAIRS.Common.Schema.SwitchScriptMain
                        Dim ssmRows As IEnumerable(Of DataRow)

                        ssm = New Unique.CAIRS.Common.Schema.SwitchScriptMain

                        If Scripts IsNot Nothing Then

                            ssmRows = Scripts.Tables(ssm.TableName).Select().Where(Function(p) p.Field(Of String)(ssm.Fn(Unique.CAIRS.Common.Schema.SwitchScriptMain.Fields.MOPCodeName)).Contains(Unique.CAIRS.Common.Schema.SwitchScriptMain.MOPCodeNames.PrimaryKey))

                            If ssmRows.Count > 0 Then
                                For Each row In ssmRows
                                    row.Delete()
                                Next
                            Else
                                Delete(ConfiguredSetDevice.ActionProcessing.IgnoreRecord, False)
                            End If

                        Else
                            Delete(ConfiguredSetDevice.ActionProcessing.IgnoreRecord, False)
                        End If

                    Else

                        ' Otherwise the expansion modules are compared using only the old
                        ' SetTypeRow and the new row, before SetType is replaced.
                        Dim existingSet_ExpansionModule1 = SetTypeRow(SetDeviceSchema.Fn(Unique.CAIRS.Common.Schema.View.SetDevice.Fields.ExpansionModule1GUID, False))
                        Dim existingSet_ExpansionModule2 = SetTypeRow(SetDeviceSchema.Fn(Unique.CAIRS.Common.Schema.View.SetDevice.Fields.ExpansionModule2GUID, False))
                        Dim newSet_ExpansionModule1 = newSetTypeRow(SetDeviceSchema.Fn(Unique.CAIRS.Common.Schema.View.SetDevice.Fields.ExpansionModule1GUID, False))
                        Dim newSet_ExpansionModule2 = newSetTypeRow(SetDeviceSchema.Fn(Unique.CAIRS.Common.Schema.View.SetDevice.Fields.ExpansionModule2GUID, False))

                        ' Four cases. If both module 1 values are empty, nothing happens. If only
                        ' the new one is set, a change is marked. If only the existing one is set,
                        ' a delete script is queued. If module 1 GUIDs differ or module 2 integer
                        ' values differ, a delete is queued and a change is marked.
                        If GuidHelper.IsGuidValueEmpty(existingSet_ExpansionModule1) AndAlso GuidHelper.IsGuidValueEmpty(newSet_ExpansionModule1) Then
                            'do nothing
                        ElseIf GuidHelper.IsGuidValueEmpty(existingSet_ExpansionModule1) AndAlso GuidHelper.IsGuidValueEmpty(newSet_ExpansionModule1) = False Then
                            requiresExpModChange = True
                            'add the expansion module
                        ElseIf GuidHelper.IsGuidValueEmpty(existingSet_ExpansionModule1) = False AndAlso GuidHelper.IsGuidValueEmpty(newSet_ExpansionModule1) Then
                            'remove the expansion module
                            DeleteExpansionModule()
                        ElseIf CType(existingSet_ExpansionModule1, Guid) <> CType(newSet_ExpansionModule1, Guid) OrElse Not (CInt(existingSet_ExpansionModule2) = CInt(newSet_ExpansionModule2)) Then
                            ' DeleteExpansionModule runs here while SetTypeCategory still reflects
                            ' the old set type, so the delete script carries the old category.
                            DeleteExpansionModule()
                            requiresExpModChange = True
                        End If

                    End If

                End If

                ' Renumbering must happen before SetType is assigned, because
                ' ChangeButtonNumbersForNewCategory reads SetTypeCategory as the old category and
                ' takes the new one from set_DataSet.
                ChangeButtonNumbersForNewCategory(set_DataSet)

            ElseIf SetType Is Nothing AndAlso onLoad = False Then

                ' A device with no previous set type also gets its buttons renumbered to the new
                ' type's lowest virtual button.
                ChangeButtonNumbersForNewCategory(set_DataSet)

            End If

            _primaryKey = -1
            SetType = set_DataSet


            ' Groups and appearances are reloaded only after SetType holds the new data set; later
            ' GetButtonAppearance calls read the group dictionaries.
            LoadGroups()
            If Buttons IsNot Nothing Then
                'Load Appearances buttons will be null at class instaniation
                LoadVirtualAppearances()
            End If


            If newCategory = oldCategory AndAlso onLoad = False AndAlso clearButtonsWhenChangingSetType Then

                'when setting the analog set buttons may need to be reorganised. The 
                'reorganiztion just deletes buttons if they cannot be moved on
                'whereas the convert to analog tries to keep them. 
                ConvertToAnalog()

            End If


            ' When the category changes, buttons are converted for the new category and the
            ' primary number button is reset to the lowest button number. An assigned port is
            ' flagged with a column error because it may not suit the new type.
            If newCategory <> oldCategory AndAlso onLoad = False Then

                ChangeSetType(newCategory)
                SetType_PrimaryNumberButtonChanged = True

                If Buttons IsNot Nothing Then
                    SetDeviceValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.Primary_Number_Button, GetLowestButtonNumber(), False)
                End If

                Dim portGuid = GetDeviceValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.PortGUID, DataRowVersion.Current)

                If GuidHelper.IsGuidValueEmpty(portGuid) = False Then
                    'ENH 25/03/2011 (4.0.13)
                    DeviceRow.SetColumnError(ConfSetDeviceSchema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.PortGUID, False), "Port does not match the new set type")
                End If

            End If

            ' With UseWopr and a category change, each live button with no appearance in the new
            ' type's groups is deleted without scripts. Deleted rows are skipped first because
            ' reading fields from a deleted DataRow throws.
            If UseWopr AndAlso onLoad = False AndAlso newCategory <> oldCategory Then

                '*FEDEV070*FEDEV072*FEDEV091 05/11/2011
                For Each r As DataRow In Buttons.Rows
                    If r.RowState = DataRowState.Deleted Then
                        Continue For
                    End If

                    Dim setButtonNumber = CInt(r(ConfSetButtonSchema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.Button_Number, False)))
                    Dim btnType = CType(r(ConfSetButtonSchema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.Button_Type, False)), Unique.DTO.Table.SetTypeButton.ButtonType)
                    Dim secBtnAppenearance As ButtonAppearance
                    Dim parentBtnType = CInt(r(ConfSetButtonSchema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.ParentButtonType, False)))

                    secBtnAppenearance = GetButtonAppearance(setButtonNumber, btnType)

                    If secBtnAppenearance Is Nothing Then

                        DeleteButton(setButtonNumber, btnType, parentBtnType, ActionProcessing.IgnoreScripts, False, False)

                    End If

                Next

                'create install scripts
                LoadInstallScriptsForExistingSet()

                'check to see if an expansion module is now required
                If GuidHelper.IsGuidValueEmpty(GetSetDeviceValue(Unique.CAIRS.Common.Schema.View.SetDevice.Fields.ExpansionModule1GUID)) = False Then
                    ' The new type's expansion module is added only after install scripts are
                    ' loaded, and only when the new set type defines module 1.
                    AddExpansionModule()
                End If

            ElseIf UseWopr AndAlso onLoad = False AndAlso changedToNonWopr Then

                'create install scripts
                LoadInstallScriptsForExistingSet()

                'check to see if an expansion module is now required
                If GuidHelper.IsGuidValueEmpty(GetSetDeviceValue(Unique.CAIRS.Common.Schema.View.SetDevice.Fields.ExpansionModule1GUID)) = False Then
                    ' The same install-script and expansion-module steps apply when the device had
                    ' no previous set type.
                    AddExpansionModule()
                End If

            End If

            ' The device's switch name is copied from the new set type unless a template change
            ' supplied a non-empty description, which takes precedence.
            If onLoad = False Then

                'don't update set name if set template has updated it
                If _changingSetTypeAsResultOfSetTemplateChange = False OrElse (_changingSetTypeAsResultOfSetTemplateChange = True AndAlso String.IsNullOrEmpty(Convert.ToString(_setTemplate(SetTemplateSchema.Fn(Unique.CAIRS.Common.Schema.SetTemplate.Fields.DESCRIPTION, False)))) = True) Then

                    SetDeviceValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.Set_Name_In_Switch, SetTypeRow(SetDeviceSchema.Fn(Unique.CAIRS.Common.Schema.View.SetDevice.Fields.Name_In_Switch, False)), False)

                End If

                ' The setting is nullable. Nothing or True passes the outer test, but the inner
                ' HasValue test means licences are copied only when the setting is explicitly True
                ' and the switch is Unified Communications Manager. Nothing and False both skip
                ' the copy.
                Dim requires_RAX_CXGRP As Boolean? = SystemSetting.LoadStandard.GetBoolean("Enable RAX and CXGRP on site")

                'V4.0.4.10916 05/05/11
                If requires_RAX_CXGRP Is Nothing OrElse requires_RAX_CXGRP = True Then

                    If SwitchType = Unique.DTO.Table.Switch.SwitchType.Unified_Communications_Manager AndAlso requires_RAX_CXGRP.HasValue Then

                        Dim currentDL As DataRow

                        ' Reads the first row of the site table that LoadSetType attached to the
                        ' request under Site_Description.
                        currentDL = e.GetValueFromHash(Of DataTable)("Site_Description").Rows(0)

                        SetDeviceValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.RaxLicence, currentDL(Unique.CAIRS.Common.Schema.DirectoryLineProperties.Fields.Interfaces.ToString), False)
                        SetDeviceValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.CxgrpLicence, currentDL(Unique.CAIRS.Common.Schema.DirectoryLineProperties.Fields.InterfaceLicence5.ToString), False)

                    End If

                End If
            End If

        Finally
            ' Clearing the flag in Finally covers early exits and exceptions alike, so the next
            ' LoadSetType call takes the asynchronous path unless a template change sets it again.
            _changingSetTypeAsResultOfSetTemplateChange = False
        End Try

        ' This and the following steps run only when the Try block finished without an early exit.
        _selectedAppearance = GetButtonAppearance(PrimaryKey, Unique.DTO.Table.SetTypeButton.ButtonType.Standard)

        RaiseEvent SetTypeLoaded(Me, System.EventArgs.Empty)

        ' On initial load, the feature key map is loaded only if the device already has a
        ' directory line.
        LoadFeaturesOnLoad(onLoad)
        If onLoad AndAlso GuidHelper.IsGuidValueEmpty(GetDeviceValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.DirectoryLineGUID, DataRowVersion.Current)) = False Then
            LoadFeatureKeyMap(True)
        End If

        If ShouldLoadImage Then
            LoadImage()
        End If

        'ENH 20120209S2 (S2) FEDEV088:    4.0.13
        CompareAssignedButtonsToVirtualButtons()

    End Sub

    ''' <summary>
    ''' Queues script values for both expansion module fields, keyed to the primary standard button.
    ''' Module 1 is sent as its translated display text with Added state; module 2 is sent raw with
    ''' Modified state. Both values come from SetType, so this must be called after SetType holds
    ''' the new type.
    ''' </summary>
    Private Sub AddExpansionModule()

        SetScriptFieldToValue(SetDeviceSchema.ViewName, SetDeviceSchema.Fn(Unique.CAIRS.Common.Schema.View.SetDevice.Fields.ExpansionModule1GUID, False), GetSetDeviceValueTranslated(Unique.CAIRS.Common.Schema.View.SetDevice.Fields.ExpansionModule1GUID), PrimaryKey, Unique.DTO.Table.SetTypeButton.ButtonType.Standard, False, False, False, Unique.CAIRS.Common.Schema.SwitchScriptTableAssoc.DataRowState.Added, "", True)
        SetScriptFieldToValue(SetDeviceSchema.ViewName, SetDeviceSchema.Fn(Unique.CAIRS.Common.Schema.View.SetDevice.Fields.ExpansionModule2GUID, False), GetSetDeviceValue(Unique.CAIRS.Common.Schema.View.SetDevice.Fields.ExpansionModule2GUID), PrimaryKey, Unique.DTO.Table.SetTypeButton.ButtonType.Standard, False, False, False, Unique.CAIRS.Common.Schema.SwitchScriptTableAssoc.DataRowState.Modified, "", True)

    End Sub

    ''' <summary>
    ''' Queues a Deleted script for the ExpansionModule1GUID field using the device's current switch
    ''' GUID and the current SetTypeCategory, keyed to the primary standard button.
    ''' </summary>
    Private Sub DeleteExpansionModule()

        'Delete the expansion module
        Me.ScriptParameters.AddScriptToCollection(SetDeviceSchema.ViewName, Unique.CAIRS.Common.Schema.SwitchScriptTableAssoc.DataRowState.Deleted, Me.GetDeviceValue(Of System.Guid)(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.SwitchGUID, DataRowVersion.Current), CInt(SetTypeCategory), PrimaryKey, Unique.DTO.Table.SetTypeButton.ButtonType.Standard, SetDeviceSchema.ViewName, SetDeviceSchema.Fn(Unique.CAIRS.Common.Schema.View.SetDevice.Fields.ExpansionModule1GUID, False), Nothing, True, Nothing)

    End Sub

    '''<summary>
    '''Override this to remove the base call if the base template is being used for the creation of a new site.
    '''The new site template already has the sets and devices configured with the 
    '''correct values taken from the original site.
    '''</summary>
    ''' <param name="onLoad">defaults False if not istantiaitng the class, null for global templates</param>
    ''' <remarks></remarks>
    Protected Overridable Sub LoadSetType(Optional ByVal onLoad As Boolean = False)

        ' The cached image is cleared before the request so a later load cannot show the previous
        ' type's image.
        _setTypeImage = Nothing

        Dim ms As New Unique.Utilities.ModelState("SetDevice.SELECT.FULL")
        ' The request carries the set type GUID, switch GUID, the OnLoad flag and the site table;
        ' LoadSetTypeCompleted reads OnLoad and Site_Description back from the same hash table.
        ms.HashTable.Add("GUID", GetDeviceValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.SetTypeGUID, DataRowVersion.Current))
        ms.HashTable.Add(SWITCH_GUID, GetDeviceValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.SwitchGUID, DataRowVersion.Current))
        ms.HashTable.Add("OnLoad", onLoad)
        ' GetSiteData runs synchronously even when the set type load itself is asynchronous.
        ms.HashTable("Site_Description") = GetSiteData()
        ms.SecurityActionKey = "SetManagement.SELECT"

        'If changing template the event handler has set this flag
        'This call is made from the SetTemplate RowChanged Event Handler in SiteLevelDevice Object
        If _changingSetTypeAsResultOfSetTemplateChange = True Then
            ' On a template change the load is synchronous. A thrown exception is discarded here,
            ' and LoadSetTypeCompleted is called anyway and checks the ModelState's Exception and
            ' DataSet.
            Try
                WinController.TransferControl(ms)
            Catch ex As Exception
                'do nothing
            End Try
            LoadSetTypeCompleted(Me, ms)
        Else
            ' DoAsync tells the completion handler to decrement the process counter incremented
            ' just after dispatch.
            ms.HashTable("DoAsync") = True
            WinController.TransferControlAsync(ms, AddressOf LoadSetTypeCompleted)
            UpdateAsyncProcessesRunning(1)
        End If

    End Sub

    ''' <summary>
    ''' Fetches the device's site synchronously and returns the first table of the result as Object,
    ''' or Nothing when no DataSet came back; exceptions from the call are discarded.
    ''' </summary>
    Private Function GetSiteData()

        Dim dsInfo As DataSet

        Dim ms As New Unique.Utilities.ModelState("Site.SELECT")
        ms.HashTable("GUID") = GetDeviceValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.SiteGUID, DataRowVersion.Current)
        Try
            WinController.TransferControl(ms) 'this is synchronous
        Catch ex As Exception

        End Try
        dsInfo = ms.HashTable("DataSet")
        If dsInfo Is Nothing Then
            Return Nothing
        Else
            Return dsInfo.Tables(0)
        End If
    End Function

    ''' <summary>
    ''' Renumbers the device's buttons consecutively from the lowest virtual button number of the
    ''' new set type. Rows are sorted by button number then channel, so rows (1, ch0), (1, ch1), (2,
    ''' ch0) with a minimum of 3 become 3, 4 and 5. Buttons.Select() with no arguments leaves out
    ''' deleted rows.
    ''' </summary>
    Protected Overridable Sub ChangeButtonNumbersForNewCategory(ByVal newSet As DataSet)

        SetType_PrimaryNumberButtonChanged = True


        Dim oldCat = SetTypeCategory
        Dim newCat = CType(newSet.Tables(SetDeviceSchema.ViewName).Rows(0)(SetDeviceSchema.Fn(Unique.CAIRS.Common.Schema.View.SetDevice.Fields.Set_Category, False)), Unique.CAIRS.Common.Schema.SetType.CategoryType)
        Dim minButton As Integer

        'iterate though virtual buttons getting the lowest button number.
        'set the primary number

        If SwitchType = Unique.DTO.Table.Switch.SwitchType.Digital AndAlso oldCat = newCat Then
            'if system is DGX and old set type and new settype are basically the same
            Exit Sub
        End If


        ' Min throws if the new set type has no virtual buttons, so the new data set must contain
        ' at least one.
        minButton = newSet.Tables("SetTypeVirtualButton").Select().Select(Function(p) CInt(p.Item(Unique.CAIRS.Common.Schema.SetTypeVirtualButton.Fields.Virtual_Button_Number.ToString))).Min()

        Dim pbv As Object = GetDeviceValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.Primary_Number_Button, DataRowVersion.Current)

        ' A null primary button falls back to PrimaryKey, so renumbering happens only when that
        ' differs from the new minimum.
        If pbv Is DBNull.Value Then
            pbv = PrimaryKey
        End If

        'After changing the set type the devices primary button will be different.
        If minButton <> CInt(pbv) Then
            'ENH 25/03/2011 (4.0.13)
            SetDeviceValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.Primary_Number_Button, minButton, False)

            'Renumber every button so that the numbers start at the lowest button. 
            For Each row As DataRow In Buttons.Select().OrderBy(Function(p) CInt(p(ConfSetButtonSchema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.Button_Number, False)))).ThenBy(Function(p) CInt(p(ConfSetButtonSchema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.Button_Channel, False))))

                Dim buttonNumber = CInt(row(ConfSetButtonSchema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.Button_Number, False)))
                Dim btnType = CType(row(ConfSetButtonSchema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.Button_Type, False)), Unique.DTO.Table.SetTypeButton.ButtonType)
                Dim parentBtnType = CInt(row(ConfSetButtonSchema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.ParentButtonType, False)))

                row(ConfSetButtonSchema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.Button_Number, False)) = minButton
                minButton += 1

            Next


        End If

    End Sub

    ''' <summary>
    ''' Maps the new category to its conversion. Categories not listed here leave the buttons
    ''' unchanged.
    ''' </summary>
    Private Sub ChangeSetType(ByVal newSetTpe As Unique.CAIRS.Common.Schema.SetType.CategoryType)

        Select Case newSetTpe
            Case Unique.CAIRS.Common.Schema.SetType.CategoryType.Analog, Unique.CAIRS.Common.Schema.SetType.CategoryType.AnalogSuper, Unique.CAIRS.Common.Schema.SetType.CategoryType.VIA
                ConvertToAnalog()

            Case Unique.CAIRS.Common.Schema.SetType.CategoryType.Digital
                ConvertToDigital()

            Case Unique.CAIRS.Common.Schema.SetType.CategoryType.IP
                ConvertToIP()

            Case Unique.CAIRS.Common.Schema.SetType.CategoryType.ISDN_FIR, Unique.CAIRS.Common.Schema.SetType.CategoryType.ISDN_PRI
                ConvertToISDN()
        End Select

    End Sub

#End Region


#Region " FeatureKeyMap"

    ''' <summary>
    ''' Exposes the stored feature key map data set without copying it.
    ''' </summary>
    Public ReadOnly Property FeatureKeyMap() As DataSet
        Get
            Return _featureKeyMap
        End Get
    End Property

    ''' <summary>
    ''' Handlers are kept in a collection rather than a delegate field. Raising the event calls each
    ''' stored handler in the collection's enumeration order, skipping entries that are Nothing.
    ''' </summary>
    Public Custom Event FeatureKeyMapChanged As EventHandler
        AddHandler(ByVal value As EventHandler)
            _featureKeyMapChangedHandlers.Add(value)
        End AddHandler
        RemoveHandler(ByVal value As EventHandler)
            _featureKeyMapChangedHandlers.Remove(value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As EventArgs)
            For Each handler As EventHandler In _featureKeyMapChangedHandlers
                If handler IsNot Nothing Then
                    handler.Invoke(sender, e)
                End If
            Next
        End RaiseEvent
    End Event

#End Region

End Class
