' Reads and writes one set type together with its switch-type links, buttons, images, virtual
' buttons and virtual button features. Most work is handed to one child handler per table, and
' their DataSets are merged into one. Reads, inserts and updates start at SetType and work
' outward, while deletes run the other way and end at SetType. Device import remaps GUIDs in an
' incoming DataSet, drops orphan virtual buttons and writes the tables in a fixed order inside one
' transaction. After the commit it attaches saved SetTemplate rows and any parked SetMain
' references to the set type found by name. Three instance fields carry that post-commit work, so
' IsSetTemplateRecordsExist must run on the same instance before Do_ImportDevices if template rows
' are to be carried over.
#Region "Imports"

Imports Unique.CAIRS.Common.Schema
Imports System.Data.Common
Imports Unique.Utilities
Imports Unique.Utilities.Search

Imports Unique.CAIRS.Common.Helpers.SetDevices
Imports Unique.CAIRS.Common.Helpers.ImportCoreData
Imports OpenPop.Mime.Header

#End Region

Public Class SetTypeManagement
	Inherits DAOBase

	''' <summary>
	''' Holds template rows that SaveSetTemplateRecords built and Do_ImportDevices inserts after
	''' commit. It is only assigned when template rows are found, so a later lookup that finds none
	''' leaves an earlier copy in place.
	''' </summary>
	Dim m_dsSetTemplate As DataSet
	''' <summary>
	''' True once DeleteRecordFromSetType has moved SetMain rows onto the placeholder set type.
	''' Do_ImportDevices reads it after commit to move those rows onto the imported set type.
	''' </summary>
	Dim m_isSetMainRecord As Boolean = False
	''' <summary>
	''' GUID of the placeholder SetType row made by DeleteRecordFromSetType; it stays Guid.Empty
	''' until that happens.
	''' </summary>
	Dim m_dummySetTypeGUID As Guid = Guid.Empty
	''' <summary>
	''' Set_Type_Name given to the placeholder row. Because GetNewSetTypeGUID finds set types by
	''' name, an imported set type must not use this name.
	''' </summary>
	Private Const m_DummySetName As String = "dummyPlaceholderSetName"

#Region "New"
	''' <summary>
	''' Constructs the super type and assigns the common settings.
	''' </summary>
	Public Sub New()
		' Settings is Shared so that it can build the helper before this instance exists.
		MyBase.New(Settings)

	End Sub

	''' <summary>
	''' Establishes the common settings to be used through the entire class.
	''' </summary>
	Private Shared Function Settings() As DAOBaseHelper
		Dim helper As DAOBaseHelper
		' Pairs the Common SetTypeManagement action object with the name "SetTypeManagement".
		helper = New DAOBaseHelper(New Common.Actions.SetTypeManagement, "SetTypeManagement")

		' The insert/update display names SetTemplate, not SetType. The MyBase.DoInsertBegin and
		' MyBase.DoInsert calls in this class are the ones that create SetTemplate rows.
		helper.Displays.InsertUpdate = "SetTemplate.InsertUpdate"
		Return helper

	End Function
#End Region

	''' <summary>
	''' Sends the custom action keys listed here to handlers in this class, and any other key to the
	''' base class. Each handler reads its inputs from p_modelState.HashTable and writes its result
	''' back there, mostly under ReturnValue, DataTable or DataSet.
	''' </summary>
	Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
		Select Case p_modelState.ActionKey
			Case "SetTypeManagement.UPDATE.ImportDevices"
				Do_ImportDevices(p_modelState)
			Case "SetTypeManagement.LIST.ExportDevices"
				Do_ExportDevices(p_modelState)
			Case "SetTypeManagement.SELECT.SetDeviceHasAddOns"
				DoSetDeviceHasAddOns(p_modelState)
			Case "SetTypeManagement.UPDATE.RemoveBaseSetTypeReference"
				DoRemoveBaseSetTypeReference(p_modelState)
			Case "SetTypeManagement.SELECT.IsSetTemplateRecordsExist"
				IsSetTemplateRecordsExist(p_modelState)
			Case "SetTypeManagement.SELECT.GetExpansionModuleDropdown"
				DoGetExpansionModuleDropdown(p_modelState)
			Case Else
				MyBase.ManageCustomActionKey(p_modelState)
		End Select
	End Sub

	''' <summary>
	''' Builds a dropdown table of expansion modules for one switch type and stores it under
	''' DataTable. The switch type is read from the key named after SetTypeBySwitchType's SwitchType
	''' field. A missing key converts to 0, so the query then filters on switch type 0.
	''' </summary>
	Private Sub DoGetExpansionModuleDropdown(ByVal p_modelState As ModelState)
		Dim SBST As New Common.Schema.SetTypeBySwitchType
		Dim EM As New Common.Schema.ExpansionModule
		Dim p_intSwitchType As Integer = CType(p_modelState.HashTable(SBST.Fn(Common.Schema.SetTypeBySwitchType.Fields.SwitchType)), Integer)

		Dim tmpDAOHelper As New DAOHelper
           Dim cmd As DbCommand

           Dim build As New DAOHelper.DAOCommandBuilder(tmpDAOHelper)

           ' The ValueKEY and DataVALUE aliases give consumers fixed column names, whatever the
           ' schema calls the GUID and name columns.
           build.AddRawSQLText("SELECT " & EM.Fn(Common.Schema.ExpansionModule.Fields.GUID) & " AS ValueKEY, ")
           build.AddRawSQLText(EM.Fn(Common.Schema.ExpansionModule.Fields.Expansion_Module) & " AS DataVALUE")
           build.AddRawSQLText(" FROM " & EM.TableName)
           build.AddRawSQLText(" WHERE ")
           ' The switch type goes through AddSQLExpression with DbType.Int32 and is not pasted
           ' into the raw SQL text.
           build.AddSQLExpression(EM.Fn(Common.Schema.ExpansionModule.Fields.Switch_Type), "=", p_intSwitchType, DbType.Int32)

           cmd = build.BuildDbCommand()
		' Only the first table of the result is kept.
		p_modelState.HashTable("DataTable") = tmpDAOHelper.DB.ExecuteDataSet(cmd).Tables(0)

	End Sub
       
       ''' <summary>
       ''' Counts the SetType rows whose Base_Set_Type equals the given GUID, which are the set
       ''' types built on this one, and stores the count as ReturnValue. A count of 0 means no other
       ''' set type refers to it.
       ''' </summary>
       Private Sub DoSetDeviceHasAddOns(ByVal p_modelState As ModelState)
           Dim setTypeSchema As New Common.Schema.SetType
           Dim p_tmpGUID As Guid = DirectCast(p_modelState.HashTable(setTypeSchema.Fn(Common.Schema.SetType.Fields.GUID)), Guid)
           Dim tmpDAOHelper As New DAOHelper

           Dim cmd As DbCommand
           Dim build As New DAOHelper.DAOCommandBuilder(tmpDAOHelper)
           Dim p_tmpFn As String = setTypeSchema.Fn(Common.Schema.SetType.Fields.Base_Set_Type)

           build.AddRawSQLText("SELECT count(*) ")
           build.AddRawSQLText("FROM " & setTypeSchema.TableName)
           build.AddRawSQLText(" WHERE ")
           build.AddSQLExpression(p_tmpFn, "=", p_tmpGUID, DbType.Guid)

           cmd = build.BuildDbCommand()
           Dim retval As Integer = CInt(tmpDAOHelper.DB.ExecuteScalar(cmd))

           p_modelState.HashTable("ReturnValue") = retval
       End Sub

       ''' <summary>
       ''' Entry point for the action key. Passing Guid.Empty makes the other overload read the GUID
       ''' from p_modelState.
       ''' </summary>
       Private Sub DoRemoveBaseSetTypeReference(ByVal p_modelState As ModelState)
		DoRemoveBaseSetTypeReference(Guid.Empty, p_modelState)

	End Sub

       ''' <summary>
       ''' Sets Base_Set_Type to NULL on every SetType that points at the given set type. Guid.Empty
       ''' is the signal to read the GUID from the model state instead, so a caller cannot target
       ''' Guid.Empty itself.
       ''' </summary>
       Private Sub DoRemoveBaseSetTypeReference(ByVal SetTypeGUID As Guid, ByVal p_modelState As ModelState)
           Dim setTypeSchema As New Common.Schema.SetType

           If SetTypeGUID = Guid.Empty Then
               SetTypeGUID = DirectCast(p_modelState.HashTable(setTypeSchema.Fn(Common.Schema.SetType.Fields.GUID)), Guid)
           End If

           Dim tmpDAOHelper As New DAOHelper

           Dim cmd As DbCommand
           Dim build As New DAOHelper.DAOCommandBuilder(tmpDAOHelper)
           Dim p_tmpFn As String = setTypeSchema.Fn(Common.Schema.SetType.Fields.Base_Set_Type)
           Dim rowsAffected As Integer
           Dim isSuccess As Boolean = False
           build.AddRawSQLText("UPDATE " & setTypeSchema.TableName)
           ' NULL is written as raw SQL text; only the WHERE value is passed through
           ' AddSQLExpression.
           build.AddRawSQLText(" SET " & p_tmpFn & "= NULL")
           build.AddRawSQLText(" WHERE ")
           build.AddSQLExpression(p_tmpFn, "=", SetTypeGUID, DbType.Guid)

           cmd = build.BuildDbCommand()
           rowsAffected = tmpDAOHelper.DB.ExecuteNonQuery(cmd)

           If rowsAffected >= 0 Then
               isSuccess = True
           End If

           ' ReturnValue receives the affected row count, which is 0 when no set type referred to
           ' this one.
           p_modelState.HashTable("ReturnValue") = rowsAffected
       End Sub

	''' <summary>
	''' Sends only the deleted rows of each table to that table's handler as a DELETE request. It
	''' starts with the virtual button features and ends with SetType, the reverse of DoInsert.
	''' Tables with no deleted rows are skipped. All six named tables must exist in the DataSet,
	''' because a missing name returns Nothing and GetChanges then throws.
	''' </summary>
	Protected Overrides Sub DoDelete(ByVal p_ModelState As Unique.Utilities.ModelState)
		Dim ds As DataSet = CType(p_ModelState.HashTable("DataSet"), DataSet)

		If ds.Tables("SetTypeVirtualButtonFeature").GetChanges(DataRowState.Deleted) Is Nothing = False Then
			Dim SLTF As New SetTypeVirtualButtonFeature
			Dim modelState As New Unique.Utilities.ModelState("SetTypeVirtualButtonFeature.DELETE")
			Dim SLTBF_dupDelete As New DataSet
			' GetChanges returns a new table that ds does not own, which is why it can be added to
			' a fresh DataSet here.
			SLTBF_dupDelete.Tables.Add(ds.Tables("SetTypeVirtualButtonFeature").GetChanges(DataRowState.Deleted))
               modelState.HashTable.Add("DataSet", SLTBF_dupDelete)
               SLTF.ProcessRequest(modelState, MyBase.m_UserPrivs)
           End If

		If ds.Tables("SetTypeVirtualButton").GetChanges(DataRowState.Deleted) Is Nothing = False Then
			Dim SLTBF As New SetTypeVirtualButton
			Dim modelState As New Unique.Utilities.ModelState("SetTypeVirtualButton.DELETE")
			Dim SLTBF_dupDelete As New DataSet
			SLTBF_dupDelete.Tables.Add(ds.Tables("SetTypeVirtualButton").GetChanges(DataRowState.Deleted))
               modelState.HashTable.Add("DataSet", SLTBF_dupDelete)
               SLTBF.ProcessRequest(modelState, MyBase.m_UserPrivs)
		End If

		If ds.Tables("SetTypeImage").GetChanges(DataRowState.Deleted) Is Nothing = False Then
			Dim SLTI As New SetTypeImage
			Dim modelState As New Unique.Utilities.ModelState("SetTypeImage.DELETE")
			Dim SLTI_dupDelete As New DataSet
			SLTI_dupDelete.Tables.Add(ds.Tables("SetTypeImage").GetChanges(DataRowState.Deleted))
               modelState.HashTable.Add("DataSet", SLTI_dupDelete)
               SLTI.ProcessRequest(modelState, MyBase.m_UserPrivs)
           End If


		If ds.Tables("SetTypeButton").GetChanges(DataRowState.Deleted) Is Nothing = False Then
			Dim SLTB As New SetTypeButton
			Dim modelState As New Unique.Utilities.ModelState("SetTypeButton.DELETE")
			Dim SLTB_dupDelete As New DataSet
			SLTB_dupDelete.Tables.Add(ds.Tables("SetTypeButton").GetChanges(DataRowState.Deleted))
               modelState.HashTable.Add("DataSet", SLTB_dupDelete)
               SLTB.ProcessRequest(modelState, MyBase.m_UserPrivs)
           End If

		If ds.Tables("SetTypeBySwitchType").GetChanges(DataRowState.Deleted) Is Nothing = False Then
			Dim SBST As New SetTypeBySwitchType
			Dim modelState As New Unique.Utilities.ModelState("SetTypeBySwitchType.DELETE")
			Dim SBST_dupDelete As New DataSet
			SBST_dupDelete.Tables.Add(ds.Tables("SetTypeBySwitchType").GetChanges(DataRowState.Deleted))
               modelState.HashTable.Add("DataSet", SBST_dupDelete)
               SBST.ProcessRequest(modelState, MyBase.m_UserPrivs)
           End If

		' SetType is handled last, after every table whose rows carry its GUID.
		If ds.Tables("SetType").GetChanges(DataRowState.Deleted) Is Nothing = False Then
			Dim set_type As New SetType
			Dim modelState As New Unique.Utilities.ModelState("SetType.DELETE")
			Dim setType_dupDelete As New DataSet
               setType_dupDelete.Tables.Add(ds.Tables("SetType").GetChanges(DataRowState.Deleted))

               modelState.HashTable.Add("DataSet", setType_dupDelete)
               set_type.ProcessRequest(modelState, MyBase.m_UserPrivs)
           End If

	End Sub

	''' <summary>
	''' Builds an export DataSet for one switch type by chaining handler calls, each filtered by a
	''' table an earlier call returned. Expansion modules and switch-type links are selected by the
	''' SwitchType value. Set types come from the links, buttons and images from the set types,
	''' virtual buttons from the links, and features from the virtual buttons.
	''' </summary>
	Private Sub Do_ExportDevices(ByVal p_modelState As Utilities.ModelState)
		Dim intSwitchType As Integer = CType(p_modelState.HashTable("SwitchType"), Integer)
		Dim tmpDst As New DataSet

		Dim expModule As New ExpansionModule
		Dim modelState As New ModelState("ExpansionModule.LIST.ExportData")

		modelState.HashTable.Add("SwitchType", intSwitchType)
		expModule.ProcessRequest(modelState, MyBase.m_UserPrivs)
		' Copy is needed because the returned table already belongs to the handler's DataSet, and
		' a DataTable can only sit in one DataSet.
		tmpDst.Tables.Add(CType(modelState.HashTable("DataSet"), DataSet).Tables("ExpansionModule").Copy)

		Dim bySwitchType As New SetTypeBySwitchType
		modelState = New ModelState("SetTypeBySwitchType.LIST.ExportData")

		modelState.HashTable.Add("SwitchType", intSwitchType)
		bySwitchType.ProcessRequest(modelState, MyBase.m_UserPrivs)
		tmpDst.Tables.Add(CType(modelState.HashTable("DataSet"), DataSet).Tables("SetTypeBySwitchType").Copy)

		Dim set_Type As New SetType
		Dim modelState2 As New ModelState("SetType.LIST.ExportData")

		modelState2.HashTable.Add("DataTable", tmpDst.Tables("SetTypeBySwitchType"))
		set_Type.ProcessRequest(modelState2, MyBase.m_UserPrivs)
		' This step uses Merge instead of Copy, so every table in SetType's result enters tmpDst.
		' The later tmpDst.Tables("SetType") lookups depend on that table arriving here.
		tmpDst.Merge(CType(modelState2.HashTable("DataSet"), DataSet))

		Dim setTypeButtonSetup As New SetTypeButton
		Dim modelState3 As New ModelState("SetTypeButton.LIST.ExportData")

		modelState3.HashTable.Add("DataTable", tmpDst.Tables("SetType"))
		setTypeButtonSetup.ProcessRequest(modelState3, MyBase.m_UserPrivs)
		tmpDst.Tables.Add(CType(modelState3.HashTable("DataSet"), DataSet).Tables("SetTypeButton").Copy)

		Dim typeImage As New SetTypeImage
           Dim modelState4 As New ModelState("SetTypeImage.LIST.ExportData")

           modelState4.HashTable.Add("DataTable", tmpDst.Tables("SetType"))
           typeImage.ProcessRequest(modelState4, MyBase.m_UserPrivs)
           tmpDst.Tables.Add(CType(modelState4.HashTable("DataSet"), DataSet).Tables("SetTypeImage").Copy)

           Dim setTypeVirtualButtonSetup As New SetTypeVirtualButton
           Dim modelState5 As New ModelState("SetTypeVirtualButton.LIST.ExportData")

           ' Virtual buttons are selected by the switch-type link table, not by SetType.
           modelState5.HashTable.Add("DataTable", tmpDst.Tables("SetTypeBySwitchType"))
           setTypeVirtualButtonSetup.ProcessRequest(modelState5, MyBase.m_UserPrivs)
           tmpDst.Tables.Add(CType(modelState5.HashTable("DataSet"), DataSet).Tables("SetTypeVirtualButton").Copy)

           Dim setTypeVirtualButtonFeatureSetup As New SetTypeVirtualButtonFeature
           Dim modelState6 As New ModelState("SetTypeVirtualButtonFeature.LIST.ExportData")

           modelState6.HashTable.Add("DataTable", tmpDst.Tables("SetTypeVirtualButton"))
           setTypeVirtualButtonFeatureSetup.ProcessRequest(modelState6, MyBase.m_UserPrivs)
           tmpDst.Tables.Add(CType(modelState6.HashTable("DataSet"), DataSet).Tables("SetTypeVirtualButtonFeature").Copy)

           ' HashTable.Add throws if the caller has already stored something under DataSet.
           p_modelState.HashTable.Add("DataSet", tmpDst)
	End Sub

	''' <summary>
	''' Inserts only the Added rows. SetType goes first, then switch-type links, buttons, images,
	''' virtual buttons and features, the reverse of DoDelete. DeleteRecordFromSetType also calls
	''' this, with a cloned DataSet that holds one placeholder SetType row.
	''' </summary>
	Protected Overrides Sub DoInsert(ByVal p_modelState As Unique.Utilities.ModelState)
		Dim ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)


		If ds.Tables("SetType").GetChanges(DataRowState.Added) Is Nothing = False Then
			Dim set_Type As New SetType
			Dim modelState As New Unique.Utilities.ModelState("SetType.INSERT")
			Dim dsSetType As New DataSet
			dsSetType.Tables.Add(ds.Tables("SetType").GetChanges(DataRowState.Added))

               modelState.HashTable.Add("DataSet", dsSetType)
               set_Type.ProcessRequest(modelState, MyBase.m_UserPrivs)

           End If

		If ds.Tables("SetTypeBySwitchType").GetChanges(DataRowState.Added) Is Nothing = False Then
			Dim SBST As New SetTypeBySwitchType
			Dim modelState As New Unique.Utilities.ModelState("SetTypeBySwitchType.INSERT")
			Dim dsSetTypeBySwitchType As New DataSet
               dsSetTypeBySwitchType.Tables.Add(ds.Tables("SetTypeBySwitchType").GetChanges(DataRowState.Added))

               modelState.HashTable.Add("DataSet", dsSetTypeBySwitchType)
               SBST.ProcessRequest(modelState, MyBase.m_UserPrivs)
           End If

		If ds.Tables("SetTypeButton").GetChanges(DataRowState.Added) Is Nothing = False Then
			Dim STB As New SetTypeButton
			Dim modelState As New Unique.Utilities.ModelState("SetTypeButton.INSERT")
			Dim dsSetTypeButton As New DataSet
               dsSetTypeButton.Tables.Add(ds.Tables("SetTypeButton").GetChanges(DataRowState.Added))

               modelState.HashTable.Add("DataSet", dsSetTypeButton)
               STB.ProcessRequest(modelState, MyBase.m_UserPrivs)
           End If

		If ds.Tables("SetTypeImage").GetChanges(DataRowState.Added) Is Nothing = False Then
			Dim STI As New SetTypeImage
			Dim modelState As New Unique.Utilities.ModelState("SetTypeImage.INSERT")
			Dim dsSetTypeImage As New DataSet
               dsSetTypeImage.Tables.Add(ds.Tables("SetTypeImage").GetChanges(DataRowState.Added))

               modelState.HashTable.Add("DataSet", dsSetTypeImage)
               STI.ProcessRequest(modelState, MyBase.m_UserPrivs)
           End If

		If ds.Tables("SetTypeVirtualButton").GetChanges(DataRowState.Added) Is Nothing = False Then
			Dim SBST As New SetTypeVirtualButton
			Dim modelState As New Unique.Utilities.ModelState("SetTypeVirtualButton.INSERT")
			Dim dsSetBySwitchType As New DataSet
               dsSetBySwitchType.Tables.Add(ds.Tables("SetTypeVirtualButton").GetChanges(DataRowState.Added))

               modelState.HashTable.Add("DataSet", dsSetBySwitchType)
               SBST.ProcessRequest(modelState, MyBase.m_UserPrivs)
           End If

		If ds.Tables("SetTypeVirtualButtonFeature").GetChanges(DataRowState.Added) Is Nothing = False Then
			Dim SLTF As New SetTypeVirtualButtonFeature
			Dim modelState As New Unique.Utilities.ModelState("SetTypeVirtualButtonFeature.INSERT")
			Dim dsSetVirtualButtonFeature As New DataSet
               dsSetVirtualButtonFeature.Tables.Add(ds.Tables("SetTypeVirtualButtonFeature").GetChanges(DataRowState.Added))

               modelState.HashTable.Add("DataSet", dsSetVirtualButtonFeature)
               SLTF.ProcessRequest(modelState, MyBase.m_UserPrivs)
           End If
	End Sub

	''' <summary>
	''' Collects each child handler's INSERT.BEGIN DataSet into one DataSet for a new set type and
	''' returns it under DataSet. One of the merged results must supply DropDown_SetTypeButtonGUID,
	''' or the Clear call below fails on Nothing.
	''' </summary>
	Protected Overrides Sub DoInsertBegin(ByVal p_modelState As Utilities.ModelState)
           Dim tmpDST As New DataSet

           Dim sType As New SetType
           Dim modelState As New ModelState("SetType.INSERT.BEGIN")

           sType.ProcessRequest(modelState, MyBase.m_UserPrivs)
           tmpDST.Merge(CType(modelState.HashTable("DataSet"), DataSet))

           Dim bySwitchType As New SetTypeBySwitchType
           Dim modelState2 As New ModelState("SetTypeBySwitchType.INSERT.BEGIN")

           bySwitchType.ProcessRequest(modelState2, MyBase.m_UserPrivs)
           tmpDST.Merge(CType(modelState2.HashTable("DataSet"), DataSet))

           Dim typeButton As New SetTypeButton
           Dim modelState3 As New ModelState("SetTypeButton.INSERT.BEGIN")

           typeButton.ProcessRequest(modelState3, MyBase.m_UserPrivs)
           tmpDST.Merge(CType(modelState3.HashTable("DataSet"), DataSet))

           Dim typeImage As New SetTypeImage
           Dim modelState4 As New ModelState("SetTypeImage.INSERT.BEGIN")

           typeImage.ProcessRequest(modelState4, MyBase.m_UserPrivs)
           tmpDST.Merge(CType(modelState4.HashTable("DataSet"), DataSet))

           Dim virtualButton As New SetTypeVirtualButton
           Dim modelState5 As New ModelState("SetTypeVirtualButton.INSERT.BEGIN")

           virtualButton.ProcessRequest(modelState5, MyBase.m_UserPrivs)
           tmpDST.Merge(CType(modelState5.HashTable("DataSet"), DataSet))

           Dim virtualButtonFeature As New SetTypeVirtualButtonFeature
           Dim modelState6 As New ModelState("SetTypeVirtualButtonFeature.INSERT.BEGIN")

           virtualButtonFeature.ProcessRequest(modelState6, MyBase.m_UserPrivs)
           tmpDST.Merge(CType(modelState6.HashTable("DataSet"), DataSet))

           ' The merged dropdown table is cleared and rebuilt from buttons whose ButtonType is 0,
           ' 1 or 7, pairing each key with its Physical_Button_Number. A DBNull ButtonType makes CByte throw.
           tmpDST.Tables("DropDown_SetTypeButtonGUID").Clear()
           For Each dr As DataRow In tmpDST.Tables("SetTypeButton").Rows
               If CByte(dr(Common.Schema.SetTypeButton.Fields.Button_Type.ToString)) = 0 OrElse CByte(dr(Common.Schema.SetTypeButton.Fields.Button_Type.ToString)) = 1 OrElse CByte(dr(Common.Schema.SetTypeButton.Fields.Button_Type.ToString)) = 7 Then
                   tmpDST.Tables("DropDown_SetTypeButtonGUID").Rows.Add(New Object() {dr(Common.Schema.SetTypeButton.Fields.GUID.ToString), dr(Common.Schema.SetTypeButton.Fields.Physical_Button_Number.ToString)})
               End If
           Next
           ' AcceptChanges marks the rebuilt dropdown rows Unchanged, so GetChanges will not
           ' report them as Added.
           tmpDST.Tables("DropDown_SetTypeButtonGUID").AcceptChanges()
           p_modelState.HashTable.Add("DataSet", tmpDST)
       End Sub

	''' <summary>
	''' Loads a set type and all its dependent rows into one DataSet. SetType, links, buttons and
	''' images are fetched by the GUID. Virtual buttons are then found with an OR group holding one
	''' item per link GUID, and features with an OR group per virtual button GUID, so each fetch
	''' needs the table merged before it. For example, link rows L1 and L2 give
	''' SetTypeBySwitchTypeGUID = L1 OR SetTypeBySwitchTypeGUID = L2.
	''' </summary>
	Protected Overrides Sub DoSelect(ByVal p_modelState As Utilities.ModelState)
		Dim p_tmpGUID As Guid = CType(p_modelState.HashTable("GUID"), Guid)
		Dim p_tmpGUIDVB As Guid

           Dim tmpDST As New DataSet

           Dim sType As New SetType
           Dim modelState As New ModelState("SetType.SELECT")

           modelState.HashTable.Add("GUID", p_tmpGUID)
           sType.ProcessRequest(modelState, MyBase.m_UserPrivs)
           tmpDST.Merge(CType(modelState.HashTable("DataSet"), DataSet))


           Dim bySwitchType As New SetTypeBySwitchType
           Dim modelState2 As New ModelState("SetTypeBySwitchType.SELECT")

           modelState2.HashTable.Add("GUID", p_tmpGUID)
           bySwitchType.ProcessRequest(modelState2, MyBase.m_UserPrivs)
           tmpDST.Merge(CType(modelState2.HashTable("DataSet"), DataSet))

           Dim typeButton As New SetTypeButton
           Dim modelState3 As New ModelState("SetTypeButton.SELECT")

           modelState3.HashTable.Add("GUID", p_tmpGUID)
           typeButton.ProcessRequest(modelState3, MyBase.m_UserPrivs)
           tmpDST.Merge(CType(modelState3.HashTable("DataSet"), DataSet))

           Dim typeImage As New SetTypeImage
           Dim modelState4 As New ModelState("SetTypeImage.SELECT")
           modelState4.HashTable.Add("GUID", p_tmpGUID)
           typeImage.ProcessRequest(modelState4, MyBase.m_UserPrivs)
           tmpDST.Merge(CType(modelState4.HashTable("DataSet"), DataSet))

           Dim setTypeVirtualButtonFeatureGroup As New Search.Group(SearchOperator.[OR])

           ' Each link row adds one OR item, matched on the virtual button's
           ' SetTypeBySwitchTypeGUID.
           For Each dr As DataRow In tmpDST.Tables("SetTypeBySwitchType").Rows
               setTypeVirtualButtonFeatureGroup.AddItemToSearch(New Item(Common.Schema.SetTypeVirtualButton.Fields.SetTypeBySwitchTypeGUID.ToString, "=", dr(Common.Schema.SetTypeBySwitchType.Fields.GUID.ToString), DbType.Guid))
           Next

           Dim virtualButton As New SetTypeVirtualButton
           Dim modelState5 As New ModelState("SetTypeVirtualButton.SELECT")

           modelState5.HashTable.Add("GUID", p_tmpGUIDVB)
           modelState5.HashTable.Add("SearchGroup", setTypeVirtualButtonFeatureGroup)
           virtualButton.ProcessRequest(modelState5, MyBase.m_UserPrivs)
           tmpDST.Merge(CType(modelState5.HashTable("DataSet"), DataSet))


           ' The variable is reused, but it now holds a new OR group over virtual button GUIDs,
           ' for the feature lookup.
           setTypeVirtualButtonFeatureGroup = New Search.Group(SearchOperator.[OR])
           For Each dr As DataRow In tmpDST.Tables("SetTypeVirtualButton").Rows
               setTypeVirtualButtonFeatureGroup.AddItemToSearch(New Item(Common.Schema.SetTypeVirtualButtonFeature.Fields.VirtualButtonGUID.ToString, "=", dr(Common.Schema.SetTypeVirtualButton.Fields.GUID.ToString), DbType.Guid))
           Next

           Dim virtualButtonFeature As New SetTypeVirtualButtonFeature
           Dim modelState6 As New ModelState("SetTypeVirtualButtonFeature.SELECT")
           modelState6.HashTable.Add("SearchGroup", setTypeVirtualButtonFeatureGroup)

           virtualButtonFeature.ProcessRequest(modelState6, MyBase.m_UserPrivs)
           tmpDST.Merge(CType(modelState6.HashTable("DataSet"), DataSet))

           ' Rebuilt the same way as in DoInsertBegin: only buttons whose ButtonType is 0, 1 or 7
           ' are listed, each paired with its Physical_Button_Number. A DBNull ButtonType makes
           ' CByte throw.
           tmpDST.Tables("DropDown_SetTypeButtonGUID").Clear()
           For Each dr As DataRow In tmpDST.Tables("SetTypeButton").Rows
               If CByte(dr(Common.Schema.SetTypeButton.Fields.Button_Type.ToString)) = 0 OrElse CByte(dr(Common.Schema.SetTypeButton.Fields.Button_Type.ToString)) = 1 OrElse CByte(dr(Common.Schema.SetTypeButton.Fields.Button_Type.ToString)) = 7 Then
                   tmpDST.Tables("DropDown_SetTypeButtonGUID").Rows.Add(New Object() {dr(Common.Schema.SetTypeButton.Fields.GUID.ToString), dr(Common.Schema.SetTypeButton.Fields.Physical_Button_Number.ToString)})
               End If
           Next
           ' Every virtual button is listed, with no type filter, paired with its
           ' Virtual_Button_Number.
           tmpDST.Tables("DropDown_VirtualButtonGUID").Clear()
           For Each dr As DataRow In tmpDST.Tables("SetTypeVirtualButton").Rows
               tmpDST.Tables("DropDown_VirtualButtonGUID").Rows.Add(New Object() {dr(Common.Schema.SetTypeVirtualButton.Fields.GUID.ToString), dr(Common.Schema.SetTypeVirtualButton.Fields.Virtual_Button_Number.ToString)})
           Next

           tmpDST.Tables("DropDown_SetTypeButtonGUID").AcceptChanges()
           p_modelState.HashTable.Add("DataSet", tmpDST)
       End Sub

	''' <summary>
	''' GetChanges has no state filter here, so each handler receives Added, Modified and Deleted
	''' rows together as an UPDATE request. The tables go in the same order as DoInsert.
	''' </summary>
	Protected Overrides Sub DoUpdate(ByVal p_ModelState As Unique.Utilities.ModelState)
		Dim ds As DataSet = CType(p_ModelState.HashTable("DataSet"), DataSet)

		If ds.Tables("SetType").GetChanges Is Nothing = False Then
			Dim set_Type As New SetType
               Dim modelState As New Unique.Utilities.ModelState("SetType.UPDATE")
               Dim dsSetType As New DataSet
               dsSetType.Tables.Add(ds.Tables("SetType").GetChanges)

               modelState.HashTable.Add("DataSet", dsSetType)
               set_Type.ProcessRequest(modelState, MyBase.m_UserPrivs)
           End If

		If ds.Tables("SetTypeBySwitchType").GetChanges Is Nothing = False Then
			Dim SBST As New SetTypeBySwitchType
               Dim modelState As New Unique.Utilities.ModelState("SetTypeBySwitchType.UPDATE")
               Dim dsSetBySwitchType As New DataSet
               dsSetBySwitchType.Tables.Add(ds.Tables("SetTypeBySwitchType").GetChanges)

               modelState.HashTable.Add("DataSet", dsSetBySwitchType)
               SBST.ProcessRequest(modelState, MyBase.m_UserPrivs)
           End If

		If ds.Tables("SetTypeButton").GetChanges Is Nothing = False Then
			Dim STB As New SetTypeButton
               Dim modelState As New Unique.Utilities.ModelState("SetTypeButton.UPDATE")
               Dim dsSetButton As New DataSet
               dsSetButton.Tables.Add(ds.Tables("SetTypeButton").GetChanges)

               modelState.HashTable.Add("DataSet", dsSetButton)
               STB.ProcessRequest(modelState, MyBase.m_UserPrivs)
           End If

		If ds.Tables("SetTypeImage").GetChanges Is Nothing = False Then
			Dim STI As New SetTypeImage
               Dim modelState As New Unique.Utilities.ModelState("SetTypeImage.UPDATE")
               Dim dsSetImage As New DataSet
               dsSetImage.Tables.Add(ds.Tables("SetTypeImage").GetChanges)

               modelState.HashTable.Add("DataSet", dsSetImage)
               STI.ProcessRequest(modelState, MyBase.m_UserPrivs)
           End If

		If ds.Tables("SetTypeVirtualButton").GetChanges Is Nothing = False Then
			Dim SBST As New SetTypeVirtualButton
               Dim modelState As New Unique.Utilities.ModelState("SetTypeVirtualButton.UPDATE")
               Dim dsSetBySwitchType As New DataSet
               dsSetBySwitchType.Tables.Add(ds.Tables("SetTypeVirtualButton").GetChanges)

               modelState.HashTable.Add("DataSet", dsSetBySwitchType)
               SBST.ProcessRequest(modelState, MyBase.m_UserPrivs)
           End If

		If ds.Tables("SetTypeVirtualButtonFeature").GetChanges Is Nothing = False Then
			Dim SLTF As New SetTypeVirtualButtonFeature
               Dim modelState As New Unique.Utilities.ModelState("SetTypeVirtualButtonFeature.UPDATE")
               Dim dsSetVirtualButtonFeature As New DataSet
               dsSetVirtualButtonFeature.Tables.Add(ds.Tables("SetTypeVirtualButtonFeature").GetChanges)

               modelState.HashTable.Add("DataSet", dsSetVirtualButtonFeature)
               SLTF.ProcessRequest(modelState, MyBase.m_UserPrivs)
           End If
	End Sub

	''' <summary>
	''' This will return the new number that was assigned to the new master record.
	''' </summary>
	Private Function GetNewSetTypeGUID(ByVal SetTypeName As String) As Guid
		' Finds the GUID of the SetType row with the given Set_Type_Name. Do_ImportDevices uses it
		' after commit, when the name is the only key it holds. If no row matches, ExecuteScalar
		' gives Nothing and CType turns it into Guid.Empty. If several rows share the name,
		' whichever row the database returns first wins.
		Dim ST As New Common.Schema.SetType
		Dim tmpSetTypeGUID As Guid

		Dim tmpDAOHelper As New DAOHelper
		Dim cmd As DbCommand
		Dim build As New DAOHelper.DAOCommandBuilder(tmpDAOHelper)
		build.AddRawSQLText("SELECT " & ST.Fn(Common.Schema.SetType.Fields.GUID))
		build.AddRawSQLText(" FROM " & ST.TableName)

		build.AddRawSQLText(" WHERE ")
		build.AddSQLExpression(ST.Fn(Common.Schema.SetType.Fields.Set_Type_Name), "=", SetTypeName, DbType.String)

		cmd = build.BuildDbCommand()
		tmpSetTypeGUID = CType(tmpDAOHelper.DB.ExecuteScalar(cmd), Guid)

		Return tmpSetTypeGUID
	End Function
	''' <summary>
	''' Stores in ReturnValue whether the set type has SetTemplate rows. As a side effect,
	''' SaveSetTemplateRecords keeps copies of those rows in m_dsSetTemplate for Do_ImportDevices to
	''' insert after commit.
	''' </summary>
	Private Sub IsSetTemplateRecordsExist(ByVal p_modelState As Unique.Utilities.ModelState)
           Dim p_tmpGUID As Guid = DirectCast(p_modelState.HashTable(Common.Schema.SetType.Fields.GUID.ToString()), Guid)

           Dim recordsExist As Boolean

           SaveSetTemplateRecords(p_tmpGUID, p_modelState)

           ' The Nothing test covers an instance whose lookups have never found template rows.
           If m_dsSetTemplate Is Nothing OrElse m_dsSetTemplate.Tables(0).Rows.Count <= 0 Then
               recordsExist = False
           Else
               recordsExist = True
           End If

           p_modelState.HashTable("ReturnValue") = recordsExist

       End Sub

       ''' <summary>
       ''' Reads the set type's SetTemplate rows. When any exist, it adds new unsaved rows to the
       ''' DataSet returned by MyBase.DoInsertBegin, copying template ID, field ID, default value
       ''' and the three flags. Nothing is written to the database here.
       ''' </summary>
       Private Sub SaveSetTemplateRecords(ByVal SetTypeGUID As Guid, ByVal p_modelState As Utilities.ModelState)
           Dim templateSchema As New Common.Schema.SetTemplate

           Dim ds As DataSet

           Dim tmpDAOHelper As New DAOHelper
           Dim cmd As DbCommand
           Dim build As New DAOHelper.DAOCommandBuilder(tmpDAOHelper)
           build.AddRawSQLText("SELECT * ")
           build.AddRawSQLText(" FROM " & templateSchema.TableName)

           build.AddRawSQLText(" WHERE ")
           build.AddSQLExpression(templateSchema.Fn(Common.Schema.SetTemplate.Fields.SetTypeGUID), "=", SetTypeGUID, DbType.Guid)

           cmd = build.BuildDbCommand()
           ds = tmpDAOHelper.DB.ExecuteDataSet(cmd)

           If ds IsNot Nothing AndAlso ds.Tables(0).Rows.Count > 0 Then

               Dim newRow As DataRow
               Dim state1 As New Unique.Utilities.ModelState("SetTemplate.INSERT.BEGIN")
               Dim state2 As New Unique.Utilities.ModelState("SetTemplate.INSERT")
               MyBase.DoInsertBegin(state1)
               m_dsSetTemplate = CType(state1.HashTable("DataSet"), DataSet)

               If ADOMod.IsDatasetWithTable(m_dsSetTemplate) Then

                   For Each dr As DataRow In ds.Tables(0).Rows

                       newRow = m_dsSetTemplate.Tables(0).NewRow()
                       ' Each copy gets its own new GUID, so it never collides with the source
                       ' row.
                       newRow(templateSchema.Fn(Common.Schema.SetTemplate.Fields.GUID)) = Guid.NewGuid()
                       newRow(templateSchema.Fn(Common.Schema.SetTemplate.Fields.SetTemplateID)) = dr(templateSchema.Fn(Common.Schema.SetTemplate.Fields.SetTemplateID))
                       ' This SetTypeGUID is a throwaway value; Do_ImportDevices overwrites it on
                       ' every row with the GUID found by name after commit.
                       newRow(templateSchema.Fn(Common.Schema.SetTemplate.Fields.SetTypeGUID)) = Guid.NewGuid()
                       newRow(templateSchema.Fn(Common.Schema.SetTemplate.Fields.FieldID)) = dr(templateSchema.Fn(Common.Schema.SetTemplate.Fields.FieldID))
                       newRow(templateSchema.Fn(Common.Schema.SetTemplate.Fields.DefaultValue)) = dr(templateSchema.Fn(Common.Schema.SetTemplate.Fields.DefaultValue))
                       newRow(templateSchema.Fn(Common.Schema.SetTemplate.Fields.WriteProtectFlag)) = dr(templateSchema.Fn(Common.Schema.SetTemplate.Fields.WriteProtectFlag))
                       newRow(templateSchema.Fn(Common.Schema.SetTemplate.Fields.IsValueVisible)) = dr(templateSchema.Fn(Common.Schema.SetTemplate.Fields.IsValueVisible))
                       newRow(templateSchema.Fn(Common.Schema.SetTemplate.Fields.InstallationDefaultedFlag)) = dr(templateSchema.Fn(Common.Schema.SetTemplate.Fields.InstallationDefaultedFlag))
                       ' The copies stay in the Added state inside m_dsSetTemplate until
                       ' Do_ImportDevices sends them as a SetTemplate.INSERT request.
                       m_dsSetTemplate.Tables(0).Rows.Add(newRow)

                   Next dr

               End If

           End If

       End Sub

	''' <summary>
	''' Deletes every SetTemplate row of the set type and stores the row count as ReturnValue. The
	''' Select Case branches do nothing, so the count is passed through unchanged.
	''' </summary>
	Private Sub DeleteRecordsFromSetTemplate(ByVal SetTypeGUID As Guid, ByVal p_modelState As Utilities.ModelState)
		Dim SetTemp As New Common.Schema.SetTemplate

		Dim tmpDAOHelper As New DAOHelper
		Dim cmd As DbCommand
		Dim build As New DAOHelper.DAOCommandBuilder(tmpDAOHelper)
		build.AddRawSQLText("DELETE FROM " & SetTemp.TableName)

		build.AddRawSQLText(" WHERE ")
		build.AddSQLExpression(SetTemp.Fn(Common.Schema.SetTemplate.Fields.SetTypeGUID), "=", SetTypeGUID, DbType.Guid)

		cmd = build.BuildDbCommand()
		Dim UpdateCount As Integer = tmpDAOHelper.DB.ExecuteNonQuery(cmd)

		Select Case UpdateCount
			Case Is >= 0
				'success
			Case Else

		End Select

		p_modelState.HashTable("ReturnValue") = UpdateCount
	End Sub

       ''' <summary>
       ''' Deletes one SetType row by GUID. Unless bDeleteOnly is set, it first counts the SetMain
       ''' rows that use this set type. If there are any, it inserts a placeholder copy of the first
       ''' SetType row in dsSetType (new GUID, name m_DummySetName) and moves those SetMain rows
       ''' onto it before the delete. dsSetType must hold at least one SetType row, because that
       ''' row's name is read even when bDeleteOnly is True.
       ''' </summary>
       Private Sub DeleteRecordFromSetType(ByVal SetTypeGUID As Guid,
                                           ByVal p_modelState As ModelState,
                                           ByRef dsSetType As DataSet,
                                           Optional bDeleteOnly As Boolean = False)
           ' Reset at the start so that a call finding no SetMain rows does not keep an earlier
           ' True.
           m_isSetMainRecord = False

           Dim setMainSchema As New Common.Schema.SetMain
           Dim setTypeSchema As New Common.Schema.SetType
           Dim dummyRowName As String = String.Empty
           Dim type_GUID As String = CStr(dsSetType.Tables(setTypeSchema.TableName).Rows(0).Item(setTypeSchema.Fn(Common.Schema.SetType.Fields.Set_Type_Name)))

           Dim tmpDAOHelper As New DAOHelper
           Dim cmd As DbCommand
           Dim build As New DAOHelper.DAOCommandBuilder(tmpDAOHelper)
           Dim rowCount As Integer

           If Not bDeleteOnly Then

               build.AddRawSQLText("SELECT count(" & setMainSchema.Fn(Common.Schema.SetMain.Fields.SetTypeGUID) & ")")
               build.AddRawSQLText(" FROM " & setMainSchema.TableName)

               build.AddRawSQLText(" WHERE ")
               build.AddSQLExpression(setMainSchema.Fn(Common.Schema.SetMain.Fields.SetTypeGUID), "=", SetTypeGUID, DbType.Guid)

               cmd = build.BuildDbCommand()
               rowCount = CType(tmpDAOHelper.DB.ExecuteScalar(cmd), Integer)
               If (rowCount > 0) Then
                   ' these codes are for existing records
                   ' we need to add a record in "SetType" table to be used as a temporary record (SetTypeGUID) for updating the records in "SetMain" table
                   m_isSetMainRecord = True
                   m_dummySetTypeGUID = Guid.NewGuid
                   Dim newRow As DataRow
                   Dim state1 As New Unique.Utilities.ModelState("SetType.INSERT")
                   Dim dsTemp As DataSet
                   ' Clone copies only the schema, so dsTemp holds just the placeholder row and
                   ' DoInsert sends that single Added SetType row.
                   dsTemp = dsSetType.Clone
                   newRow = dsTemp.Tables(setTypeSchema.TableName).NewRow
                   For Each c As DataColumn In dsSetType.Tables(setTypeSchema.TableName).Columns
                       Select Case c.ColumnName
                           Case setTypeSchema.Fn(Common.Schema.SetType.Fields.GUID)
                               newRow(c.ColumnName) = m_dummySetTypeGUID
                           Case setTypeSchema.Fn(Common.Schema.SetType.Fields.Set_Type_Name) 'different record name
                               dummyRowName = m_DummySetName
                               newRow(c.ColumnName) = dummyRowName
                           Case Else
                               newRow(c.ColumnName) = dsSetType.Tables(setTypeSchema.TableName).Rows(0).Item(c.ColumnName)
                       End Select
                   Next c

                   dsTemp.Tables(setTypeSchema.TableName).Rows.Add(newRow)
                   state1.HashTable("DataSet") = dsTemp
                   DoInsert(state1) ' calling DoInsert of SetType
                   ' SetMain rows are moved from SetTypeGUID to the placeholder before the DELETE
                   ' below removes the original row.
                   Dim RowsCount As Integer = UpdateSetMainSetTypeGUIDfield(m_dummySetTypeGUID, SetTypeGUID)
               End If ' If (rowCount > 0) Then
           End If 'If Not bDeleteOnly Then

           ' Reset lets the same builder assemble the DELETE after the count query.
           build.Reset()
           build.AddRawSQLText("DELETE FROM " & setTypeSchema.TableName)
           build.AddRawSQLText(" WHERE ")
           build.AddSQLExpression(setTypeSchema.Fn(Common.Schema.SetType.Fields.GUID), "=", SetTypeGUID, DbType.Guid)

           cmd = build.BuildDbCommand()
           rowCount = tmpDAOHelper.DB.ExecuteNonQuery(cmd)


           ' ReturnValue receives the deleted row count, which is 0 when no SetType row had this
           ' GUID.
           p_modelState.HashTable("ReturnValue") = rowCount

       End Sub

	''' <summary>
	''' Sets SetMain.SetTypeGUID to SetToGUID on every row that currently holds WhereGUID, and
	''' returns the affected count. The new value is written into the SQL text as a quoted GUID
	''' string; only WhereGUID goes through AddSQLExpression.
	''' </summary>
	Private Function UpdateSetMainSetTypeGUIDfield(ByVal SetToGUID As Guid, ByVal WhereGUID As Guid) As Integer
		Dim tmpDAOHelper As New DAOHelper
		Dim cmd As DbCommand
		Dim build As New DAOHelper.DAOCommandBuilder(tmpDAOHelper)
		Dim setMainSchema As New Common.Schema.SetMain

		build.AddRawSQLText("UPDATE " & setMainSchema.TableName)
		build.AddRawSQLText(" SET " & setMainSchema.Fn(Common.Schema.SetMain.Fields.SetTypeGUID))
		build.AddRawSQLText(" = '" & SetToGUID.ToString & "' ")
		build.AddRawSQLText(" WHERE ")
		build.AddSQLExpression(setMainSchema.Fn(Common.Schema.SetMain.Fields.SetTypeGUID), "=", WhereGUID, DbType.Guid)

		cmd = build.BuildDbCommand()
		Return tmpDAOHelper.DB.ExecuteNonQuery(cmd)
	End Function

	''' <summary>
	''' Deletes the buttons whose SetTypeGUID appears in a subquery on SetType filtered by the given
	''' GUID, and stores the count as ReturnValue.
	''' </summary>
	Private Sub DeleteRecordsFromButtons(ByVal SetTypeGUID As Guid, ByVal p_modelstate As Utilities.ModelState)
		Dim SetBut As New Common.Schema.SetTypeButton
		Dim setTypeSchema As New Common.Schema.SetType

		Dim tmpDAOHelper As New DAOHelper
		Dim cmd As DbCommand
		Dim build As New DAOHelper.DAOCommandBuilder(tmpDAOHelper)
		build.AddRawSQLText("DELETE FROM " & SetBut.TableName)

		build.AddRawSQLText(" WHERE " & SetBut.Fn(Common.Schema.SetTypeButton.Fields.SetTypeGUID))
		build.AddRawSQLText(" IN " & "(SELECT " & setTypeSchema.TableName & "." & setTypeSchema.Fn(Common.Schema.SetType.Fields.GUID))
		build.AddRawSQLText(" FROM " & setTypeSchema.TableName)

		build.AddRawSQLText(" WHERE ")
		build.AddSQLExpression(setTypeSchema.TableName & "." & setTypeSchema.Fn(Common.Schema.SetType.Fields.GUID), "=", setTypeSchema.Fn(Common.Schema.SetType.Fields.GUID), SetTypeGUID, DbType.Guid, True)

		build.AddRawSQLText(")")

		cmd = build.BuildDbCommand()
		Dim UpdateCount As Integer = tmpDAOHelper.DB.ExecuteNonQuery(cmd)

		Select Case UpdateCount
			Case Is >= 0
				'success
			Case Else

		End Select

		p_modelstate.HashTable("ReturnValue") = UpdateCount

	End Sub

	''' <summary>
	''' Deletes the virtual buttons whose SetTypeButtonGUID belongs to a button of the set type,
	''' found by joining SetTypeButton to SetType. This subquery needs the button rows, so it must
	''' run before DeleteRecordsFromButtons.
	''' </summary>
	Private Sub DeleteRecordsFromVirtualButtons(ByVal SetTypeGUID As Guid, ByVal p_modelState As Utilities.ModelState)
		Dim SBST As New Common.Schema.SetTypeVirtualButton
		Dim SetBut As New Common.Schema.SetTypeButton
		Dim setTypeSchema As New Common.Schema.SetType

		Dim tmpDAOHelper As New DAOHelper
		Dim cmd As DbCommand
		Dim build As New DAOHelper.DAOCommandBuilder(tmpDAOHelper)
		build.AddRawSQLText("DELETE FROM " & SBST.TableName)

		build.AddRawSQLText(" WHERE " & SBST.Fn(Common.Schema.SetTypeVirtualButton.Fields.SetTypeButtonGUID))
		build.AddRawSQLText(" IN (SELECT " & SetBut.TableName & "." & SetBut.Fn(Common.Schema.SetTypeButton.Fields.GUID))
		build.AddRawSQLText(" FROM ")

		build.AddRawSQLText(ADOMod.SQLInnerJoin(SetBut.TableName,
											  SetBut.Fn(Common.Schema.SetTypeButton.Fields.SetTypeGUID),
											  setTypeSchema.TableName,
											  setTypeSchema.Fn(Common.Schema.SetType.Fields.GUID), True))
		build.AddRawSQLText(" WHERE ")
           build.AddSQLExpression(setTypeSchema.TableName & "." & setTypeSchema.Fn(Common.Schema.SetType.Fields.GUID), "=", setTypeSchema.Fn(Common.Schema.SetType.Fields.GUID), SetTypeGUID, DbType.Guid, True)

		build.AddRawSQLText(")")

		cmd = build.BuildDbCommand()
		Dim UpdateCount As Integer = tmpDAOHelper.DB.ExecuteNonQuery(cmd)

		Select Case UpdateCount
			Case Is >= 0
				'success
			Case Else

		End Select

		p_modelState.HashTable("ReturnValue") = UpdateCount
	End Sub

	''' <summary>
	''' Deletes the features whose VirtualButtonGUID belongs to a virtual button of the set type,
	''' through two inner joins up to SetType. Both the virtual button and button rows must still
	''' exist for the subquery to match, so this must run before the other two delete helpers.
	''' </summary>
	Private Sub DeleteRecordsFromVirtualButtonFeatures(ByVal SetTypeGUID As Guid, ByVal p_modelState As Utilities.ModelState)
		Dim SBTF As New Common.Schema.SetTypeVirtualButtonFeature
		Dim SBST As New Common.Schema.SetTypeVirtualButton
		Dim SetBut As New Common.Schema.SetTypeButton
		Dim setTypeSchema As New Common.Schema.SetType

		Dim tmpDAOHelper As New DAOHelper
		Dim cmd As DbCommand
		Dim build As New DAOHelper.DAOCommandBuilder(tmpDAOHelper)
		build.AddRawSQLText("DELETE FROM " & SBTF.TableName)

		build.AddRawSQLText(" WHERE " & SBTF.Fn(Common.Schema.SetTypeVirtualButtonFeature.Fields.VirtualButtonGUID))
		build.AddRawSQLText(" IN (SELECT " & SBST.TableName & "." & SBST.Fn(Common.Schema.SetTypeVirtualButton.Fields.GUID))
		build.AddRawSQLText(" FROM ")

		build.AddRawSQLText(ADOMod.SQLInnerJoin(SBST.TableName,
											  SBST.Fn(Common.Schema.SetTypeVirtualButton.Fields.SetTypeButtonGUID),
											  SetBut.TableName,
											  SetBut.Fn(Common.Schema.SetTypeButton.Fields.GUID), True))
		build.AddRawSQLText(ADOMod.SQLInnerJoin(SetBut.TableName,
											  SetBut.Fn(Common.Schema.SetTypeButton.Fields.SetTypeGUID),
											  setTypeSchema.TableName,
											  setTypeSchema.Fn(Common.Schema.SetType.Fields.GUID), False))
		build.AddRawSQLText(" WHERE ")
		build.AddSQLExpression(setTypeSchema.TableName & "." & setTypeSchema.Fn(Common.Schema.SetType.Fields.GUID), "=", setTypeSchema.Fn(Common.Schema.SetType.Fields.GUID), SetTypeGUID, DbType.Guid, True)

		build.AddRawSQLText(")")

		cmd = build.BuildDbCommand()
		Dim UpdateCount As Integer = tmpDAOHelper.DB.ExecuteNonQuery(cmd)

		Select Case UpdateCount
			Case Is >= 0
				'success
			Case Else

		End Select

		p_modelState.HashTable("ReturnValue") = UpdateCount
	End Sub
#Region "Import/Export"

	''' <summary>
	''' Gives Do_ImportDevices its write order, ExpansionModule first and
	''' SetTypeVirtualButtonFeature last. Every name must be a table in the import DataSet.
	''' </summary>
	Private Function GetTableNamesOrder() As String()
		Dim tableNames() As String = {"ExpansionModule", "SetType", "SetTypeBySwitchType", "SetTypeButton", "SetTypeImage", "SetTypeVirtualButton", "SetTypeVirtualButtonFeature"}

		Return tableNames
	End Function

	''' <summary>
	''' The helper first remaps GUID and key fields for the listed types. Feature codes are remapped
	''' afterwards through the lookup table.
	''' </summary>
	Private Sub UpdateGUIDOrKeyFields(ByVal p_modelState As Utilities.ModelState, ByVal p_helperResults As Results)
		ImportCoreDataHelper.UpdateGUIDOrKeyFieldsGeneric(p_modelState, Me, p_helperResults, GetType(Common.Helpers.SetDevices.SetType), GetType(Common.Helpers.SetDevices.SetTypeButton), GetType(Common.Helpers.SetDevices.ExpansionModule), GetType(Common.Helpers.SetDevices.SetTypeBySwitchType), GetType(Common.Helpers.SetDevices.SetTypeVirtualButton))
		UpdateSetTypeVirtualButtonTableFeature(p_modelState, p_helperResults)

	End Sub

	''' <summary>
	''' Builds a CodeValue to FunctionalCodeGUID map from the whole lookup table and rewrites the
	''' CodeGUID column of SetTypeVirtualButtonFeature with it. A repeated CodeValue makes
	''' Dictionary.Add throw, and a DBNull in either column makes DirectCast throw.
	''' </summary>
	Private Sub UpdateSetTypeVirtualButtonTableFeature(ByVal p_modelState As ModelState, ByVal helperResults As Results)
		Dim ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
		Dim SFC As New Common.Schema.ImportCoreDataSwitchFeatureCodeLookup

		Dim tw As DataTable

		tw = DoSelectWithoutDisplay(SFC.TableName, False, Nothing, 0, "*", Nothing, False)
		Dim dic As New Dictionary(Of Guid, Guid)

		For Each dr As DataRow In tw.Rows
			dic.Add(DirectCast(dr(SFC.Fn(Common.Schema.ImportCoreDataSwitchFeatureCodeLookup.Fields.CodeValue)), Guid), DirectCast(dr(SFC.Fn(Common.Schema.ImportCoreDataSwitchFeatureCodeLookup.Fields.FunctionalCodeGUID)), Guid))
		Next

		Dim SLTF As New Common.Schema.SetTypeVirtualButtonFeature
		UpdateGUIDFieldInTable(ds, SLTF.TableName, SLTF.Fn(Common.Schema.SetTypeVirtualButtonFeature.Fields.CodeGUID), dic)


	End Sub

	''' <summary>
	''' Replaces each value in one GUID column through the map and leaves unmatched values alone.
	''' With the map {A→B}, a row holding A becomes B and a row holding C stays C. An empty map
	''' returns before the table is touched. Any failure, such as a missing table or column or a
	''' DBNull value, is rethrown as an ApplicationException naming the table.
	''' </summary>
	Private Sub UpdateGUIDFieldInTable(ByVal ds As DataSet, ByVal tableName As String, ByVal fieldName As String, ByVal dictGUIDChanges As Dictionary(Of Guid, Guid))
		If dictGUIDChanges.Count = 0 Then
			Exit Sub
		End If
		Try
			Dim dt As DataTable = ds.Tables(tableName)
			Dim colIndex As Integer = dt.Columns(fieldName).Ordinal
			For Each dr As DataRow In dt.Rows
				Dim oldGUID As Guid = DirectCast(dr(colIndex), Guid)
				Dim newGuid As Guid = Nothing
				If dictGUIDChanges.TryGetValue(oldGUID, newGuid) Then
					'GUID must be changed
					dr(colIndex) = newGuid
				End If
			Next
		Catch ex As Exception
			Throw New ApplicationException("Failed to update GUID references in the table, " & tableName, ex)
		End Try
	End Sub

	''' <summary>
	''' Passes the button table as parent and the virtual button table as child to
	''' ImportCoreDataHelper.RemoveOrphanChildRecords, matching button GUID against
	''' SetTypeButtonGUID and reporting into helperResults.
	''' </summary>
	Private Sub RemoveOrphanRecords(ByVal p_modelState As Utilities.ModelState, ByVal helperResults As Results)
		Dim ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)

		Dim SBT As New Common.Schema.SetTypeButton
		Dim SBST As New Common.Schema.SetTypeVirtualButton
		ImportCoreDataHelper.RemoveOrphanChildRecords(ds.Tables(SBT.TableName), ds.Tables(SBST.TableName), ds.Tables(SBT.TableName).Columns(SBT.Fn(Common.Schema.SetTypeButton.Fields.GUID)), ds.Tables(SBST.TableName).Columns(SBST.Fn(Common.Schema.SetTypeVirtualButton.Fields.SetTypeButtonGUID)), helperResults)

	End Sub

       ''' <summary>
       ''' Imports set type device data from the DataSet in p_modelState. It remaps GUIDs, removes
       ''' orphans, then clears buttons and writes each table in GetTableNamesOrder inside one
       ''' transaction. Any failed step throws, which rolls back, sets ReturnValue to "False" and
       ''' rethrows. After commit it inserts the cached template rows and moves parked SetMain rows,
       ''' using the Set_Type_Name input to find the imported set type.
       ''' </summary>
       Private Sub Do_ImportDevices(ByVal p_modelState As Utilities.ModelState)
           Dim ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
           Dim p_tmpGUID As Guid = CType(p_modelState.HashTable(Common.Schema.SetType.Fields.GUID.ToString), Guid)
           Dim p_tmpName As String = CType(p_modelState.HashTable(Common.Schema.SetType.Fields.Set_Type_Name.ToString), String)

           Dim tmpDAOHelper As New DAOHelper
           Dim isOperationSuccess As Boolean

           Using cnn As DbConnection = tmpDAOHelper.DB.CreateConnection
               Dim tr As DbTransaction = Nothing
               isOperationSuccess = True 'set to true to start the insert process. Remains true unless a process to delete an existing record fails.
               Dim UpdateSucceeds As Boolean = True

               Try
                   cnn.Open()
                   tr = cnn.BeginTransaction() 'open and begin the transaction
                   Dim orderedTableNames() As String = GetTableNamesOrder() 'get an ordered list of the tables to import
                   Dim results As New Results 'define a results object to capture items on the import failing or succeeding
                   Dim dsResults As New DataSet
                   dsResults.Tables.Add(results.Table) 'add a table to the result object so we can capture the actions taken
                   p_modelState.HashTable("SecondaryDataset") = dsResults 'and shove it into the p_modelState so we can continue to pass it.
                   UpdateGUIDOrKeyFields(p_modelState, results) 'replace all GUIDS throughout the data which can differ per site and replace them with the GUID that matches the key field
                   RemoveOrphanRecords(p_modelState, results) 'remove any orphan child records from the data so we don't import stuff that doesn't map
                   For i As Integer = 0 To orderedTableNames.Length - 1 'run through the tables and import/update the data to each.
                       Dim tableName As String = orderedTableNames(i)

                       'Clear out the buttons from the table before importing.
                       If tableName = "SetType" Then
                           ' ClearButtonData runs only before the SetType table. If it fails, the
                           ' table is not written and the loop throws the button message.
                           UpdateSucceeds = ImportCoreDataHelper.ClearButtonData(tableName, ds.Tables(tableName), cnn, tr, results)
                       End If
                       'If update is still considered a success then continue
                       If UpdateSucceeds Then
                           ' A failed table write stops the whole import; the throw is caught
                           ' below, where the transaction is rolled back.
                           UpdateSucceeds = ImportCoreDataHelper.UpdateTable(tableName, ds.Tables(tableName), cnn, tr, results, Nothing) 'Update the table, just like it says on the tin.
                           If UpdateSucceeds = False Then
                               p_modelState.HashTable("ReturnValue") = Boolean.FalseString 'if we fail to update a table then fail out of the entire import
                               Throw New ApplicationException("Failed to update table, " & tableName)
                           End If
                       Else
                           p_modelState.HashTable("ReturnValue") = Boolean.FalseString 'if we fail to update a table then fail out of the entire import
                           Throw New ApplicationException("Failed to delete old virutal and physical buttons.")
                       End If
                   Next

                   'at this point the data has been imported successfully, commit all of the new or changed data
                   If CBool(p_modelState.HashTable("TestOnly")) = False Then
                       tr.Commit()
                       ' Clearing tr keeps the Catch block from trying to roll back a transaction
                       ' that is already committed.
                       tr = Nothing
                       Dim newSetTypeGUID As Guid

                       ' From here on the commands run through new DAOHelper calls outside tr. A
                       ' failure is still reported through Catch, but the committed import stays
                       ' in place.
                       If Not m_dsSetTemplate Is Nothing AndAlso m_dsSetTemplate.Tables(0).Rows.Count > 0 Then
                           newSetTypeGUID = GetNewSetTypeGUID(p_tmpName)

                           For Each dr As DataRow In m_dsSetTemplate.Tables(0).Rows
                               ' Every template copy is pointed at the set type found by name,
                               ' replacing its throwaway SetTypeGUID.
                               dr(Common.Schema.SetTemplate.Fields.SetTypeGUID.ToString) = newSetTypeGUID
                           Next dr

                           Dim templateState As New Unique.Utilities.ModelState("SetTemplate.INSERT")
                           templateState.HashTable("DataSet") = m_dsSetTemplate
                           MyBase.DoInsert(templateState)
                       End If
                       ' SetMain rows parked on the placeholder move to the imported set type. The
                       ' placeholder is then deleted with bDeleteOnly True, which also resets
                       ' m_isSetMainRecord.
                       If (m_isSetMainRecord) Then
                           Dim retCount As Integer
                           newSetTypeGUID = GetNewSetTypeGUID(p_tmpName)
                           retCount = UpdateSetMainSetTypeGUIDfield(newSetTypeGUID, m_dummySetTypeGUID)
                           DeleteRecordFromSetType(m_dummySetTypeGUID, p_modelState, ds, True)
                       End If
                   End If

                   ' ReturnValue is the string "True" here, matching the "False" strings written
                   ' on failure.
                   p_modelState.HashTable("ReturnValue") = isOperationSuccess.ToString
                   ' If the helpers recorded nothing, one message row is added so the caller still
                   ' sees a result.
                   If results.RowCount = 0 Then
                       results.DefaultDataToImportForNewRow = "(none)"
                       results.NewRow("There were no changes to import.")
                   End If
               Catch ex As Exception
                   ' Rollback is attempted only while the connection is open and the transaction
                   ' is still pending. The Finally block then closes the connection whatever the outcome.
                   If (cnn.State = ConnectionState.Open) AndAlso tr IsNot Nothing Then
                       tr.Rollback()
                   End If
                   p_modelState.HashTable("ReturnValue") = Boolean.FalseString
                   Throw New ApplicationException("The devices failed to import.", ex)
               Finally
                   If (cnn.State = ConnectionState.Open) Then
                       cnn.Close()
                   End If
               End Try
           End Using

       End Sub
#End Region
End Class
