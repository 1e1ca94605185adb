' Decides which device and button fields the properties panes show or require, keeps a one-row
' table of specialized switch fields, and writes field changes into the device's pending switch
' scripts. Pane methods look at the selected button appearance, read the button's configured type
' through GetButtonValue and pick the matching per-type field list. Script changes go through
' SetScriptFieldToValue, which edits matching rows in the Scripts data set, or registers a new
' script with ScriptParameters when no row matches. DoLoadSwitchFeatureScripts combines the two:
' it fills the AddParameter and DeleteParameter cells of the special-field row and pushes the same
' values into the scripts. CreateSpecializedSwitchFieldTable must have added the special-field
' table to SetRecord before any Get or SetSpecialSwitchField call, because those calls index
' Rows(0).
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Extensions
Imports Unique.Utilities
Imports System.Data.SqlClient
Imports Unique.DTO
Imports Unique.DTO.Table.SetTypeButton
Imports Unique.CAIRS.Common
Imports Unique.DTO.View
Imports Unique.Utilities.MultiCBMsg
Imports Unique.DTO.Table.SetType
Imports Unique.CAIRS.Core.Business
Imports Unique.DTO.Table.SetMain
Imports Unique.DTO.Table.SetDeviceType
Imports Unique.Utilities.Extensions
Imports Unique.CAIRS.Common.Constants
Imports MivaVik
Imports Infragistics.Win.UltraWinGrid
Imports Unique.DTO.Table.Device
Imports Unique.DTO.Table.DeviceType
Imports Unique.DTO.Table.Prefix
Imports Unique.Rules
Imports Unique.Base
Imports Unique.Base.Data

