' Dialog that shows Fkm feature rows in a read-only grid bound to a DataSet. The DataSet is either
' passed in or fetched by an Fkm GUID. The fetching constructor sends a ModelState through
' WinController and reads the DataSet back from the state's HashTable. If that call throws, the
' constructor shows the error and leaves the grid unbound, and the Load handler then closes the
' form with Cancel. After the dialog closes, callers read DialogResult and FeatureDataSet.
Imports System.Data
Imports Unique.Utilities
Imports Unique.CAIRS.Common

Public Class FrmFkmFeatures


#Region " Exposed Properties "
    Public Sub New(ByVal fkmRec As DataSet)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        uGrid.DataSource = fkmRec
        ' The DataSet must contain a table named "FkmFeatures". Otherwise Tables returns Nothing
        ' and reading TableName throws.
        uGrid.DataMember = fkmRec.Tables("FkmFeatures").TableName


    End Sub

    Public Sub New(ByVal headerText As String, ByVal fkmGuid As Guid)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Dim state As ModelState
        Dim ds As DataSet

        state = New ModelState("FeatureKeyMapFeatureIndex.LIST.LISTALLFKMFEATS")
        ' The request GUID goes in under the key "GUID", and the result is read back from the
        ' "DataSet" entry below.
        state.HashTable.Add("GUID", fkmGuid)
        Try

            WinController.TransferControl(state)

        Catch ex As Exception

            DisplayMessage.ShowErrorForm(Me, ex)
            ' Returning here skips the grid binding, so DataSource stays Nothing and
            ' FrmFkmFeatures_Load closes the form with Cancel.
            Exit Sub

        End Try

        ds = state.HashTable("DataSet")
        uGrid.DataSource = ds
        uGrid.DataMember = ds.Tables("FkmFeatures").TableName

        Me.Text = " " & headerText


    End Sub

    Public ReadOnly Property FeatureDataSet() As DataSet
        Get
            ' This is a cast of the grid's DataSource, so it is Nothing when the fetching
            ' constructor failed.
            Return CType(uGrid.DataSource, DataSet)
        End Get
    End Property
#End Region


    Private Sub FrmFkmFeatures_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Runs on Load; closes the form if the constructor could not set the grid's DataSource.
        If uGrid.DataSource Is Nothing Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
            Exit Sub
        End If
        Displays.MakeDropDown(CType(uGrid.DataSource, DataSet), uGrid)
        ' The four hidden columns stay in the DataSet and are removed only from the grid display.
        Displays.HideColumns(uGrid, New String() {Unique.CAIRS.Common.Schema.View.FkmFeatures.Fields.FeatureKeyMapFeatureGUID.ToString, _
                                                  Unique.CAIRS.Common.Schema.View.FkmFeatures.Fields.Feature_Name.ToString, _
                                                  Unique.CAIRS.Common.Schema.View.FkmFeatures.Fields.Manufacturer_Feature_Name.ToString, _
                                                  Unique.CAIRS.Common.Schema.View.FkmFeatures.Fields.FkmGUID.ToString})

        ' set them all to read only
        For Each column As DataColumn In CType(uGrid.DataSource, DataSet).Tables("FkmFeatures").Columns
            ' Marking each DataColumn ReadOnly blocks edits at the data level, so every visible
            ' cell can only be viewed.
            column.ReadOnly = True
        Next

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' accept values
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' don't accept the changes
        CType(uGrid.DataSource, DataSet).Tables("FkmFeatures").RejectChanges()
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub


End Class
