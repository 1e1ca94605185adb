' Menu list of site levels whose key is the numeric Level_Number rather than a GUID. Each load
' records the highest level number found in the grid's first column. Add Level and opening a row
' both go through the base class, which builds a FrmSiteLevelMain edit form via CreateNewEditForm.
' For security configuration, the form supplies an action group for site levels that requires no
' action keys.
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CAIRS.Common

Public Class Frm_SiteLevelMenu
    Inherits CAIRSMenuListForm

#Region "Initialize"
    Private Shared Function GetSettings() As CAIRSMenuListForm.MenuListHelper
        Dim helper As CAIRSMenuListForm.MenuListHelper = Nothing

        helper = New CAIRSMenuListForm.MenuListHelper(New Actions.SiteLevel)
        helper.BannerImage = My.Resources.Images.Sites_24
        helper.Caption = "Site Levels"

        helper.ActionItems.List = New MenuListHelper.MenuActions.ActionItem(Actions.SiteLevel.LIST, -1, Nothing)
        helper.ActionItems.SelectRecord = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem(Actions.SiteLevel.SELECT, -1, Nothing)

        Return helper

    End Function

    Public Sub New(e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings, e)
        Me.InitializeComponent()

        Me.Text = "Site Levels"
    End Sub
#End Region

#Region "Menu"

    Public Overrides Sub DoAction(ByVal ActionKey As String)

        ' Only INSERT is handled here; every other key, including selecting a record, goes to the
        ' base class.
        Select Case ActionKey

            Case Actions.SiteLevel.INSERT
                CreateNewRecord()
            Case Else
                MyBase.DoAction(ActionKey)
        End Select

    End Sub
    ''' <summary>
    ''' Highest level number seen by the last LoadData; it is 0 when the grid has no rows.
    ''' </summary>
    Dim m_highLevel As Integer = 0
    Public Overrides Sub LoadData()
        Dim highLevel As Integer = 0
        Dim row As UltraGridRow

        MyBase.LoadData()

        'get the highest level for the tool key - for an insert
        For Each row In grdPickList.uGrid.Rows
            ' Reads the first cell of each row as the level; for example, rows holding 1, 3 and 2
            ' leave highLevel at 3. CInt throws on an empty or non-numeric cell.
            If CInt(row.Cells(0).Value) > highLevel Then
                highLevel = CInt(row.Cells(0).Value)
            End If
        Next

        m_highLevel = highLevel
    End Sub

#Region "EditSelectedRecord"
    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain

        Return New FrmSiteLevelMain(AddressOf CallBack, DisplayOptionForForm)
    End Function

    Protected Overrides Sub EditSelectedRecord_CreateAndShowEditForm(row As UltraGridRow)
        MyBase.EditSelectedRecord_CreateAndShowEditForm(row)
    End Sub
#End Region

#End Region

#Region "Actions"
    Public Overrides Sub SetDefaultActions()


        'you can only insert into the first level added only...
        SetAction(Actions.SiteLevel.INSERT, True, -1, "Add Level")


    End Sub

    Protected Overrides Sub CreateNewRecord()
        MyBase.CreateNewRecord()
    End Sub

    ''' <summary>
    ''' The actions for the Possible actions tab in security configuration
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        ' Each call returns a new group instance.
        Return New SiteLevelCustomizationActions
    End Function
#End Region

#Region "Abstract override"

    Protected Overrides ReadOnly Property PrimaryKeyFieldName As String
        Get
            Return Schema.SiteLevel.Fields.Level_Number.ToString()
        End Get
    End Property

    ''' <summary>
    ''' False makes the base treat the key as the numeric Level_Number value rather than a GUID.
    ''' </summary>
    Protected Overrides ReadOnly Property PrimaryKeyIsGuid As Boolean
        Get
            Return False
        End Get
    End Property

#End Region

    Private Class SiteLevelCustomizationActions
        Inherits Actions.ActionSecurityGroup

        Public Sub New()
            MyBase.New(New Actions.SiteLevel())
        End Sub

        Public Overrides ReadOnly Property ActionKeysRequired As List(Of String)
            Get
                ' A new empty list is returned on each read, so this group requires no action
                ' keys.
                Return New List(Of String)
            End Get
        End Property
    End Class

End Class
