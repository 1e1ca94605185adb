' Specialises a generic association tree selector for sites, supplying table names, state item
' names and the rule that child rows share the parent schema. Base selection, finalize and
' double-click events are re-raised as site events. Double-click arguments are wrapped so callers
' can read fields by Site field enum and get the site GUID. Site level numbers come from a
' dropdown table in the base class's associated dataset, whose first and last rows give the root
' and last levels.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Infragistics.Win.UltraWinTree

Public Class SiteSelector
    Inherits AssociationSelector

    Public Event SiteSelectionChanged(ByVal sender As Object, ByVal selectedSiteGuid As Guid)
    Public Event SiteSelectionFinalized(ByVal sender As Object)

    Public Event SiteDoubleClicked(ByVal sender As Object, ByVal e As SiteDoubleClickEventArgs)

    ''' <summary>
    ''' Column of the site level dropdown table from which level numbers are read.
    ''' </summary>
    Private ReadOnly Property fnDropdownLevelNumber() As String
        Get
            Return "ValueKEY"
        End Get
    End Property

    Public ReadOnly Property HasSiteLevels() As Boolean
        Get
            Return (Me.SiteLevelDataTable.Rows.Count > 0)
        End Get
    End Property
    
    ''' <summary>
    ''' Reads the level number from the last row of the site level table, so it depends on the
    ''' table's row order. CByte throws an overflow error if the stored value is outside 0 to 255.
    ''' </summary>
    Public ReadOnly Property LastSiteLevelNumber() As Byte
        Get
            If Not Me.HasSiteLevels Then Throw New Exception("There are no site levels defined")
            Dim rowCount As Integer = Me.SiteLevelDataTable.Rows.Count
            Return CByte(Me.SiteLevelDataTable.Rows(rowCount - 1)(fnDropdownLevelNumber))
        End Get
    End Property

    Public ReadOnly Property RootSiteLevelNumber() As Byte
        Get
            If Not Me.HasSiteLevels Then Throw New Exception("There are no site levels defined")
            Return CByte(Me.SiteLevelDataTable.Rows(0)(fnDropdownLevelNumber))
        End Get
    End Property

    ''' <summary>
    ''' Looks up the dropdown table for the Site_Level field by the name Displays.DropDownTableName
    ''' returns. The result is Nothing if the dataset has no table of that name.
    ''' </summary>
    Private ReadOnly Property SiteLevelDataTable() As DataTable
        Get
            Return m_dsAssociatedData.Tables(Displays.DropDownTableName(fnSiteLevel))
        End Get
    End Property

    Private ReadOnly Property fnSiteLevel() As String
        Get
            Return Schema.Site.Fields.Site_Level.ToString()
        End Get
    End Property


    Public Class SiteDoubleClickEventArgs
        Inherits AssociationDoubleClickEventArgs
        Public Sub New(ByVal node As UltraTreeNode)
            ' Hands the base arguments the name of the Site GUID field, which AssociationGUID and
            ' SiteGUID rely on.
            MyBase.New(node, Schema.Site.Fields.GUID.ToString())
        End Sub
        Default Public Shadows ReadOnly Property FieldValue(ByVal whichField As Site.Fields) As Object
            Get
                Return MyBase.FieldValue(whichField.ToString)
            End Get
        End Property
        Public ReadOnly Property SiteGUID() As Guid
            Get
                Return Me.AssociationGUID
            End Get
        End Property
    End Class

    Public ReadOnly Property utrSites() As UltraTree
        Get
            Return Me.utrData
        End Get
    End Property

    Protected Overrides ReadOnly Property ChildDataSchemaMatchesParentData() As Boolean
        Get
            Return True
        End Get
    End Property

    Private Sub SiteSelector_AssociationDoubleClicked(ByVal sender As Object, ByVal e As AssociationSelector.AssociationDoubleClickEventArgs) Handles Me.AssociationDoubleClicked
        RaiseEvent SiteDoubleClicked(sender, New SiteSelector.SiteDoubleClickEventArgs(e.Node))
    End Sub

    Private Sub SiteSelector_AssociationSelectionChanged(ByVal sender As Object, ByVal selectedAssociationGuid As System.Guid) Handles Me.AssociationSelectionChanged
        RaiseEvent SiteSelectionChanged(sender, selectedAssociationGuid)
    End Sub

    Private Sub SiteSelector_AssociationSelectionFinalized(ByVal sender As Object) Handles Me.AssociationSelectionFinalized
        RaiseEvent SiteSelectionFinalized(sender)
    End Sub

    ''' <summary>
    ''' Converts the Site field enum to its name and shadows the base string-keyed default property.
    ''' As a result, selector(Site.Fields.X) reads field X of the selected node.
    ''' </summary>
    Default Public Shadows ReadOnly Property SelectedNodeValue(ByVal whichField As Site.Fields) As Object
        Get
            Return MyBase.SelectedNodeValue(whichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Returns the root sites table first, then the non-root sites table, each looked up by name in
    ''' the associated dataset.
    ''' </summary>
    Protected Overrides Function AssociatedDataTableList() As System.Collections.Generic.List(Of System.Data.DataTable)
        Dim associatedTables As New List(Of DataTable)
        associatedTables.Add(m_dsAssociatedData.Tables(RootTableName))
        associatedTables.Add(m_dsAssociatedData.Tables("NonRootSites"))
        Return associatedTables
    End Function

    Protected Overrides ReadOnly Property RootTableName() As String
        Get
            Return "RootSites"
        End Get
    End Property

    Protected Overrides ReadOnly Property StateItemAssociatedAssociatedGuidField() As String
        Get
            Return "SiteTree_RelatedSiteGuidField"
        End Get
    End Property

    Protected Overrides ReadOnly Property StateItemAssociatedDataset() As String
        Get
            Return "SiteTree_Dataset"
        End Get
    End Property

    Protected Overrides ReadOnly Property StateItemRecordGuidField() As String
        Get
            Return "SiteTree_RelatedField"
        End Get
    End Property

End Class
