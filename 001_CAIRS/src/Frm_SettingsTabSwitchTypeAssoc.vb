' Shows the switch types in a grid and opens a script association window for the one that is
' double-clicked. InitForm sends a list request through WinController.TransferControl, takes the
' DataSet that comes back in the model state's hash table, adds a readable TypeName column and
' binds the result to the grid. The constructor and LoadData both run InitForm. Most other
' CAIRSMenuForm overrides are empty or return Nothing or False.
Imports Unique.Utilities
Imports Unique.Utilities.ExceptionLog
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports System.Windows.Forms
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities.Menu

Public Class Frm_SettingsTabSwitchTypeAssoc
    Inherits CAIRSMenuForm
#Region "Class level data"
    Dim m_modState As Unique.Utilities.ModelState
#End Region

#Region "Form methods"
    Public Sub New(e As NewCAIRSMenuFormEventArgs)
        MyBase.New(e)
        Me.InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
        Me.InitForm()

        GridSearchControl1.BannerLabelText = e.MenuItem.Name
    End Sub

    Public Sub InitForm()
        m_modState = New ModelState("Switch.LIST.SwitchType")


        Try
            WinController.TransferControl(m_modState)

            Dim ds As New DataSet
            ' The result is read from the model state after TransferControl, replacing the empty
            ' DataSet created above.
            ds = m_modState.HashTable("DataSet")
            Dim tbl As DataTable = ds.Tables(0)
            Dim col As DataColumn = tbl.Columns.Add("TypeName")

            Dim var As Integer

            For Each row As DataRow In tbl.Rows
                ' The first column holds the numeric type: a value that matches a SwitchType
                ' member gets that member's name, while an undefined value makes GetName return
                ' Nothing and leaves TypeName empty.
                var = row(0)
                row("TypeName") = [Enum].GetName(GetType(Unique.DTO.Table.Switch.SwitchType), var)
            Next

            SwitchAssocGrid.InitControl(ds, False, 0, True)

        Catch ex As Exception
            ' Failures in the request or the binding are shown in an error dialog, and the form
            ' still goes on to SetDefaultActions.
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try

        SetDefaultActions()
    End Sub

    Public Overrides Sub SetDefaultActions()
    End Sub

    Public Overrides Function SetViews(Optional testOnly As Boolean = False) As Boolean
        Return False
    End Function

    Public Overrides Sub DoAction(actionKey As String)
    End Sub

    Public Overrides Function GetUltraGrid() As Infragistics.Win.UltraWinGrid.UltraGrid
        Return Nothing
    End Function

    Public Overrides Function GetImageListForActionItems() As System.Windows.Forms.ImageList

        Return Nothing

    End Function

    Public Overrides Sub LoadData()
        InitForm()
    End Sub

    Private Sub SwitchAssocGrid_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles SwitchAssocGrid.DoubleClickRow

        Dim switch As New Schema.Switch
        ' The type id comes from the Switch_Type cell of the first selected row, located by the
        ' field name from Schema.Switch, not from the event's row.
        Dim swTypeId As Integer = CInt(SwitchAssocGrid.UltraGrid.Selected.Rows(0).Cells(switch.Fn(Schema.Switch.Fields.Switch_Type)).Value)

        Dim sForm As New frm_SwitchScriptAssoc(swTypeId)
        sForm.Show()


    End Sub

    Public Shared Function RelatedActions() As IActionSecurityGroup
        'Actions here represent forms/objects that are currently related.
        'The logic is that, if a type of information is fetched/edited here, what else needs to be updated
        'with what user has done here.
        Dim actionSecurityGroup As IActionSecurityGroup

        actionSecurityGroup = _
        New Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.Switch)

        Return actionSecurityGroup
    End Function

#End Region
End Class
