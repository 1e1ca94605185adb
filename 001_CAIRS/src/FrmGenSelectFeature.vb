Imports System.Windows.Forms
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common.Schema
Imports View = Unique.CAIRS.Common.Schema.View

''' <summary>
''' Chooses the switch features of a set button: lists the features of the switch (those of the
''' category, plus the ones the button has, is getting or lost), checks the ones the button has,
''' and after the choice gives the features added and deleted, their switch codes (with UseWopr,
''' compiled from the junior scripts through FrmJuniorScriptPrompts) and the features now pending
''' on the button. Used unshown too: LoadNewFeatures then LoadAddedAndDeletedFeatures(True).
''' </summary>
Public Class FrmGenSelectFeature
    Inherits Form

    Friend WithEvents FeatureSelector1 As FeatureSelector
    Private WithEvents btnOK As Button
    Private WithEvents btnCancel As Button

    Private ReadOnly m_deviceTypeGuid As Guid
    Private ReadOnly m_useWopr As Boolean
    Private ReadOnly m_category As Unique.DTO.Table.SwitchFeatureCode.FeatureCategory
    Private ReadOnly m_switchType As Unique.DTO.Table.Switch.SwitchType
    Private ReadOnly m_existingFeatureCodes As List(Of Guid)
    Private ReadOnly m_newFeatures As List(Of Guid)
    Private ReadOnly m_deletedFeatureCodes As List(Of Guid)
    Private ReadOnly m_btnFeature As Boolean
    Private ReadOnly m_confSet As ConfiguredSetDevice
    Private ReadOnly m_btnNumber As Integer
    Private ReadOnly m_btnType As Unique.DTO.Table.SetTypeButton.ButtonType

    Private m_addedFeatures As DataTable
    Private m_deletedFeatures As DataTable
    Private m_addFeatureCode As String = String.Empty
    Private m_deleteFeatureCode As String = String.Empty

    ''' <param name="deviceTypeGuid">The set type (or set) the features are chosen for; kept as DeviceTypeGuid.</param>
    ''' <param name="existingFeatureCodes">Feature code GUIDs the button has (Nothing: none).</param>
    ''' <param name="newFeatures">Feature code GUIDs to add (checked by LoadNewFeatures; Nothing: none).</param>
    ''' <param name="deletedFeatureCodes">Feature code GUIDs already taken off the button (Nothing: none).</param>
    ''' <param name="btnFeature">The button is a feature button (it goes when its last feature goes).</param>
    ''' <param name="confSet">The set; Nothing lists by switch type and compiles no codes.</param>
    ''' <param name="filter">When given, only these feature rows (by GUID) are listed.</param>
    Public Sub New(ByVal deviceTypeGuid As Guid, ByVal useWopr As Boolean, ByVal category As Unique.DTO.Table.SwitchFeatureCode.FeatureCategory, ByVal switchType As Unique.DTO.Table.Switch.SwitchType,
                   ByVal existingFeatureCodes As List(Of Guid), ByVal newFeatures As List(Of Guid), ByVal deletedFeatureCodes As List(Of Guid), ByVal btnFeature As Boolean,
                   ByVal confSet As ConfiguredSetDevice, ByVal btnNumber As Integer, ByVal btnType As Unique.DTO.Table.SetTypeButton.ButtonType, Optional ByVal filter As DataRow() = Nothing)
        m_deviceTypeGuid = deviceTypeGuid
        m_useWopr = useWopr
        m_category = category
        m_switchType = switchType
        m_existingFeatureCodes = If(existingFeatureCodes, New List(Of Guid))
        m_newFeatures = If(newFeatures, New List(Of Guid))
        m_deletedFeatureCodes = If(deletedFeatureCodes, New List(Of Guid))
        m_btnFeature = btnFeature
        m_confSet = confSet
        m_btnNumber = btnNumber
        m_btnType = btnType

        InitializeComponent()

        FeatureSelector1.LoadFeatures(LoadFeatureList(filter))
        For Each code As Guid In m_existingFeatureCodes
            If Not m_deletedFeatureCodes.Contains(code) Then FeatureSelector1.SetSelected(code, True)
        Next
    End Sub

    Private Sub InitializeComponent()
        FeatureSelector1 = New FeatureSelector With {.Dock = DockStyle.Fill}
        btnOK = New Button With {.Text = "&OK", .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
        btnCancel = New Button With {.Text = "&Cancel", .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right, .DialogResult = DialogResult.Cancel}
        Dim buttons As New Panel With {.Dock = DockStyle.Bottom, .Height = 36}
        btnCancel.Location = New Drawing.Point(buttons.Width - btnCancel.Width - 8, 6)
        btnOK.Location = New Drawing.Point(btnCancel.Left - btnOK.Width - 8, 6)
        buttons.Controls.Add(btnOK)
        buttons.Controls.Add(btnCancel)
        Controls.Add(FeatureSelector1)
        Controls.Add(buttons)
        AcceptButton = btnOK
        CancelButton = btnCancel
        Text = "Select Features"
        Size = New Drawing.Size(640, 480)
        ShowInTaskbar = False
    End Sub

#Region "Results"

    ''' <summary>The set type (or set) given to the constructor.</summary>
    Public ReadOnly Property DeviceTypeGuid As Guid
        Get
            Return m_deviceTypeGuid
        End Get
    End Property

    ''' <summary>Features checked that the button did not have (Nothing before LoadAddedAndDeletedFeatures).</summary>
    Public ReadOnly Property AddedFeatures As DataTable
        Get
            Return m_addedFeatures
        End Get
    End Property

    ''' <summary>Features the button had that are no longer checked (Nothing before LoadAddedAndDeletedFeatures).</summary>
    Public ReadOnly Property DeletedFeatures As DataTable
        Get
            Return m_deletedFeatures
        End Get
    End Property

    ''' <summary>Some feature was added or deleted.</summary>
    Public ReadOnly Property ChangedFeatures As Boolean
        Get
            Return (m_addedFeatures IsNot Nothing AndAlso m_addedFeatures.Rows.Count > 0) OrElse (m_deletedFeatures IsNot Nothing AndAlso m_deletedFeatures.Rows.Count > 0)
        End Get
    End Property

    ''' <summary>The added and deleted features (tables "Added" and "Deleted"); Nothing when nothing changed.</summary>
    Public ReadOnly Property Changes As DataSet
        Get
            If Not ChangedFeatures Then Return Nothing
            Dim ds As New DataSet
            Dim added As DataTable = m_addedFeatures.Copy()
            added.TableName = "Added"
            Dim deleted As DataTable = m_deletedFeatures.Copy()
            deleted.TableName = "Deleted"
            ds.Tables.Add(added)
            ds.Tables.Add(deleted)
            Return ds
        End Get
    End Property

    ''' <summary>A feature button is left with no feature, so the button itself goes.</summary>
    Public ReadOnly Property FeatureButtonDeleted As Boolean
        Get
            Return m_btnFeature AndAlso m_addedFeatures IsNot Nothing AndAlso FeatureSelector1.SelectedRows().Count = 0
        End Get
    End Property

    ''' <summary>The switch code that adds the added features (empty without UseWopr or a set).</summary>
    Public ReadOnly Property AddFeatureCode As String
        Get
            Return m_addFeatureCode
        End Get
    End Property

    ''' <summary>The switch code that removes the deleted features (empty without UseWopr or a set).</summary>
    Public ReadOnly Property DeleteFeatureCode As String
        Get
            Return m_deleteFeatureCode
        End Get
    End Property

    ''' <summary>The feature code GUIDs added to the button and not saved yet.</summary>
    Public Function TempSetFeatures() As List(Of Guid)
        Dim pending As New List(Of Guid)
        If m_addedFeatures Is Nothing Then Return pending
        For Each row As DataRow In m_addedFeatures.Rows
            pending.Add(GuidHelper.ObjectToGuid(row("GUID")))
        Next
        Return pending
    End Function

#End Region

#Region "Working out the changes"

    ''' <summary>Checks the features the button is getting (newFeatures of the constructor).</summary>
    Public Sub LoadNewFeatures()
        For Each code As Guid In m_newFeatures
            FeatureSelector1.SetSelected(code, True)
        Next
    End Sub

    ''' <summary>
    ''' Compares the checked features with the button's: fills AddedFeatures and DeletedFeatures and,
    ''' with UseWopr and a set, the add and delete codes. With suppressPrompts the scripts' prompts
    ''' are not asked: their default values are used.
    ''' </summary>
    Public Sub LoadAddedAndDeletedFeatures(ByVal suppressPrompts As Boolean)
        Dim table As DataTable = FeatureSelector1.GridTable
        m_addedFeatures = table.Clone()
        m_deletedFeatures = table.Clone()
        Dim selected As List(Of DataRow) = FeatureSelector1.SelectedRows()
        For Each row As DataRow In table.Rows
            If row.RowState = DataRowState.Deleted Then Continue For
            Dim code As Guid = GuidHelper.ObjectToGuid(row("GUID"))
            Dim hasIt As Boolean = m_existingFeatureCodes.Contains(code) AndAlso Not m_deletedFeatureCodes.Contains(code)
            If selected.Contains(row) AndAlso Not hasIt Then
                m_addedFeatures.ImportRow(row)
            ElseIf Not selected.Contains(row) AndAlso hasIt Then
                m_deletedFeatures.ImportRow(row)
            End If
        Next

        m_addFeatureCode = String.Empty
        m_deleteFeatureCode = String.Empty
        If m_useWopr AndAlso m_confSet IsNot Nothing Then
            m_addFeatureCode = CompileCode(m_addedFeatures, False, suppressPrompts)
            m_deleteFeatureCode = CompileCode(m_deletedFeatures, True, suppressPrompts)
        End If
    End Sub

    ''' <summary>The compiled junior scripts of the features; prompts are asked unless suppressed.</summary>
    Private Function CompileCode(ByVal features As DataTable, ByVal delete As Boolean, ByVal suppressPrompts As Boolean) As String
        If features.Rows.Count = 0 Then Return String.Empty
        Using prompts As New FrmJuniorScriptPrompts(features.Copy(), delete, m_confSet, m_btnNumber, m_btnType)
            prompts.LoadForm()
            If Not suppressPrompts AndAlso prompts.HasFields AndAlso Not prompts.CheckIfComplete() Then
                If prompts.ShowDialog(Me) <> DialogResult.OK Then Return String.Empty
            End If
            Return prompts.GetFeatureString(False, 0)
        End Using
    End Function

    ''' <summary>
    ''' The features of the set's switch (by switch type when there is no set), kept when they are of
    ''' the category or the button has, gets or lost them; only the filter rows when a filter is given.
    ''' </summary>
    Private Function LoadFeatureList(ByVal filter As DataRow()) As DataTable
        Dim items As New List(Of Search.Item)
        If m_confSet IsNot Nothing Then
            items.Add(New Search.Item(View.SwitchFeaturesDetailed.Fields.SwitchGuid.ToString, "=", m_confSet.GetDeviceValue(Of Guid)(View.ConfiguredSetDevice.Fields.SwitchGUID, DataRowVersion.Current), DbType.Guid, "", SimpleSqlFunctionType.None))
        Else
            items.Add(New Search.Item(View.SwitchFeaturesDetailed.Fields.Switch_Type.ToString, "=", CByte(m_switchType), DbType.Byte, "", SimpleSqlFunctionType.None))
        End If
        Dim ms As New ModelState("SwitchFeaturesDetailed.LIST.BySwitch")
        ms.HashTable.Add("SearchGroup", New Group(SearchOperator.And, items))
        WinController.TransferControl(ms)

        Dim ds As DataSet = TryCast(ms.HashTable("DataSet"), DataSet)
        Dim table As DataTable = If(ds IsNot Nothing AndAlso ds.Tables.Count > 0, ds.Tables(0), New DataTable("SwitchFeaturesDetailed"))
        If Not table.Columns.Contains("GUID") Then table.Columns.Add("GUID", GetType(Guid))

        Dim filterCodes As HashSet(Of Guid) = Nothing
        If filter IsNot Nothing Then filterCodes = New HashSet(Of Guid)(filter.Select(Function(r) GuidHelper.ObjectToGuid(r("GUID"))))
        Dim categoryColumn As String = View.SwitchFeaturesDetailed.Fields.Category.ToString
        For i As Integer = table.Rows.Count - 1 To 0 Step -1
            Dim row As DataRow = table.Rows(i)
            Dim code As Guid = GuidHelper.ObjectToGuid(row("GUID"))
            Dim keep As Boolean
            If filterCodes IsNot Nothing Then
                keep = filterCodes.Contains(code)
            Else
                keep = m_existingFeatureCodes.Contains(code) OrElse m_newFeatures.Contains(code) OrElse m_deletedFeatureCodes.Contains(code) OrElse
                       (table.Columns.Contains(categoryColumn) AndAlso row(categoryColumn) IsNot DBNull.Value AndAlso CInt(row(categoryColumn)) = CInt(m_category))
            End If
            If Not keep Then table.Rows.RemoveAt(i)
        Next
        table.AcceptChanges()
        Return table
    End Function

#End Region

    ''' <summary>Keeps the form on the screen it is placed on (after Main.PositionToMainForm).</summary>
    Public Sub InitializeFormPosition()
        Dim area As Drawing.Rectangle = Screen.FromPoint(Location).WorkingArea
        Width = Math.Min(Width, area.Width)
        Height = Math.Min(Height, area.Height)
        Left = Math.Max(area.Left, Math.Min(Left, area.Right - Width))
        Top = Math.Max(area.Top, Math.Min(Top, area.Bottom - Height))
    End Sub

    Private Sub FrmGenSelectFeature_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        LoadNewFeatures()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        LoadAddedAndDeletedFeatures(False)
        DialogResult = DialogResult.OK
        Close()
    End Sub

End Class
