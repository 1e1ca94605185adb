' Walks the application menu tree and turns each menu item, each action of its form and each of
' its views into a Solr record, storing the list for indexing. DoAddMenuIndexing turns off message
' display, runs the recursive walk from the root submenu, stores the result in the ModelState
' under "SolrRecords", and then turns display back on. Each record holds a new random GUID, a
' title, the " > "-joined path, the description, a category name and a JSON tag.
' SearchClientHelper later decodes that tag to reopen the menu, action or view. Forms are created
' with one shared GroupNavControl only to read their actions and views.
Imports Microsoft.ExceptionMessageBox
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.GlobalSearch
Imports Unique.Utilities
Imports Unique.Utilities.GlobalSearch
Imports Unique.Utilities.Menu
Imports Unique.Utilities.Solr

Namespace GlobalSearch
Public Class SearchUtility
    Const VIEWS_PATH_PREFIX As String = "Views"
    Const ACTIONS_PATH_PREFIX As String = "Actions"
    Const PATH_SEPARATOR As String = " > "

    ''' <summary>
    ''' Stores the record GUID under the "SolrDeltaImportRecordGuid" key of the ModelState
    ''' hashtable, replacing any earlier value.
    ''' </summary>
    Public Shared Sub SetSolrDeltaImportRecordGuid(ms As ModelState, recordGuid As Object)
        ms.HashTable.Item("SolrDeltaImportRecordGuid") = recordGuid
    End Sub
    ''' <summary>
    ''' Shared by every form instance created during one indexing pass.
    ''' </summary>
    Private grpNav As New GroupNavControl

    Public Sub DoAddMenuIndexing(modelAction As ModelState)
        ' Forms are instantiated during the walk, so messages they might raise are suppressed
        ' until the list is built.
        SuppressMessages(True)

        modelAction.HashTable("SolrRecords") = GetMenuActionViewList()
        SuppressMessages(False)
    End Sub

    Public Function GetMenuActionViewList() As List(Of SolrRecord)
        Dim solrRec As List(Of SolrRecord) = New List(Of SolrRecord)
        DoAddMenuItem(Main.Menu.Menu.RootMenu.SubMenu, solrRec, "Cairs.Net")
        Return solrRec
    End Function

    ''' <summary>
    ''' Recursion stops at an empty or Nothing submenu. Each child level's path gains " &gt; " plus
    ''' the parent name, for example "Cairs.Net &gt; Admin".
    ''' </summary>
    Private Sub DoAddMenuItem(subMnu As Unique.Utilities.Menu.MenuGroup, solrRecs As List(Of SolrRecord), Optional path As String = "Cairs.Net")
        If subMnu Is Nothing OrElse subMnu.Count = 0 Then
            Return
        End If

        For index = 0 To subMnu.Count - 1
            Dim mnu As Unique.Utilities.Menu.MenuItem = subMnu(index)

            ' A new GUID per record means the IDs change on every indexing run.
            AddSolrRecord(solrRecs, Guid.NewGuid.ToString(), mnu.Name, mnu.Description, GetConcatenatedPath(True, path, mnu.Name), Newtonsoft.Json.JsonConvert.SerializeObject(New MenuSearchTagObject() With {.MenuKey = mnu.Key}), SearchCategoryDefinition.CategoryKey.Menu)
            ' Receives the parent path; the menu name is appended inside when action and view
            ' paths are built.
            AddActionsAndViews(mnu, solrRecs, path)

            DoAddMenuItem(mnu.SubMenu, solrRecs, path & PATH_SEPARATOR & mnu.Name)
        Next
    End Sub

    ''' <summary>
    ''' Skips Nothing or empty values, so missing descriptions add no field. "&amp;amp;" becomes
    ''' "and", for example "Sites &amp;amp; Buildings" becomes "Sites and Buildings".
    ''' </summary>
    Private Sub AddSolrRecordField(ByRef rec As SolrRecord, p_name As String, p_val As String)
        If Not String.IsNullOrEmpty(p_val) Then
            p_val = p_val.Replace("&amp;", "and")
            rec.Fields.Add(New SolrRecordField() With {.Name = p_name, .Value = p_val})
        End If
    End Sub

    ''' <summary>
    ''' Menu items without a FormType only act as groups and get no action or view records. Any
    ''' failure while creating or reading the form is printed to the debug output, and the walk
    ''' continues with the next item.
    ''' </summary>
    Private Sub AddActionsAndViews(mnu As MenuItem, ByRef solrRecs As List(Of SolrRecord), path As String)
        Try
            If mnu.FormType Is Nothing Then
                Return
            End If

            Dim form = New FormClassAndInstance(mnu)
            Dim frmInstance As CAIRSMenuForm = form.CreateInstance(grpNav)

            AddMenuFormActions(frmInstance, mnu, solrRecs, path)
            AddMenuFormViews(frmInstance, mnu, solrRecs, path)
        Catch ex As Exception
            Debug.Print("Failed to index " & path & " : " & mnu.Name)
        End Try
    End Sub

    ''' <summary>
    ''' A failing SetDefaultActions is tolerated, and whatever MenuActions then holds is indexed.
    ''' </summary>
    Private Sub AddMenuFormActions(frm As CAIRSMenuForm, mnu As MenuItem, ByRef solrRecs As List(Of SolrRecord), path As String)
        Try
            frm.SetDefaultActions()
        Catch ex As Exception
            Debug.Print("Failed to set default action:" & path & " : " & mnu.Name)
        End Try


        If frm.MenuActions IsNot Nothing AndAlso frm.MenuActions.Count > 0 Then
            For Each ac In frm.MenuActions
                Dim actionItem As ActionItem = ac.Value
                ' The form's Delete action is never indexed. When the settings define no Delete
                ' item, every action is indexed.
                If frm.Settings.ActionItems.Delete Is Nothing OrElse actionItem.ActionKey <> frm.Settings.ActionItems.Delete.Key Then
                    AddSolrRecord(solrRecs, Guid.NewGuid.ToString(), actionItem.Text, mnu.Description, GetConcatenatedPath(True, path, mnu.Name, ACTIONS_PATH_PREFIX, actionItem.Text), Newtonsoft.Json.JsonConvert.SerializeObject(New MenuActionSearchTagObject() With {.MenuKey = mnu.Key, .ActionKey = actionItem.ActionKey}), SearchCategoryDefinition.CategoryKey.Action)
                End If
            Next
        ElseIf TypeOf frm Is CAIRSActionBaseMenu Then
            Dim actionEqService As List(Of CAIRSActionBaseMenu.ActionHelper) = DirectCast(frm, CAIRSActionBaseMenu).ActionHelperList
            If actionEqService IsNot Nothing AndAlso actionEqService.Count > 0 Then
                For Each action In actionEqService
                    AddSolrRecord(solrRecs, Guid.NewGuid.ToString(), action.Name, action.Description, GetConcatenatedPath(True, path, mnu.Name, action.Name), Newtonsoft.Json.JsonConvert.SerializeObject(New MenuActionSearchTagObject() With {.MenuKey = mnu.Key, .ActionKey = action.ActionItem.Key}), SearchCategoryDefinition.CategoryKey.Action)
                Next
            End If
        Else
            Debug.Print("No actions indexed for " & path & " " & mnu.Name)
        End If
    End Sub

    ''' <summary>
    ''' Errors from DoInvokeSetViews are ignored, and the form's Views dictionary is used when it
    ''' has entries.
    ''' </summary>
    Private Sub AddMenuFormViews(frm As CAIRSMenuForm, mnu As MenuItem, ByRef solrRecs As List(Of SolrRecord), path As String)
        Try
            frm.DoInvokeSetViews()
        Catch ex As Exception
        End Try

        If frm.Views IsNot Nothing AndAlso frm.Views.Count > 0 Then
            For Each view In frm.Views
                AddViewSolrRecord(view.Key, view.Value, mnu, solrRecs, path)
            Next
        ElseIf frm.Settings IsNot Nothing Then
            For Each viewName In frm.Settings.ViewList
                AddViewSolrRecord(viewName, GetNormalizedViewName(viewName), mnu, solrRecs, path)
            Next
        Else
            Debug.Print("No views indexed for " & path & " " & mnu.Name)
        End If
    End Sub

    ''' <summary>
    ''' The title joins menu and view name without a trailing period, for example "Sites &gt;
    ''' Active", while the path ends with one.
    ''' </summary>
    Private Sub AddViewSolrRecord(ByVal key As String, ByVal viewName As String, mnu As MenuItem, ByRef solrRecs As List(Of SolrRecord), path As String)
        AddSolrRecord(solrRecs, Guid.NewGuid.ToString(), GetConcatenatedPath(False, mnu.Name, viewName), mnu.Description, GetConcatenatedPath(True, path, mnu.Name, VIEWS_PATH_PREFIX, viewName), Newtonsoft.Json.JsonConvert.SerializeObject(New MenuViewSearchTagObject() With {.MenuKey = mnu.Key, .ViewKey = key}), SearchCategoryDefinition.CategoryKey.View)
    End Sub

    Private Sub AddSolrRecord(ByRef solrRecs As List(Of SolrRecord), guid As String, title As String, description As String, path As String, tagJson As String, category As SearchCategoryDefinition.CategoryKey)

        Dim solrRecord As New SolrRecord

        AddSolrRecordField(solrRecord, SolrConstants.Fn(SolrConstants.Fields.Guid), guid)
        AddSolrRecordField(solrRecord, SolrConstants.Fn(SolrConstants.Fields.PrimarySearch), title)
        AddSolrRecordField(solrRecord, SolrConstants.Fn(SolrConstants.Fields.SecondarySearch), path)
        ' Path and description are both added under the SecondarySearch field name, so both are
        ' searchable through that field.
        AddSolrRecordField(solrRecord, SolrConstants.Fn(SolrConstants.Fields.SecondarySearch), description)
        AddSolrRecordField(solrRecord, SolrConstants.Fn(SolrConstants.Fields.SolrCategory), SearchCategoryDefinition.FnCategoryKey(category))
        solrRecord.TagJson = tagJson

        solrRecs.Add(solrRecord)
    End Sub

    ''' <summary>
    ''' Joins the parts with " &gt; ", placing the separator before each part that is not the same
    ''' string object as the first. Example: (True, "Cairs.Net", "Site", "Views", "All") gives
    ''' "Cairs.Net &gt; Site &gt; Views &gt; All.".
    ''' </summary>
    Private Function GetConcatenatedPath(p_isAddPeriodAtTheEnd As Boolean, ParamArray strPaths() As String) As String
        Dim sb As New System.Text.StringBuilder

        For Each strPath In strPaths
            If strPath IsNot strPaths(0) Then sb.Append(PATH_SEPARATOR)
            sb.Append(strPath)
        Next

        If p_isAddPeriodAtTheEnd Then sb.Append(".")

        Return sb.ToString()
    End Function


    ''' <summary>
    ''' Replace removes every "GUID" occurrence, not only the trailing one, once the name ends with
    ''' it: "SiteGUID" becomes "Site" before display formatting.
    ''' </summary>
    Private Function GetNormalizedViewName(ByVal key As String) As String
        If key.EndsWith("GUID") Then
            key = key.Replace("GUID", "")
        End If
        Return StringManip.FormatVariableNameForDisplay(key)
    End Function

    Private Sub SuppressMessages(p_isSuppressMessages As Boolean)
        ' In debug mode the message setting is left unchanged, so messages stay visible while
        ' indexing.
        If Not Main.DebugMode Then
            DisplayMessage.SuppressMessages = p_isSuppressMessages
        End If
    End Sub
End Class
End Namespace
