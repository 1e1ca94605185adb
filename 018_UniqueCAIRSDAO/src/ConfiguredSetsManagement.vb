Imports System.Text
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.DTO
Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Schema

''' <summary>
''' ConfiguredSetsManagement Data Access Object
''' </summary>
Public Class ConfiguredSetsManagement
	Inherits DAOBase

	Private deviceSchema As New ConfiguredSetDeviceProperties
	Private buttonSchema As New ConfiguredSetButtonProperties

	Sub New()
		MyBase.New(Settings)
	End Sub

	Private Shared Function Settings() As DAOBase.DAOBaseHelper
        Return New DAOBase.DAOBaseHelper(New Unique.CAIRS.Common.Actions.ConfiguredSetsManagement, "ConfiguredSetsManagement")
    End Function

	''' <summary>
	''' Needs "GUID" in the hashtable. Loads device properties, then buttons, into the model state's
	''' DataSet. Then it appends the set device tables and stores the switch type for the caller.
	''' </summary>
	Protected Overrides Sub DoSelect(ByVal p_modelState As Utilities.ModelState)
		' Throws before any query runs when the GUID key is absent.
		If p_modelState.HashTable.Contains("GUID") = False Then
			Throw New ArgumentNullException("GUID is a required field")
		End If

		Dim csDeviceProperties As New ConfiguredSetsDeviceProperties

		'Get the SWitch Type we'll work with
		p_modelState.ActionKey = "ConfiguredSetsDeviceProperties.SELECT"
        ' This select must run first, because row 0 of its view supplies the switch and device
        ' GUIDs read below. An empty result table would fail at Rows(0).
        csDeviceProperties.ProcessRequest(p_modelState, m_UserPrivs)

		Dim csButtonProperties As New ConfiguredSetsButtonProperties

		'Get the set Buttons for this page
        p_modelState.ActionKey = "ConfiguredSetsButtonProperties.SELECT"
		' The flag is set only around the button select and removed afterwards, so later requests
		' on the same model state still get record locking fields.
		p_modelState.HashTable.Item("RecordLocking_DontLockRecord") = True 'flag to tell DAOBase to not add record locking fields to the retrieved dataset
        csButtonProperties.ProcessRequest(p_modelState, m_UserPrivs)
		p_modelState.HashTable.Remove("RecordLocking_DontLockRecord")

		Dim ds As DataSet = DirectCast(p_modelState.HashTable.Item("DataSet"), DataSet)

		Dim sDeviceGuid As Guid
		Dim table As DTO.Table.Switch.SwitchType
		Dim cs_devices As SetDevice
		Dim setDeviceGUID As Guid
		Dim tables() As DataTable

		'We'll gather the primary key that we just want the Set Device record and look up the Switch record this set device belongs to. That switch will tell us what switch type we are working with
		If ds.Tables(deviceSchema.ViewName).Rows(0).Item(deviceSchema.FnPrimaryTable(Common.Schema.SetMain.Fields.SwitchGUID, False)) IsNot DBNull.Value Then
			sDeviceGuid = CType(ds.Tables(deviceSchema.ViewName).Rows(0).Item(deviceSchema.FnPrimaryTable(Common.Schema.SetMain.Fields.SwitchGUID, False)), Guid)
		End If

		If sDeviceGuid <> Guid.Empty Then
			'Find the Set device for the row the user clicked the edit icon
			table = CType(DAO.Switch.DoGetSwitchType(sDeviceGuid), DTO.Table.Switch.SwitchType)
		End If

		cs_devices = New SetDevice

		' A null DeviceGUID leaves setDeviceGUID as Guid.Empty, and that value is still passed to
		' Do_Select.
		If ds.Tables(deviceSchema.ViewName).Rows(0).Item(deviceSchema.FnPrimaryTable(Common.Schema.SetMain.Fields.DeviceGUID, False)) IsNot DBNull.Value Then
			setDeviceGUID = CType(ds.Tables(deviceSchema.ViewName).Rows(0).Item(deviceSchema.FnPrimaryTable(Common.Schema.SetMain.Fields.DeviceGUID, False)), Guid)
		End If

		tables = cs_devices.Do_Select(setDeviceGUID, table, m_UserPrivs)

		'Add the extra tables we want to the dataset
		For Each tbl As DataTable In tables
			' Copy is needed because a DataTable can belong to only one DataSet, and adding one
			' that already has a DataSet throws.
			ds.Tables.Add(tbl.Copy)
		Next

		p_modelState.HashTable.Remove("LoadOnDemand_DisplayKeyForSave")

		' Callers get Nothing here when the device row has no switch.
		p_modelState.HashTable.Item("SwitchType") = table

	End Sub

	''' <summary>
	''' Builds (SetButton_GUID = g1 OR SetButton_GUID = g2 ...) AND FeatureCode = SetButton_Feature.
	''' Only button rows with no directory line GUID are included.
	''' </summary>
	Private Function GetFeatureBtnSearchGroup(ByVal setRecord As DataSet) As Group
		Dim subGroup, mainGroup As Group

		subGroup = New Group(SearchOperator.OR)
        For Each row As DataRow In setRecord.Tables(buttonSchema.ViewName).Rows
            If row(buttonSchema.FnDirectoryLine(Common.Schema.DirectoryLine.Fields.GUID, False)) Is DBNull.Value Then
                subGroup.AddItemToSearch(New Unique.Utilities.Search.Item(Schema.View.SetButtonFeaturesDetailed.Fields.SetButtonGUID.ToString, "=", row(buttonSchema.FnSetButton(Common.Schema.SetButton.Fields.GUID, False)), Data.DbType.Guid, "", SimpleSqlFunctionType.None))
            End If
        Next
        mainGroup = New Unique.Utilities.Search.Group(SearchOperator.AND)

        mainGroup.AddGroupToSearch(subGroup)

        'FeatureCode column of the SetButton/DN record passed to this function in the setRecord  dataset will determine what is selected from the table.
        mainGroup.AddItemToSearch(New Unique.Utilities.Search.Item(Schema.View.SetButtonFeaturesDetailed.Fields.Category.ToString, "=", CType(DTO.Table.SwitchFeatureCode.FeatureCategory.SetButton_Feature, DTO.Table.SwitchFeatureCode.FeatureCategory), Data.DbType.Int32, "", SimpleSqlFunctionType.None))


        Return mainGroup
    End Function

    ''' <summary>
    ''' For two DirectoryLine rows the filter reads "GUID='n1' OR GUID='n2'". Each n is that row's
    ''' DirectoryNumber.
    ''' </summary>
    Private Function GetNumberFeatureSearchGroup(ByVal setRecord As DataSet, ByVal featureCategory As DTO.Table.SwitchFeatureCode.FeatureCategory) As Group
        Dim sb As New StringBuilder
        Dim filteryStr As String


        For Each row As DataRow In setRecord.Tables("DirectoryLine").Rows
            sb.Append(CType(Common.Schema.SetButton.Fields.GUID, Common.Schema.SetButton.Fields).ToString & "='" & row(CType(Common.Schema.DirectoryLine.Fields.DirectoryNumber, Common.Schema.DirectoryLine.Fields).ToString).ToString & "'")


            sb.Append(" OR ")

        Next
        filteryStr = sb.ToString
        ' The pattern is anchored at the end, so only the final appended " OR " is removed.
        filteryStr = Text.RegularExpressions.Regex.Replace(filteryStr, " OR $", "")

        Dim rowArray() As DataRow = setRecord.Tables("SetButton").Select(filteryStr)


        Dim subGroup As New Group(SearchOperator.OR)

        For Each row As DataRow In rowArray
            subGroup.AddItemToSearch(New Unique.Utilities.Search.Item(Schema.View.SetButtonFeaturesDetailed.Fields.SetButtonGUID.ToString, "=", row(CType(Common.Schema.SetButton.Fields.GUID, Common.Schema.SetButton.Fields).ToString), Data.DbType.Guid, "", SimpleSqlFunctionType.None))
        Next

        Dim mainGroup As New Group(SearchOperator.AND)

        mainGroup.AddGroupToSearch(subGroup)

        'FeatureCode column of the SetButton/DN record passed to this function in the setRecord  dataset will determine what is selected from the table.
        mainGroup.AddItemToSearch(New Unique.Utilities.Search.Item(Schema.View.SetButtonFeaturesDetailed.Fields.Category.ToString, "=", featureCategory, Data.DbType.Int32, "", SimpleSqlFunctionType.None))

        Return mainGroup
    End Function

	''' <summary>
	''' Requires "DataSet" and sends only the device properties update. Buttons are not saved by
	''' this method.
	''' </summary>
	Protected Overrides Sub DoUpdate(ByVal p_modelState As Utilities.ModelState)
		If p_modelState.HashTable.Contains("DataSet") = False Then
			Throw New ArgumentNullException("Dataset is a required field")
		End If
		Dim csDeviceProperties As New ConfiguredSetsDeviceProperties

		'Get the SWitch Type we'll work with
		p_modelState.ActionKey = "ConfiguredSetsDeviceProperties.UPDATE"
		csDeviceProperties.ProcessRequest(p_modelState, m_UserPrivs)

	End Sub
End Class
