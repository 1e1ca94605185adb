' Menu list of organization levels, captioned "Org Levels" with the window title "Site Levels".
' The list and select actions are wired in GetSettings, and the insert action is added by
' SetDefaultActions and routed by DoAction to the base CreateNewRecord. The base class then opens
' an FrmOrgLevelMain made by CreateNewEditForm. Records are keyed by the numeric LevelNumber, and
' LoadData records the highest level found in the grid.
Imports Unique.CAIRS
Public Class Frm_OrgLevelMenu

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings(), e)

        'Add any code below this line
        Me.InitializeComponent()
        Me.Text = "Site Levels"
    End Sub

#Region "Settings"

    Private Shared Function GetSettings() As MenuListHelper

        'Set the attributes and actions and return the hash object.
        Dim rtn As New MenuListHelper(New Common.Actions.OrgLevel)
        rtn.BannerImage = My.Resources.Images.org_24
        rtn.Caption = "Org Levels"
        rtn.ActionItems.List = New MenuListHelper.MenuActions.ActionItem("OrgLevel.LIST", -1, Nothing)
        rtn.ActionItems.SelectRecord = New MenuListHelper.MenuActions.ActionItem("OrgLevel.SELECT", -1, Nothing)

        Return rtn

    End Function

#End Region

    ''' <summary>
    ''' The highest LevelNumber in the grid, or 0 when the grid is empty.
    ''' </summary>
    Dim m_highLevel As Integer = 0

#Region "Override Actions"

    ''' <summary>
    ''' "OrgLevel.INSERT" is handled here; all other keys go to the base class.
    ''' </summary>
    Public Overrides Sub DoAction(ByVal ActionKey As String)
        Select Case ActionKey
            Case "OrgLevel.INSERT"
                Me.CreateNewRecord()
            Case Else
                MyBase.DoAction(ActionKey)
        End Select
    End Sub

    ''' <summary>
    ''' After the base load, the first cell of each row is scanned as an integer. For example, rows
    ''' with levels 1, 3 and 2 give 3.
    ''' </summary>
    Public Overrides Sub LoadData()
        MyBase.LoadData()

        Dim foundHigh As Integer = 0
        Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow

        For Each row In Me.grdPickList.uGrid.Rows
            If CInt(row.Cells(0).Value) > foundHigh Then
                foundHigh = CInt(row.Cells(0).Value)
            End If
        Next
        m_highLevel = foundHigh
    End Sub

#End Region

#Region "Detail"

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' The edit form gets this list's CallBack so a save or delete refreshes the list.
        Dim frm As New FrmOrgLevelMain(New FrmGenericEditMain.Callback(AddressOf Me.CallBack), Me.DisplayOptionForForm)
        Return frm
    End Function

    Protected Overrides Sub EditSelectedRecord_CreateAndShowEditForm(ByVal row As Infragistics.Win.UltraWinGrid.UltraGridRow)
        MyBase.EditSelectedRecord_CreateAndShowEditForm(row)
    End Sub

#End Region

    Public Overrides Sub SetDefaultActions()
        SetAction("OrgLevel.INSERT", True, -1, "Add Level")
    End Sub

    Protected Overrides Sub CreateNewRecord()
        MyBase.CreateNewRecord()
    End Sub

#Region "Security"
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Return New SiteLevelCustomizationActions
    End Function

    ''' <summary>
    ''' Security group built on the SiteLevel action set, whose ActionKeysRequired is always an
    ''' empty list.
    ''' </summary>
    Private Class SiteLevelCustomizationActions
        Inherits Common.Actions.ActionSecurityGroup

        Public Sub New()
            MyBase.New(New Common.Actions.SiteLevel)
        End Sub


        Public Overrides ReadOnly Property ActionKeysRequired() As System.Collections.Generic.List(Of String)
            Get
                Return New List(Of String)
            End Get
        End Property
    End Class

#End Region


    Protected Overrides ReadOnly Property PrimaryKeyFieldName() As String
        Get
            Return Common.Schema.OrgLevel.Fields.LevelNumber.ToString
        End Get
    End Property

    ''' <summary>
    ''' The key is the numeric LevelNumber, so the base form must not treat it as a Guid.
    ''' </summary>
    Protected Overrides ReadOnly Property PrimaryKeyIsGuid() As Boolean
        Get
            Return False
        End Get
    End Property
End Class
