' Builds the Organization menu form, which offers a simple list, a lazily loaded organization tree
' and an HTML org chart. GetSettings supplies the list images, the views and the custom action
' groups before the form exists. DoAction_ProcessActionGroup later dispatches those groups by key.
' In the tree view, child bands are added one level at a time as data loads, bands are accessed or
' rows expand, and the handlers are detached before every regroup. The org chart fetches all
' organizations asynchronously, indexes them by GUID and by parent in two form fields, and then
' renders nested HTML lists recursively.
Option Explicit On
Option Strict On
Imports Unique.DTO.Table.OrgData

Imports System.Collections.Generic
Imports Unique.CoreBase.DTO.Transfer
Imports System.Text
Imports System.Xml.Linq
Imports Unique.CoreBase.Root.Interfaces
Imports CAIRS.ControlUtilities.GridTreeController
Imports Unique.CAIRS.Common.Display.Interfaces
Imports CAIRS.ControlUtilities.Generic
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.Data
Imports System.ComponentModel


Partial Public Class FrmBasicOrganizationMenu
	Inherits CAIRSMenuTreeForm

	''' <summary>
	''' The settings come from a Shared function because the base constructor must run first, before
	''' any instance members can be used.
	''' </summary>
	Public Sub New(e As NewCAIRSMenuFormEventArgs)
		MyBase.New(GetSettings(), e)

		' This call is required by the Windows Form Designer.
		InitializeComponent()

	End Sub

	''' <summary>
	''' This text is both added to ViewList and matched in DoViewGrouping, so the two must stay
	''' identical.
	''' </summary>
	Private Const mc_ViewOrganizationTree As String = "Organization Tree"

	Private Shared Function GetSettings() As CAIRSMenuListForm.MenuListHelper

		Dim listHelper As New CAIRSMenuListForm.MenuListHelper(New Unique.CAIRS.Common.Actions.Organization())

		listHelper.BannerImage = My.Resources.Images.org_24
		listHelper.Caption = "Organization"
		Dim Imagelist1 As New ImageList
		Imagelist1.TransparentColor = Color.Transparent

		Imagelist1.Images.Add("add", My.Resources.Images.Org__Add_16)
		Imagelist1.Images.Add("delete", My.Resources.Images.Org__Delete_16)
		listHelper.ImageList = Imagelist1
		' Indices 0 and 1 follow the order in which "add" and "delete" were added to the image
		' list.
		listHelper.ActionItems.InsertBegin.ImageIndex = 0
		listHelper.ActionItems.Delete.ImageIndex = 1

		listHelper.ShowAllViews = True
		listHelper.IncludeSimpleView = True

		listHelper.ViewList.Add(mc_ViewOrganizationTree)


		' Each custom group's key string must match a case in DoAction_ProcessActionGroup, or
		' choosing it does nothing.
		Dim lgrp1 As New UniqueActionSet("Organization.LIST.ExportPDF", Nothing, Nothing, Nothing, Nothing, "Export Organizational Directory")
		Dim actionGroup1 As New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionGroup(lgrp1, -1)
		listHelper.ActionItems.CustomActionGroups.Add(actionGroup1)


		Dim lgrp As New UniqueActionSet("Organization.LIST.All", Nothing, Nothing, Nothing, Nothing, "Org Chart")
		Dim actionGroup As New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionGroup(lgrp, -1)
		listHelper.ActionItems.CustomActionGroups.Add(actionGroup)



		' The move action is offered only when the beta privilege is set, so the MoveBegin case is
		' otherwise never reached from this menu.
		If Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.CoreUser.BetaFeatures.MoveOrgs Then
			Dim lig As New UniqueActionSet("Organization.UPDATE.MoveBegin", Nothing, Nothing, Nothing, Nothing, "Move Orgs (BETA)")
			Dim action As New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionGroup(lig, -1)
			listHelper.ActionItems.CustomActionGroups.Add(action)
		End If

		Return listHelper
	End Function

	''' <summary>
	''' Refreshing reruns whichever view was last loaded.
	''' </summary>
	Public Overrides Sub RefreshData()
		DoViewGrouping(m_lastViewLoaded)
	End Sub

	Protected Overrides Sub Callback_Execute()
		RefreshData()
	End Sub
	''' <summary>
	''' This flag is True only while the base after-load handler runs, and it blocks nested
	''' regrouping.
	''' </summary>
	Private m_inAfterLoad As Boolean


	Protected Overloads Overrides Sub DoViewGrouping(ByVal columnName As String)
		' A regroup requested while a load is finishing is ignored, which keeps the tree from
		' being torn down mid-load.
		If m_inAfterLoad Then Exit Sub
		' Handlers on the old controller are detached first, so its events no longer reach this
		' form. LoadOrganizationTree attaches them again to the new controller.
		RemoveTreeHandlers()
		Select Case columnName
			Case mc_ViewOrganizationTree
				LoadOrganizationTree()
			Case "Simple List"
				InitForm("Organization.LIST")
			Case Else
				MyBase.DoViewGrouping(columnName)
		End Select

	End Sub

	''' <summary>
	''' Try/Finally clears the flag even if the base handler throws, so later regroups are not
	''' blocked forever.
	''' </summary>
	Protected Overrides Sub TreeControllerAfterDataLoaded(ByVal sender As Object, ByVal e As UniqueGridTreeController.DataLoadedEventArgs)
		m_inAfterLoad = True
		Try
			MyBase.TreeControllerAfterDataLoaded(sender, e)
		Finally
			m_inAfterLoad = False
		End Try
	End Sub

	Private Function GetTreeDisplayManager() As Unique.CAIRS.Common.Display.Keys.OrganizationManagement.DisplayListForTree
		Return New Unique.CAIRS.Common.Display.Keys.OrganizationManagement.DisplayListForTree()
	End Function
	''' <summary>
	''' Search is disabled and the previous controller is disposed before a root-level controller is
	''' created. The handlers are wired before the asynchronous load starts, so DataLoaded cannot
	''' fire unobserved.
	''' </summary>
	Private Sub LoadOrganizationTree()
		GridSearchControl1.DisableSearch()
		DisposeTreeControllerBase()

		Dim treeController As UniqueGridTreeController

		treeController = CreateAndSetTreeController("Organization.LIST.Root")


		AddHandler treeController.BeforeAccessChildBands, AddressOf m_treeMultiLevel_BeforeAccessChildBands
		AddHandler treeController.DataLoaded, AddressOf m_treeController_DataLoaded
		AddHandler treeController.BeforeRowExpanded, AddressOf m_treeController_BeforeRowExpanded
		LoadTreeDataAsync(treeController)
	End Sub
	Protected Overrides Sub CreateTreeControllerChildBands(ByVal treeController As UniqueGridTreeController)
		MyBase.CreateTreeControllerChildBands(treeController)
	End Sub

	Private Sub RemoveTreeHandlers()
		Dim treeController As UniqueGridTreeController = TreeControllerForForm
		If treeController Is Nothing Then Exit Sub
		RemoveHandler treeController.BeforeAccessChildBands, AddressOf m_treeMultiLevel_BeforeAccessChildBands
		RemoveHandler treeController.DataLoaded, AddressOf m_treeController_DataLoaded
		RemoveHandler treeController.BeforeRowExpanded, AddressOf m_treeController_BeforeRowExpanded
	End Sub

	''' <summary>
	''' The HasChildBand check keeps repeated band access from stacking duplicate child bands.
	''' </summary>
	Private Sub m_treeMultiLevel_BeforeAccessChildBands(ByVal sender As Object, ByVal e As UniqueGridTreeController.BeforeAccessChildBandsEventArgs)
		If Not e.ParentBand.HasChildBand Then
			AddChildBands(e.ParentBand)
		End If
	End Sub
	''' <summary>
	''' Once root rows arrive, the first child level is added, search is reinitialized and the grid
	''' switches to MultiBand so nested bands are displayed.
	''' </summary>
	Private Sub m_treeController_DataLoaded(ByVal sender As Object, ByVal e As UniqueGridTreeController.DataLoadedEventArgs)
		AddChildBands(TreeControllerForForm.PrimaryBand)
		InitForm_DoInit_InitSearchControl()
		grdPickList.uGrid.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.MultiBand
	End Sub
	''' <summary>
	''' Keeps the tree one level ahead of the user. For example, expanding a level-2 row makes sure
	''' its band has a level-3 child band and that each of those has a level-4 band, so level-3 rows
	''' can show expanders.
	''' </summary>
	Private Sub m_treeController_BeforeRowExpanded(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableRowEventArgs)
		' we need to create children for level 2 so it can expand
		Dim treeBand As ZenleMexBand = TreeControllerForForm.PrimaryBand.GetChildBandByKey(e.Row.Band.Key)
		If Not treeBand.HasChildBand Then
			AddChildBands(treeBand)
			' If no child could be added, for example because the band is not in the grid, there
			' is nothing further to prepare.
			If Not treeBand.HasChildBand Then
				Exit Sub
			End If
		End If

		Dim listOfChildren As List(Of ZenleMexBand) = treeBand.ChildBandList
		For Each childBand As ZenleMexBand In listOfChildren
			If Not childBand.HasChildBand Then
				AddChildBands(childBand)
			End If
		Next
	End Sub

	''' <summary>
	''' Adds one child band under the given band, binds it to the grid and loads its rows.
	''' </summary>
	Private Sub AddChildBands(ByVal treeControllerBand As ZenleMexBand)
		' A band that is not bound to the grid cannot carry a child, so it is skipped.
		If Not treeControllerBand.ExistsInGrid Then
			Exit Sub
		End If

		Dim dlt As Unique.CAIRS.Common.Display.Keys.OrganizationManagement.DisplayListForTree = GetTreeDisplayManager()

		Dim childBand As ZenleMexBand = treeControllerBand.AddChildBand(New UniqueActionSet("Organization.LIST.AllSubsBelowParent", Nothing, Nothing, Nothing, Nothing, Nothing), False)

		' Child rows are fetched by the parent row's GUID, so each level lists only the direct
		' subs of that row.
		childBand.ParentRowSearchColumns.Add(Unique.Utilities.UniqueModelStateItem.CreateForParentColumn(dlt.SchemaRef.Fn(Unique.CAIRS.Common.Schema.OrgData.Fields.GUID, False)))

		' The grid-side band is created under the parent's data band with the same key, which
		' links the two.
		Dim ultraChildBand As Infragistics.Win.UltraWinDataSource.UltraDataBand = childBand.ParentBand.RelatedUltraDataBand.ChildBands.Add(childBand.Key)

		Dim ms As New Unique.Utilities.ModelState("")
		Dim ds As DataSet = New DataSet()

		' A cleared copy of the parent's table gives the child band the same columns but no rows.
		' Rows arrive through the later Search.
		ds.Tables.Add(childBand.ParentBand.PrimaryDataTable.Copy())
		ds.Tables(0).Rows.Clear()
		ms.HashTable("DataSet") = ds

		childBand.Initialize(ultraChildBand, ms, False)

		childBand.BindBandToTheGrid()

		' If binding failed, the child is taken out of the parent's list so that no unbound band
		' is left there.
		If Not childBand.ExistsInGrid Then
			childBand.ParentBand.ChildBandList.Remove(childBand)
		Else
			' A search with empty text fetches this band's rows, filtered by the parent-GUID
			' column added above.
			childBand.Search(String.Empty, True)
		End If
	End Sub

	''' <summary>
	''' Unknown action keys fall through and nothing happens.
	''' </summary>
	Protected Overrides Sub DoAction_ProcessActionGroup(ByVal actionSet As UniqueActionSet)
		Select Case actionSet.ListActionKey
			Case "Organization.LIST.ExportPDF"
				ExportOrgChartPDF()
			Case "Organization.LIST.All"
				DoOrgChart()
			Case "Organization.UPDATE.MoveBegin"
				DoMoveOrgChart()
		End Select

	End Sub

	''' <summary>
	''' Returns the GUID of the first selected data row, skipping non-data rows. It returns
	''' Guid.Empty when nothing qualifies.
	''' </summary>
	Private Function GetSelectedOrgGuidIfAny() As Guid
		If SelectedRowsInGrid > 0 Then
			Dim en As Infragistics.Win.UltraWinGrid.RowEnumerator = Me.grdPickList.UltraGrid.Selected.Rows.GetEnumerator
			With en
				Do While .MoveNext
					Dim uRow As Infragistics.Win.UltraWinGrid.UltraGridRow
					uRow = .Current
					If uRow.IsDataRow Then
						Return SelectedGuidInRow(uRow)
					End If
				Loop
			End With
		End If
		Return Guid.Empty
	End Function

	Private Sub ExportOrgChartPDF()
		Dim ms As New Unique.Utilities.ModelState("Organization.LIST.ExportPDF")

		' Guid.Empty is passed when no organization is selected.
		ms.HashTable("GUID") = GetSelectedOrgGuidIfAny()
		ms.HashTable("OrganizationManager_ExportDirectory") = True
		' If the transfer reports failure, the method returns before reading any results from the
		' hash table.
		If Not WinController.TransferControl(ms, Me.FindForm(), True) Then
			Exit Sub
		End If

		Dim strFilePath As String = ms.HashTable("BillExecution_PDFFileName").ToString()
		Dim fileBytes() As Byte = CType(ms.HashTable("BillExecution_PDFBytes"), Byte())

		FileAttachmentControl.OpenFileAttachment(strFilePath, fileBytes, Me.FindForm())

	End Sub

	Private Sub DoMoveOrgChart()

		' The move form is shown modeless, so this menu stays usable.
		Dim frmmain As New FrmMoveOrganization
		frmmain.Show()
	End Sub
	Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
		Return New FrmBasicOrganizationMain(AddressOf CallBack, AddressOf ExecuteDeleteRecord)
	End Function

	''' <summary>
	''' Groups the Organization actions with related account actions and the call-record list key
	''' for security setup.
	''' </summary>
	Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
		Dim actionGroup As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.Organization)
		actionGroup.AddActionClass(New Unique.CAIRS.Common.Actions.OrganizationAccountAssoc(), "Related Accounts")
		actionGroup.AddActionItemKey(New Unique.CAIRS.Common.Actions.ActiveCalls(), "Call Records", Unique.DTO.Table.ActionSecurity.ActionTypes.ListKey, Unique.DTO.Table.ActionSecurity.ActionInterfaceTypes.Basic_Actions)
		Return actionGroup
	End Function

	''' <summary>
	''' The data is fetched asynchronously, and OrgChart_CallBack builds and shows the chart when it
	''' returns.
	''' </summary>
	Public Sub DoOrgChart()
		Dim modelLoad As New Unique.Utilities.ModelState("Organization.LIST.All")
		WinController.TransferControlAsync(modelLoad, AddressOf OrgChart_CallBack)
	End Sub

	Private Sub OrgChart_CallBack(ByVal sender As Object, ByVal modelLoad As Unique.Utilities.ModelState)
		OrgChartBuildDict(modelLoad)
		Dim sb As New StringBuilder
		' Guid.Empty is the key under which top-level organizations are grouped, so the tree
		' starts there.
		BuildULTree(Guid.Empty, sb)
		ShowOrgChart(sb.ToString)
	End Sub

	''' <summary>
	''' Both dictionaries are replaced on every chart build and read by BuildULTree.
	''' </summary>
	Dim dictOrg As Dictionary(Of Guid, Unique.DTO.Table.OrgData.DTOBasic)
	Dim dictOrg_Children As Dictionary(Of Guid, List(Of DTOBasic))
	''' <summary>
	''' The first pass indexes by GUID, and Dictionary.Add throws on a duplicate GUID. The second
	''' pass groups by parent, with a missing parent stored under Guid.Empty. For example, A with no
	''' parent and B under A give children(Empty) = [A] and children(A) = [B].
	''' </summary>
	Private Sub OrgChartBuildDict(ByVal modelLoad As Unique.Utilities.ModelState)
		dictOrg = New Dictionary(Of Guid, Unique.DTO.Table.OrgData.DTOBasic)
		dictOrg_Children = New Dictionary(Of Guid, List(Of DTOBasic))

		Dim ms As DataSet = modelLoad.GetValueFromHash(Of DataSet)("DataSet")
		Dim transfer As New TransferFromDataSet(Of DTOBasic)
		Dim lstDtos As List(Of DTOBasic) = transfer.TransferFromDataSet(ms)
		For Each dao As DTOBasic In lstDtos
			dictOrg.Add(dao.GUID, dao)
		Next

		For Each dao As DTOBasic In lstDtos
			Dim woRefList As List(Of DTOBasic)
			Dim parentGuid As Guid
			If dao.ParentGUID.HasValue Then
				parentGuid = dao.ParentGUID.Value
			Else
				parentGuid = Guid.Empty
			End If
			If Not dictOrg_Children.TryGetValue(parentGuid, woRefList) Then
				woRefList = New List(Of DTOBasic)
				dictOrg_Children.Add(parentGuid, woRefList)
			End If
			woRefList.Add(dao)
		Next
	End Sub

	''' <summary>
	''' Recursive and depth-first. A GUID with no entry in the children map emits nothing, so leaves
	''' produce no empty list. Only the outermost list gets class 'tree'. Siblings are sorted by
	''' name, and names are HTML-encoded before insertion.
	''' </summary>
	Private Sub BuildULTree(ByVal p_guid As Guid, ByRef content As StringBuilder, Optional ByVal orgLevel As Integer = 1)
		Dim listOfChildren As List(Of DTOBasic)
		Dim padding As Integer
		If dictOrg_Children.TryGetValue(p_guid, listOfChildren) Then
			padding = orgLevel * 10
			If p_guid = Guid.Empty Then
				content.Append("<ul class='tree'>")
			Else
				content.Append("<ul>")
			End If

			For Each dao In (From d In listOfChildren Order By d.OrganizationName)
				content.AppendLine("<li>")
				content.AppendLine("<div class='orgcontainer'>")
				content.AppendLine("<div class='orgnamecontainer'>")
				content.AppendLine("<span class='orgline'></span>")
				content.AppendLine("<span class='orgname'>")
				content.AppendLine(System.Net.WebUtility.HtmlEncode(dao.OrganizationName))
				content.AppendLine("</span>")
				content.AppendLine("</div>")
				content.AppendLine("<div class='childorg'>")
				' Each child's subtree is nested inside its parent's childorg div, so the HTML
				' nesting mirrors the hierarchy.
				BuildULTree(dao.GUID, content, orgLevel + 1)
				content.AppendLine("</div>")
				content.AppendLine("</div>")
				content.AppendLine("</li>")
			Next

			content.AppendLine("</ul>")
		End If
	End Sub

	Private Sub ShowOrgChart(ByVal content As String)
		Dim style As XElement = New XElement("Style", "
                               body {
                                  background:white;
                                  font:normal normal 13px/1.4 Segoe,""Segoe UI"",Calibri,Helmet,FreeSans,Sans-Serif;
                                  padding:50px;
                                }
                                ul{ 
                                    list-style:none;                                      
                                    border-left: 1px solid;
                                }
                                .orgname {
                                    border: 1px solid black; 
                                    padding-left: 5px;
                                    padding-right: 5px;
                                }
                                .orgline {
                                    border-bottom: 1px solid black;
                                    width: 20px;
                                    height: 1px;
                                }
                                li{
                                    padding-top: 5px;
                                    padding-bottom: 5px;
                                }
                           ")
		' The page template holds the {0} and {1} placeholders, which are filled only after
		' ToString. This way XElement never escapes the generated markup.
		Dim page As New XElement("HTML", New XElement("HEAD", "
                                           {0}
                                       "), New XElement("BODY", "                                         
                                           {1}
                                     "))

		' Only the page text is parsed as a format string. The CSS, with its braces, is passed in
		' as an argument, so those braces are not read as placeholders.
		Dim htmlText = String.Format(page.ToString, style.ToString, content)

		DisplayMessage.ShowHTML("Organization Chart", htmlText, 400, 600, Nothing, FormWindowState.Maximized, False)

	End Sub
End Class
