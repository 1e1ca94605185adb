' A dialog that loads the organizations into two drop-down lists, keeps each one's parent in
' m_parentOf, and sends a move request for the chosen pair. The Load handler calls
' LoadOrganizations before the form is shown and closes the form if that fails. After each
' successful move, LoadOrganizations runs again so both lists and the parent map match the new
' chart. btnMove_Click reads the parent map twice: IsSelfOrDescendant walks it upward to refuse a
' move beneath the organization itself, and a direct lookup skips a move to the current parent.
Imports Unique.Utilities

''' <summary>
''' Moves an organization, with everything below it, under another parent organization (or to the
''' top of the chart): the organizations menu's "Move Orgs (BETA)". The organizations come from
''' Organization.LIST; the move is Organization.UPDATE.Move with the organization under "GUID" and
''' its new parent under "NewParentGUID" (Guid.Empty: no parent). An organization cannot be moved
''' under itself or under one of its own descendants.
''' </summary>
Public Class FrmMoveOrganization
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Caption of the new-parent list's extra first entry; its key, Guid.Empty, sends the
    ''' organization to the top.
    ''' </summary>
    Private Const TopLevelCaption As String = "(top of the organization chart)"

    ''' <summary>
    ''' DropDownList style limits the user to listed entries, so SelectedItem is either Nothing or
    ''' an OrgItem.
    ''' </summary>
    Private ReadOnly cboOrganization As New ComboBox With {.Name = "cboOrganization", .DropDownStyle = ComboBoxStyle.DropDownList, .Left = 130, .Top = 12, .Width = 300}
    Private ReadOnly cboNewParent As New ComboBox With {.Name = "cboNewParent", .DropDownStyle = ComboBoxStyle.DropDownList, .Left = 130, .Top = 40, .Width = 300}
    Private WithEvents btnMove As New Button With {.Name = "btnMove", .Text = "&Move", .Left = 274, .Top = 76, .Width = 75}
    Private WithEvents btnClose As New Button With {.Name = "btnClose", .Text = "&Close", .Left = 355, .Top = 76, .Width = 75}

    ''' <summary>The parent of each organization (Guid.Empty: none), for the descendant check.</summary>
    Private ReadOnly m_parentOf As New Dictionary(Of Guid, Guid)

    ''' <summary>
    ''' The combo boxes display ToString, so Name is what the user sees; OrgGuid is what a move
    ''' sends.
    ''' </summary>
    Private Class OrgItem
        Public OrgGuid As Guid
        Public Name As String
        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    Public Sub New()
        MyBase.New()
        Me.Text = "Move Organization"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New Size(444, 110)
        Me.Controls.Add(New Label With {.Text = "Organization:", .Left = 12, .Top = 15, .AutoSize = True})
        Me.Controls.Add(New Label With {.Text = "Move under:", .Left = 12, .Top = 43, .AutoSize = True})
        Me.Controls.AddRange(New Control() {cboOrganization, cboNewParent, btnMove, btnClose})
        Me.CancelButton = btnClose
    End Sub

    Private Sub FrmMoveOrganization_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not LoadOrganizations() Then Me.Close()
    End Sub

    ''' <summary>Fills both lists from Organization.LIST; False when the list could not be loaded.</summary>
    Private Function LoadOrganizations() As Boolean
        ' Clearing both lists and the map first lets this method reload after a move without
        ' duplicating entries.
        cboOrganization.Items.Clear()
        cboNewParent.Items.Clear()
        m_parentOf.Clear()

        Dim listModel As New ModelState(Unique.CAIRS.Common.Actions.Organization.List)
        If Not WinController.TransferControl(listModel, Me, True) Then Return False
        Dim ds As DataSet = TryCast(listModel.HashTable("DataSet"), DataSet)
        If ds Is Nothing OrElse ds.Tables.Count = 0 Then Return False
        Dim table As DataTable = ds.Tables(0)

        ' FirstColumn returns the first of the given names the table has. For example, a table
        ' with OrganizationGUID but no GUID column yields "OrganizationGUID" as the key column.
        Dim keyColumn As String = FirstColumn(table, "GUID", Unique.CAIRS.Common.Schema.OrgData.Fields.OrganizationGUID.ToString())
        Dim nameColumn As String = FirstColumn(table, Unique.CAIRS.Common.Schema.OrgData.Fields.OrganizationName.ToString(), Unique.CAIRS.Common.Schema.OrgData.Fields.Name.ToString())
        ' A missing parent column is tolerated; every organization then counts as having no
        ' parent.
        Dim parentColumn As String = FirstColumn(table, Unique.CAIRS.Common.Schema.OrgData.Fields.ParentOrganizationGUID.ToString(), Unique.CAIRS.Common.Schema.OrgData.Fields.ParentGUID.ToString())
        If keyColumn Is Nothing OrElse nameColumn Is Nothing Then
            DisplayMessage.Show("The organization list holds no organization key or name.")
            Return False
        End If

        Dim items As New List(Of OrgItem)
        For Each row As DataRow In table.Rows
            Dim orgGuid As Guid = GuidHelper.ObjectToGuid(row(keyColumn))
            ' Rows without a readable key are skipped, so they appear in neither list nor the
            ' parent map.
            If orgGuid = Guid.Empty Then Continue For
            items.Add(New OrgItem With {.OrgGuid = orgGuid, .Name = StringManip.ObjectToCStr(row(nameColumn))})
            ' Assigning through the indexer means a repeated key overwrites the earlier parent
            ' instead of throwing.
            m_parentOf(orgGuid) = If(parentColumn Is Nothing, Guid.Empty, GuidHelper.ObjectToGuid(row(parentColumn)))
        Next
        items.Sort(Function(a, b) String.Compare(a.Name, b.Name, StringComparison.CurrentCultureIgnoreCase))

        cboOrganization.Items.AddRange(items.ToArray())
        ' The top-level entry is added before the sorted items so it stays first in the new-parent
        ' list.
        cboNewParent.Items.Add(New OrgItem With {.OrgGuid = Guid.Empty, .Name = TopLevelCaption})
        cboNewParent.Items.AddRange(items.ToArray())
        Return True
    End Function

    Private Shared Function FirstColumn(ByVal table As DataTable, ByVal ParamArray names() As String) As String
        For Each name As String In names
            If table.Columns.Contains(name) Then Return name
        Next
        Return Nothing
    End Function

    ''' <summary>True when candidate is orgGuid itself or lies below it.</summary>
    Private Function IsSelfOrDescendant(ByVal candidate As Guid, ByVal orgGuid As Guid) As Boolean
        ' Walks up the parent chain from candidate; reaching orgGuid means candidate is the
        ' organization or lies below it. With A parent of B and B parent of C, moving A under C
        ' visits C, then B, then A, and returns True. Guid.Empty as candidate (the top-level
        ' entry) skips the loop and returns False.
        Dim current As Guid = candidate
        Dim visited As New HashSet(Of Guid)
        ' visited.Add returns False on a repeat, so a cycle in the parent data ends the walk
        ' instead of looping forever.
        While current <> Guid.Empty AndAlso visited.Add(current)
            If current = orgGuid Then Return True
            ' TryGetValue writes the parent into current. An unknown GUID ends the walk with
            ' False.
            If Not m_parentOf.TryGetValue(current, current) Then Exit While
        End While
        Return False
    End Function

    Private Sub btnMove_Click(sender As Object, e As EventArgs) Handles btnMove.Click
        Dim org As OrgItem = TryCast(cboOrganization.SelectedItem, OrgItem)
        Dim newParent As OrgItem = TryCast(cboNewParent.SelectedItem, OrgItem)
        If org Is Nothing OrElse newParent Is Nothing Then
            DisplayMessage.Show("Please select the organization to move and where to move it.")
            Exit Sub
        End If
        If IsSelfOrDescendant(newParent.OrgGuid, org.OrgGuid) Then
            DisplayMessage.Show("An organization cannot be moved under itself or under one of its own sub-organizations.")
            Exit Sub
        End If
        Dim currentParent As Guid = Guid.Empty
        m_parentOf.TryGetValue(org.OrgGuid, currentParent)
        ' A move to the current parent, including top-level to top-level, is refused before any
        ' request is sent.
        If currentParent = newParent.OrgGuid Then
            DisplayMessage.Show("The organization is already there.")
            Exit Sub
        End If
        If DisplayMessage.Show("Move " & org.Name & " and all of its sub-organizations under " & newParent.Name & "?", "Move Organization", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub

        Dim moveModel As New ModelState(Unique.CAIRS.Common.Actions.Organization.Move)
        moveModel.HashTable("GUID") = org.OrgGuid
        moveModel.HashTable("NewParentGUID") = newParent.OrgGuid
        ' The lists are reloaded only when the move succeeds; otherwise the dialog keeps its
        ' current lists.
        If WinController.TransferControl(moveModel, Me, True) Then
            DisplayMessage.Show(org.Name & " was moved.")
            LoadOrganizations()
        End If
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