Partial Public Class ConfiguredSetDevice
	Implements IDisposable

    ''' <summary>
    ''' Chooses the viewable field list for the selected button by its configured button type; with
    ''' no appearance selected it uses the lowest button number, no button type and channel 0.
    ''' </summary>
    Public Function GetButtonPropertiesPaneViewableFields() As List(Of String)
        Dim btnNumber As Integer
        Dim btnType As ButtonType
        Dim btnChannel As Integer
        If SelectedAppearance Is Nothing Then
            btnNumber = GetLowestButtonNumber()
            btnType = Nothing
            btnChannel = 0
        Else
            btnNumber = SelectedAppearance.ButtonNumber
            btnType = SelectedAppearance.ButtonType
            btnChannel = SelectedAppearance.ButtonChannel
        End If
        ' CPU, Feature and Intercom get their own lists, and every other type value falls through
        ' to the Number list.
        Select Case CInt(GetButtonValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.ConfSetButtonType, btnNumber, btnType, btnChannel, DataRowVersion.Current))
            Case CInt(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.ConfiguredSetButtonType.CPU)
                Return GetCpuButtonPropertiesPaneViewableFields()
            Case CInt(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.ConfiguredSetButtonType.Feature)
                Return GetFeatureButtonPropertiesPaneViewableFields()
            Case CInt(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.ConfiguredSetButtonType.Intercom)
                Return GetIntercomButtonPropertiesPaneViewableFields()
            Case Else
                Return GetNumberButtonPropertiesPaneViewableFields()
        End Select
    End Function
    ''' <summary>
    ''' Builds the device pane fields in display order from SetMain, DirectoryLine, BillingAccount
    ''' and DirectoryLineProperties columns; overrides can return a different list.
    ''' </summary>
    Public Overridable Function GetDevicePropertiesPaneViewableFields() As List(Of String)
        Dim fields As New List(Of String)
        fields.Add(SetMain.Fields.S20.ToString)
        fields.Add(SetMain.Fields.S30.ToString)
        fields.Add(SetMain.Fields.S40.ToString)
        fields.Add(SetMain.Fields.S90.ToString)
        fields.Add(DirectoryLine.Fields.SortKey.ToString)
        fields.Add(SetMain.Fields.CenterCode.ToString)
        fields.Add(SetMain.Fields.BillingAccountNumber.ToString)
		fields.Add(SetMain.Fields.VoiceMailExtentionNumber.ToString)
		fields.Add(SetMain.Fields.Beeper.ToString)
        ' The SaHostDevice and SaPartnerDevice fields are added only when SetTypeCategory equals
        ' 3, and they sit between Beeper and M02 in the list.
        If SetTypeCategory = 3 Then
            fields.Add(SetMain.Fields.SaHostDevice.ToString)
            fields.Add(SetMain.Fields.SaPartnerDevice.ToString)
        End If
        fields.Add(SetMain.Fields.M02.ToString)
        fields.Add(SetMain.Fields.SpeedDial1.ToString)
        fields.Add(SetMain.Fields.SpeedDial2.ToString)
        fields.Add(SetMain.Fields.SpeedDial3.ToString)
        fields.Add(SetMain.Fields.C10.ToString)
        fields.Add(SetMain.Fields.S70.ToString)
        fields.Add(SetMain.Fields.S80.ToString)
        fields.Add(SetMain.Fields.C40.ToString)
        fields.Add(SetMain.Fields.S3X.ToString)
        fields.Add(SetMain.Fields.C20.ToString)
        fields.Add(SetMain.Fields.SetSwitchLocation.ToString)
        fields.Add(SetMain.Fields.S2X.ToString)
        fields.Add(SetMain.Fields.OjApplication.ToString)
        fields.Add(BillingAccount.Fields.DialoutCode.ToString)
        fields.Add(SetMain.Fields.Sfp.ToString)
		fields.Add(DirectoryLine.Fields.Alt_Number.ToString)
		fields.Add(DirectoryLineProperties.Fields.MaleficCode.ToString)
        fields.Add(DirectoryLineProperties.Fields.IsShortNumberCall.ToString)
        Return fields
    End Function
    ''' <summary>
    ''' The set device identifier and the sort key are the base set of required device fields. Overrides replace this
    ''' list.
    ''' </summary>
    Protected Overridable Function GetDevicePropertiesPaneRequiredFields() As List(Of String)
        Dim fields As New List(Of String)
        fields.Add(SetMain.Fields.Set_Device_Identifier.ToString)
        fields.Add(DirectoryLine.Fields.SortKey.ToString)
        Return fields
    End Function

    ''' <summary>
    ''' Marks each column named by GetDevicePropertiesPaneRequiredFields as required on DeviceTbl,
    ''' so an override of that function changes the result here.
    ''' </summary>
    Public Sub SetDeviceRequiredFields(ByVal theGrid As UltraGrid)
        For Each field In GetDevicePropertiesPaneRequiredFields()
            DeviceTbl.Columns(field).SetColumnRequired(True)
        Next
    End Sub
    ''' <summary>
    ''' Updates the required flags on the Buttons columns when the selected appearance changes type;
    ''' with no appearance selected it falls back to the Number appearance on the PrimaryKey button.
    ''' </summary>
    Public Sub SetButtonRequiredFields(ByVal theGrid As UltraGrid)

        Dim appearanceType As ButtonAppearance.AppearanceType
        Dim btnNumber As Integer
        Dim btnType As ButtonType
        Dim btnChannel As Integer
        If SelectedAppearance Is Nothing Then
            appearanceType = ButtonAppearance.AppearanceType.Number
            btnNumber = PrimaryKey
            btnType = Nothing
            btnChannel = 0
        Else
            appearanceType = SelectedAppearance.Appearance
            btnNumber = SelectedAppearance.ButtonNumber
            btnType = SelectedAppearance.ButtonType
            btnChannel = SelectedAppearance.ButtonChannel
        End If

        ' Runs only when there was no previous selection or its appearance type differs, and only
        ' when the button exists, so moving between two buttons of the same appearance leaves the
        ' flags as they are.
        If (LastSelectedAppearnce Is Nothing OrElse LastSelectedAppearnce.Appearance <> appearanceType) AndAlso GetButton(btnNumber, btnType, btnChannel) IsNot Nothing Then

            Dim btnSpecHand As Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.ConfiguredSetButtonType
            btnSpecHand = CInt(GetButtonValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.ConfSetButtonType, btnNumber, btnType, btnChannel, DataRowVersion.Current))
            Dim fields As List(Of String) = Nothing
            ' A type value outside the four listed cases leaves fields as Nothing.
            Select Case btnSpecHand
                Case Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.ConfiguredSetButtonType.CPU
                    fields = GetCpuButtonPropertiesPaneRequiredFields()
                Case Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.ConfiguredSetButtonType.Feature
                    fields = GetFeatureButtonPropertiesPaneRequiredFields()
                Case Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.ConfiguredSetButtonType.Intercom
                    fields = GetIntercomButtonPropertiesPaneRequiredFields()
                Case Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.ConfiguredSetButtonType.Number
                    fields = GetNumberButtonPropertiesPaneRequiredFields()
            End Select
            For Each fld In fields
                Buttons.Columns(fld).SetColumnRequired(True)
            Next
            ' Clears the required flag on fields that the previous button's type needed and the
            ' new type does not; for example, after moving from a CPU button to a Number button, a
            ' field required only by the CPU list is no longer required, while a field both lists
            ' share stays required.
            If LastSelectedAppearnce IsNot Nothing Then
                ' Keeps the new type's list, because the fields variable is reused below for the
                ' previous type's list.
                Dim requiredFields As List(Of String) = fields
                Dim lastSpecHand As Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.ConfiguredSetButtonType
                lastSpecHand = CInt(GetButtonValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.ConfSetButtonType, LastSelectedAppearnce.ButtonNumber, LastSelectedAppearnce.ButtonType, LastSelectedAppearnce.ButtonChannel, DataRowVersion.Current))
                Select Case lastSpecHand
                    Case Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.ConfiguredSetButtonType.CPU
                        fields = GetCpuButtonPropertiesPaneRequiredFields()
                    Case Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.ConfiguredSetButtonType.Feature
                        fields = GetFeatureButtonPropertiesPaneRequiredFields()
                    Case Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.ConfiguredSetButtonType.Intercom
                        fields = GetIntercomButtonPropertiesPaneRequiredFields()
                    Case Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.ConfiguredSetButtonType.Number
                        fields = GetNumberButtonPropertiesPaneRequiredFields()
                End Select
                For Each fld In fields
                    If Not requiredFields.Contains(fld) Then Buttons.Columns(fld).SetColumnRequired(False)
                Next

            End If
        End If
    End Sub

    ''' <summary>The schemas of the set's SetMain, DirectoryLine, DirectoryLineProperties and CallPickUpGroupMember tables (column names for the set record).</summary>
    Public ReadOnly Property SetMainSchema As New Unique.CAIRS.Common.Schema.SetMain
    Public ReadOnly Property DirectoryLineSchema As New Unique.CAIRS.Common.Schema.DirectoryLine
    Public ReadOnly Property DirectoryLinePropertiesSchema As New Unique.CAIRS.Common.Schema.DirectoryLineProperties
    Public ReadOnly Property CallPickUpGroupMemberSchema As New Unique.CAIRS.Common.Schema.CallPickUpGroupMember
    Public ReadOnly Property AutomaticCallDistributionMemberSchema As New Unique.CAIRS.Common.Schema.AutomaticCallDistributionMember

    ''' <summary>
    ''' Returns the stored schema for the specialized switch fields; its TableName is the key that
    ''' CreateSpecializedSwitchFieldTable uses to add the table to SetRecord.
    ''' </summary>
    Public ReadOnly Property SpecializedSwitchFieldsSchema() As SpecializedSwitchFields
        Get
            Return _specSwitchFieldsSchema
        End Get
    End Property

    ''' <summary>
    ''' Looks up the special-field table in SetRecord by the schema's table name, so the table must
    ''' already have been created.
    ''' </summary>
    Public ReadOnly Property SpecializedSwitchFields() As DataTable
        Get
            Return Me.SetRecord.Tables(SpecializedSwitchFieldsSchema.TableName)
        End Get
    End Property

    ''' <summary>
    ''' Reads the set category from the first row of the SetType view and gives it to scripts in a
    ''' mapped form: Main_InSet becomes Shared_Device, InSet becomes Shared, and any other category
    ''' passes through unchanged.
    ''' </summary>
    Public ReadOnly Property SetTypeForScripts As Schema.SetType.CategoryType
        Get
            If SetType IsNot Nothing Then
                Dim cat As Schema.SetType.CategoryType
                cat = CByte(SetType.Tables(SetDeviceSchema.ViewName).Rows(0)(SetDeviceSchema.FN(Unique.CAIRS.Common.Schema.View.SetDevice.Fields.Set_Category)))
                If cat = Schema.SetType.CategoryType.Main_InSet Then
                    Return Schema.SetType.CategoryType.Shared_Device
                ElseIf cat = Schema.SetType.CategoryType.InSet Then
                    Return Schema.SetType.CategoryType.Shared
                End If
                Return cat
            Else
                ' With no SetType loaded, scripts are treated as Shared_Device.
                Return Schema.SetType.CategoryType.Shared_Device
            End If
        End Get
    End Property

    ''' <summary>
    ''' Creates one column for each DBFields entry, named by its PermName and left with the default
    ''' String type, then adds a single empty row.
    ''' </summary>
    Private Sub CreateSpecializedSwitchFieldTable()
        Dim dt As New DataTable(SpecializedSwitchFieldsSchema.TableName)
        Dim dcc As DataColumnCollection = dt.Columns
        For Each fld In SpecializedSwitchFieldsSchema.DBFields
            dcc.Add(fld.PermName)
        Next
        'We only need one record. Scripts are created to update this record off of the PK.
        dcc = Nothing
        dt.Rows.Add()

        ' AcceptChanges leaves the single row Unchanged, so only values set after this point show
        ' as modifications.
        SetRecord.Tables.Add(dt)
        dt.AcceptChanges()
    End Sub

    Public Sub SetSpecialSwitchField(ByVal fld As SpecializedSwitchFields.Fields, ByVal value As Object)
        SetSpecialSwitchField(fld.ToString, value)
    End Sub
    ''' <summary>
    ''' Writes into the only row of the special-field table; an unknown field name fails on the
    ''' column lookup.
    ''' </summary>
    Public Sub SetSpecialSwitchField(ByVal fldName As String, ByVal value As Object)
        SpecializedSwitchFields.Rows(0)(fldName) = value
    End Sub
    Public Function GetSpecialSwitchField(ByVal fld As SpecializedSwitchFields.Fields) As String
        Return GetSpecialSwitchField(fld.ToString)
    End Function
    ''' <summary>
    ''' Convert.ToString turns a DBNull cell into an empty string, so an unset field reads as an
    ''' empty string.
    ''' </summary>
    Public Function GetSpecialSwitchField(ByVal fldName As String) As String
        Return Convert.ToString(SpecializedSwitchFields.Rows(0)(fldName))
    End Function

    ''' <summary>
    ''' Creates the script parameter collection on first access, initializes it with this device and
    ''' attaches the ScriptLoaded handler once, so later accesses reuse the same instance and do not
    ''' attach the handler again.
    ''' </summary>
    Public ReadOnly Property ScriptParameters() As ScriptParametersNew
        Get
            If _scriptParameters Is Nothing Then
                _scriptParameters = New ScriptParametersNew()
                _scriptParameters.Initialize(Me)
                AddHandler _scriptParameters.ScriptLoaded, AddressOf scriptParameters_ScriptLoaded
            End If

            Return _scriptParameters
        End Get
    End Property

    ''' <summary>
    ''' Deserializes the pending scripts data set from the device's PendingScripts value on first
    ''' read; while that value is DBNull the property stays Nothing, and the check is repeated on
    ''' each read.
    ''' </summary>
    Public Property Scripts() As DataSet
        Get
            If _scripts Is Nothing Then
                Dim fld As Schema.View.ConfiguredSetDevice.Fields = Schema.View.ConfiguredSetDevice.Fields.PendingScripts
                If Not GetDeviceValue(fld, DataRowVersion.Current) Is DBNull.Value Then
                    Dim ser As New Serialize
                    _scripts = ser.DeserializeBinary(GetDeviceValue(fld, DataRowVersion.Current))
                End If
            End If
            Return _scripts
        End Get
        Set(ByVal value As DataSet)
            ' Storing a new data set saves the scripts immediately through SaveScripts.
            _scripts = value
            Me.SaveScripts()

        End Set
    End Property

    ''' <summary>
    ''' The device's own standard button, the PrimaryKey number with ButtonType.Standard, maps to
    ''' the SetMain table, and every other button maps to the SetButton table.
    ''' </summary>
    Protected Overridable Function GetInstallDeleteScriptTableName(btnNumber As Integer, btnType As ButtonType, [delete] As Boolean) As String
        If btnNumber = Me.PrimaryKey AndAlso btnType = ButtonType.Standard Then
            Return Unique.CAIRS.Common.Schema.SetMain.TblName
        Else
            Return Unique.CAIRS.Common.Schema.SetButton.TblName
        End If

    End Function

    ''' <summary>
    ''' Puts a changed field value into the matching pending script parameter row, or registers a
    ''' new script when no row is updated; it does nothing unless UseWopr is set and the device has
    ''' a SetTypeGUID.
    ''' </summary>
    Public Sub SetScriptFieldToValue(ByVal tableName As String, ByVal columnName As String, ByVal value As Object, ByVal originalValue As Object, ByVal btnNumber As Integer, ByVal btnType As ButtonType, Optional ByVal overrideCurrentWithPrimaryKey As Boolean = False, Optional ByVal isFKM As Boolean = False, Optional ByVal appendToCurrent As Boolean = False, Optional ByVal primaryTableName As String = "", Optional ByVal rowState As Schema.SwitchScriptTableAssoc.DataRowState = Schema.SwitchScriptTableAssoc.DataRowState.Added, Optional ByVal doAsync As Boolean = True, Optional ByVal requestId As Guid = Nothing)

        If Not UseWopr OrElse GetDeviceValue(Schema.View.ConfiguredSetDevice.Fields.SetTypeGUID, DataRowVersion.Current) Is DBNull.Value Then Return

        Dim scriptUpdated As Boolean
        ' The button type is read on channel 0, and the button counts as a feature button only
        ' when that type is Feature.
        Dim btnSpecHand As Object = GetButtonValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.ConfSetButtonType, btnNumber, btnType, 0, DataRowVersion.Current)
        Dim conSpecHand As Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.ConfiguredSetButtonType = CInt(btnSpecHand)
        Dim isFeatureButton As Boolean = btnSpecHand IsNot Nothing AndAlso conSpecHand = Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.ConfiguredSetButtonType.Feature

        If Scripts IsNot Nothing Then
            For Each row As DataRow In Scripts.Tables(SwitchScriptParameter.TblName).Rows

                If row.RowState = DataRowState.Deleted Then
                    Continue For
                Else
                    Dim reqBtnNum As Object = row("RequestBtnNumber")
                    ' Skips rows for other buttons, except rows for the S14 column or the Features
                    ' field, which are considered whatever their button number.
                    If Not reqBtnNum.Equals(btnNumber.ToString()) AndAlso (row.Item(SwitchScriptParameter.Fields.ColumnName.ToString()).ToString() <> SetMain.Fields.S14.ToString() AndAlso row.Item(SwitchScriptParameter.Fields.ColumnName.ToString()).ToString() <> Schema.SpecializedSwitchFields.Fields.Features.ToString()) Then
                        Continue For
                    End If

                    If row.RowState = DataRowState.Deleted Then Continue For
                    Dim fieldToUse As String = SwitchScriptParameter.Fields.Value.ToString
                    Dim updatedValue As Object = value
                    ' When the row's FieldOriginal flag is set, it receives originalValue instead,
                    ' and a Nothing originalValue is stored as DBNull.
                    If row.Table.Columns.Contains(SwitchScriptParameter.Fields.FieldOriginal.ToString) Then
                        If ConvHelper.TryBoolean(row(SwitchScriptParameter.Fields.FieldOriginal.ToString), False) Then
                            updatedValue = If(originalValue Is Nothing, DBNull.Value, originalValue)
                        End If
                    End If
                    ' With a requestId, a row matches by request id, table name and column name,
                    ' and because the loop does not exit early, every matching row is updated.
                    If Not GuidHelper.IsGuidValueEmpty(requestId) Then
                        Dim rowId As Guid = CType(row(SwitchScriptParameter.Fields.RequestId.ToString), Guid)
                        If rowId = requestId Then
                            If tableName = row(SwitchScriptParameter.Fields.TableName.ToString).ToString Then
                                If columnName = row(SwitchScriptParameter.Fields.ColumnName.ToString).ToString Then
                                    row(SwitchScriptParameter.Fields.Value.ToString) = updatedValue
                                    scriptUpdated = True
                                End If
                            End If
                        End If
                    Else
                        ' The default property Me(columnName) is true for DirectoryLine view
                        ' fields, so those fields and feature buttons are matched by button number
                        ' as well as by table and column.
                        If (isFeatureButton OrElse Me(columnName)) Then
                            Dim btnNumberToUse As Integer
                            ' For non-FKM calls, or when override is requested, the row must
                            ' belong to the PrimaryKey button (on override or with no selection)
                            ' or to the selected button; FKM calls without override match the
                            ' btnNumber argument instead.
                            If Not isFKM OrElse overrideCurrentWithPrimaryKey Then
                                btnNumberToUse = If(overrideCurrentWithPrimaryKey OrElse SelectedAppearance Is Nothing, PrimaryKey, SelectedAppearance.ButtonNumber)
                                If CInt(row("RequestBtnNumber")) = btnNumberToUse Then
                                    If tableName = row(SwitchScriptParameter.Fields.TableName.ToString).ToString Then
                                        If columnName = row(SwitchScriptParameter.Fields.ColumnName.ToString).ToString Then
                                            ' Appending joins the row's original value with the
                                            ' new one, for example "A" and "B" give "AB"; the
                                            ' AddParameter column is always replaced, never
                                            ' appended.
                                            If appendToCurrent AndAlso Not columnName.Equals(Schema.SpecializedSwitchFields.Fields.AddParameter.ToString()) Then
                                                row(SwitchScriptParameter.Fields.Value.ToString) = row(SwitchScriptParameter.Fields.Value.ToString, DataRowVersion.Original) & updatedValue
                                            Else
                                                row(SwitchScriptParameter.Fields.Value.ToString) = updatedValue
                                            End If

                                            scriptUpdated = True
                                            ' Only the first matching row is updated in this
                                            ' branch.
                                            Exit For
                                        End If
                                    End If
                                End If
                            Else
                                btnNumberToUse = btnNumber
                                If CInt(row("RequestBtnNumber")) = btnNumberToUse Then
                                    If tableName = row(SwitchScriptParameter.Fields.TableName.ToString).ToString Then
                                        If columnName = row(SwitchScriptParameter.Fields.ColumnName.ToString).ToString Then
                                            If appendToCurrent AndAlso Not columnName.Equals(Schema.SpecializedSwitchFields.Fields.AddParameter.ToString()) Then
                                                row(SwitchScriptParameter.Fields.Value.ToString) = row(SwitchScriptParameter.Fields.Value.ToString, DataRowVersion.Original) & updatedValue
                                            Else
                                                row(SwitchScriptParameter.Fields.Value.ToString) = updatedValue
                                            End If
                                            scriptUpdated = True
                                            Exit For
                                        End If
                                    End If
                                End If
                            End If

                        Else
                            ' Other fields match by table and column alone, whatever the row's
                            ' button number.
                            If tableName = row(SwitchScriptParameter.Fields.TableName.ToString).ToString Then
                                If columnName = row(SwitchScriptParameter.Fields.ColumnName.ToString).ToString Then
                                    If appendToCurrent AndAlso Not columnName.Equals(Schema.SpecializedSwitchFields.Fields.AddParameter.ToString()) Then
                                        row(SwitchScriptParameter.Fields.Value.ToString) = row(SwitchScriptParameter.Fields.Value.ToString, DataRowVersion.Original) & updatedValue
                                    Else
                                        row(SwitchScriptParameter.Fields.Value.ToString) = updatedValue
                                    End If
                                    scriptUpdated = True
                                    Exit For
                                End If
                            End If
                        End If
                    End If
                End If
            Next
        End If
        ' Adds a new script only when no row was updated and new scripts are not blocked until the
        ' install completes; the script is keyed on primaryTableName when one is given, otherwise
        ' on tableName, with the device GUID, SetTypeCategory, the button number and type, and the
        ' target table and column.
        If Not scriptUpdated AndAlso Not _blockNewScriptsUntilInstallComplete Then
            If String.IsNullOrEmpty(primaryTableName) Then
                ScriptParameters.AddScriptToCollection(tableName, rowState, GetDeviceValue(Schema.View.ConfiguredSetDevice.Fields.GUID), SetTypeCategory, btnNumber, btnType, tableName, columnName, Nothing, doAsync)
            Else
                ScriptParameters.AddScriptToCollection(primaryTableName, rowState, GetDeviceValue(Schema.View.ConfiguredSetDevice.Fields.GUID), SetTypeCategory, btnNumber, btnType, tableName, columnName, Nothing, doAsync)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Convenience overload that uses the same value as both new and original value; its optional
    ''' arguments come in a different order from the full overload, so primaryTableName and
    ''' dataRowState are passed on in swapped positions.
    ''' </summary>
    Protected Sub SetScriptFieldToValue(ByVal tableName As String, ByVal columnName As String, ByVal value As Object, ByVal btnNumber As Integer, ByVal btnType As ButtonType, Optional ByVal overrideCurrentWithPrimaryKey As Boolean = False, Optional ByVal isFKM As Boolean = False, Optional ByVal appendToCurrent As Boolean = False, Optional ByVal dataRowState As Schema.SwitchScriptTableAssoc.DataRowState = Schema.SwitchScriptTableAssoc.DataRowState.Added, Optional ByVal primaryTableName As String = "", Optional ByVal doAsync As Boolean = True)
        SetScriptFieldToValue(tableName, columnName, value, value, btnNumber, btnType, overrideCurrentWithPrimaryKey, isFKM, appendToCurrent, primaryTableName, dataRowState, doAsync)
    End Sub

    ''' <summary>
    ''' Default property that is true when the name matches the view name of a DirectoryLine field;
    ''' a new DirectoryLine schema is built on each call.
    ''' </summary>
    Default Protected Overridable ReadOnly Property UpdateCurrentButtonOnly(ByVal fldName As String) As Boolean
        Get
            Dim df As New DirectoryLine
            Dim fieldNames() As String = df.DBFields.Select(Function(s) s.NameInView).ToArray()
            Return fieldNames.Contains(fldName)

        End Get
    End Property

    ''' <summary>
    ''' Allows installing every button number in the switch; overrides can return False for specific
    ''' numbers.
    ''' </summary>
    Public Overridable Function InstallNumberInSwitch(ByVal btnNumber As Integer) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Records the add and delete feature codes for a button, both in the special-field row and in
    ''' the pending scripts.
    ''' </summary>
    Public Sub DoLoadSwitchFeatureScripts(ByVal btnNumber As Integer, ByVal btnType As ButtonType, ByVal btnChannel As Integer, ByVal addFeatureCode As String, ByVal deleteFeatureCode As String, ByVal btnFeature As Boolean, Optional ByVal isFKM As Boolean = False, Optional ByVal doAsync As Boolean = True)

        ' The incoming doAsync value is replaced, so every script call below runs with doAsync
        ' False, and the AddParameter and DeleteParameter cells are cleared at the end.
        doAsync = False
        ' featureFieldsOverrideCurrent is passed on negated as overrideCurrentWithPrimaryKey, so
        ' when it is true the script rows are matched against the selected button rather than
        ' forced to PrimaryKey.
        Dim featureFieldsOverrideCurrent As Boolean = UpdateCurrentButtonOnly(FEATURES)


        If btnFeature Then
            featureFieldsOverrideCurrent = True
        End If
        ' When both codes are empty, the feature script for this button is removed and both
        ' parameters are reset to empty strings.
        If deleteFeatureCode = String.Empty AndAlso addFeatureCode = String.Empty Then
            If Scripts IsNot Nothing Then
                ' Walks backwards so that deleting an Added row, which removes it from the
                ' collection, does not shift rows not yet visited; only the last matching
                ' SpecializedSwitchFields row with ScriptType 2 for this button is deleted.
                For i As Integer = Scripts.Tables(Schema.SwitchScriptMain.TblName).Rows.Count - 1 To 0 Step -1
                    If Scripts.Tables(Schema.SwitchScriptMain.TblName).Rows(i).RowState = DataRowState.Deleted Then
                        Continue For
                    End If
                    If CInt(Scripts.Tables(Schema.SwitchScriptMain.TblName).Rows(i)("RequestBtnNumber")) = btnNumber Then
                        If Scripts.Tables(Schema.SwitchScriptMain.TblName).Rows(i)(SwitchScriptMain.Fields.TableName.ToString).ToString() = Schema.SpecializedSwitchFields.TblName Then
                            If CInt(Scripts.Tables(Schema.SwitchScriptMain.TblName).Rows(i)(SwitchScriptMain.Fields.ScriptType.ToString).ToString()) = 2 Then
                                Scripts.Tables(Schema.SwitchScriptMain.TblName).Rows(i).Delete()
                                Exit For
                            End If
                        End If
                    End If
                Next
            End If
            ' Button features use "SetButtonFeatures" as the primary table name; otherwise an
            ' empty name makes SetScriptFieldToValue key the script on the special-field table.
            SetScriptFieldToValue(Schema.SpecializedSwitchFields.TblName, Schema.SpecializedSwitchFields.Fields.AddParameter.ToString, String.Empty, btnNumber, btnType, Not featureFieldsOverrideCurrent, isFKM, , , Convert.ToString(IIf(btnFeature, "SetButtonFeatures", String.Empty)), doAsync)
            SetScriptFieldToValue(Schema.SpecializedSwitchFields.TblName, Schema.SpecializedSwitchFields.Fields.DeleteParameter.ToString, String.Empty, btnNumber, btnType, Not featureFieldsOverrideCurrent, isFKM, , , Convert.ToString(IIf(btnFeature, "SetButtonFeatures", String.Empty)), doAsync)
        Else
            ' Each non-empty code is stored in the special-field row and then appended onto the
            ' matching script row's original value.
            If Not String.IsNullOrEmpty(addFeatureCode) Then
                SetSpecialSwitchField(Schema.SpecializedSwitchFields.Fields.AddParameter, addFeatureCode)
                SetScriptFieldToValue(Schema.SpecializedSwitchFields.TblName, Schema.SpecializedSwitchFields.Fields.AddParameter.ToString, addFeatureCode, btnNumber, btnType, Not featureFieldsOverrideCurrent, isFKM, True, , Convert.ToString(IIf(btnFeature, "SetButtonFeatures", String.Empty)), doAsync)

            End If
            If Not String.IsNullOrEmpty(deleteFeatureCode) Then
                SetSpecialSwitchField(Schema.SpecializedSwitchFields.Fields.DeleteParameter, deleteFeatureCode)
                SetScriptFieldToValue(Schema.SpecializedSwitchFields.TblName, Schema.SpecializedSwitchFields.Fields.DeleteParameter.ToString, deleteFeatureCode, btnNumber, btnType, Not featureFieldsOverrideCurrent, isFKM, True, , Convert.ToString(IIf(btnFeature, "SetButtonFeatures", String.Empty)), doAsync)
            End If
        End If
        If Not doAsync Then
            SetSpecialSwitchField(Schema.SpecializedSwitchFields.Fields.AddParameter, String.Empty)
            SetSpecialSwitchField(Schema.SpecializedSwitchFields.Fields.DeleteParameter, String.Empty)
        Else

        End If

    End Sub
End Class
