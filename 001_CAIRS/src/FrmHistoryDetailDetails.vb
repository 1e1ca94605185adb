' Shows a history DataSet in a grid and lets the user switch the grid between the set's tables
' through a combo box. The DataSet is read from the model state under "Modelstate" and then
' "DataSet". The constructor creates the combo and adds it to the search control's basic panel.
' LoadDetails_AfterLoad fills the combo and sets up the grid and search control, or disables them
' when no data is present. Choosing a table reloads the grid at that table's index, and resizing
' the form moves the combo to sit just right of the banner label.
Imports Unique.CoreBase
Imports Unique.CAIRS.ControlUtilities
Imports Unique.Cairs.WinForm

Public Class FrmHistoryDetailDetails

	Inherits CAIRS.FrmGenericEditDetails

	Public Sub New()

		MyBase.New(String.Empty, String.Empty, "UserActivityLog.SELECT", String.Empty, Nothing, True)

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		Me.amcDetails = amcSubFormDerived
		TableNameComboBox = New Infragistics.Win.UltraWinEditors.UltraComboEditor
		' Layout is suspended while the combo is configured and added, then resumed without
		' forcing an immediate layout pass.
		Me.GridSearchControl1.SuspendLayout()
		Me.TableNameComboBox.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
		Me.TableNameComboBox.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
		Me.TableNameComboBox.Width = 200
		Me.TableNameComboBox.TabIndex = 0
		Me.GridSearchControl1.BannerLabel.AutoSize = True
		Me.GridSearchControl1.pnlBasic.Controls.Add(Me.TableNameComboBox)


		Me.GridSearchControl1.ResumeLayout(False)

	End Sub

#Region "Variables"

	Private WithEvents TableNameComboBox As Infragistics.Win.UltraWinEditors.UltraComboEditor

#End Region

#Region "ModelState"
	Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As Guid) As Boolean
		Dim HistorySet As DataSet = Nothing
		' Either key may be absent; HistorySet then stays Nothing and the form shows the no-data
		' state.
		If m_modelState.HashTable.Contains("Modelstate") Then
			Dim myModelState As Unique.Utilities.ModelState = CType(m_modelState.HashTable("Modelstate"), Unique.Utilities.ModelState)
			If myModelState.HashTable.Contains("DataSet") Then
				HistorySet = CType(myModelState.HashTable("DataSet"), System.Data.DataSet)
			End If
		End If
		Me.GridSearchControl1.BannerImage = My.Resources.Images.History_16
		' Cleared on every load so that repeated loads do not list table names twice.
		TableNameComboBox.Items.Clear()
		If HistorySet Is Nothing Then
			Me.GridControl1.UltraGrid.DataSource = Nothing
			Me.GridControl1.Enabled = False
			Me.GridSearchControl1.BannerLabelText = "(No data available)"
			Me.GridSearchControl1.Enabled = False
			Me.GridSearchControl1.InitControl(Nothing, "", False, False)
		Else
			Me.GridSearchControl1.BannerLabelText = "History"
			' The grid starts on table 0, whatever that table's name is.
			Me.GridControl1.InitControl(HistorySet, False, 0, True)
			Me.GridSearchControl1.InitControl(Me.GridControl1, "", True, False)
			For Each histTable As DataTable In HistorySet.Tables
				' Any table whose name contains "DropDown_" anywhere, such as "DropDown_Users", is
				' kept out of the list but stays in the set.
				If histTable.TableName.Contains("DropDown_") Then Continue For
				TableNameComboBox.Items.Add(histTable.TableName)
			Next
		End If

		Return True

	End Function

#End Region

#Region "Sql for each entity"

	Private Sub TableNameComboBox_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TableNameComboBox.SelectionChanged
		' Reads the same entries LoadDetails_AfterLoad used, so the list and the grid refer to one
		' DataSet.
		Dim myModelState As Unique.Utilities.ModelState = CType(m_modelState.HashTable("Modelstate"), Unique.Utilities.ModelState)
		If myModelState Is Nothing Then Exit Sub
		Dim HistorySet As DataSet = CType(myModelState.HashTable("DataSet"), System.Data.DataSet)
		If HistorySet Is Nothing Then Exit Sub
		' The editable drop-down can hold text that matches no table. No item is then selected and
		' the grid stays as it was.
		If Me.TableNameComboBox.SelectedItem Is Nothing Then Exit Sub
		' The index is looked up by name in the full Tables collection, including hidden DropDown_
		' tables. With tables [DropDown_A, Orders], "Orders" is combo item 0 but table index 1.
		Dim tableIndex As Integer = HistorySet.Tables.IndexOf(Me.TableNameComboBox.SelectedItem.DisplayText)
		If tableIndex > -1 Then
			Me.GridControl1.InitControl(HistorySet, False, tableIndex, True)
		End If
	End Sub

	Private Sub FrmHistoryDetailDetails_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
		If Me.TableNameComboBox IsNot Nothing Then
			' X is the banner label's right edge and Y matches the search text box. Because the
			' label auto-sizes, its width follows its text, "History" or "(No data available)".
			Me.TableNameComboBox.Location = New System.Drawing.Point(Me.GridSearchControl1.BannerLabel.Left + Me.GridSearchControl1.BannerLabel.Width, Me.GridSearchControl1.txtSearchText.Top)
		End If
	End Sub
#End Region

End Class
