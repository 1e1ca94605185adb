Imports Infragistics.Win.UltraWinGrid
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.ActionBase
Imports Unique.DTO
Imports Unique.Meta
Imports Unique.Utilities

Partial Public Class FrmCommonSettings

	Inherits CAIRS.FrmGenericListMain

#Region " Common Settings Control "

#Region " Declarations "

	Private WithEvents m_ultraGrid As UltraGrid

#End Region

#Region " InitializeForm "

	Protected Overrides Sub DoInitialize(ByVal sender As Object, ByVal e As InitializeLayoutEventArgs)
		e.Layout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.True
		' Rows on this list cannot be edited directly in the grid.
		m_frmList.allowEdit = FALSE
	End Sub
	Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal settings As ControlUtilities.UltraToolbar.ToolHelper, ByVal p_actionSet As ControlUtilities.Generic.UniqueActionSet)
		MyBase.New(p_callBack, settings, p_actionSet)
		InitializeComponent()
	End Sub

	Public Overrides Function ShowForm() As Boolean

		Dim result As Boolean = MyBase.ShowForm()
		If Not result Then
			Return FALSE
		End If
		' The grid is captured only after the base ShowForm succeeds, so the
		' BeforeCellActivate handler is attached only for a shown form.
		Me.m_ultraGrid = m_frmList.TreeController.m_ultraGridControl

		Return result

	End Function

	''' <summary>
	''' Builds a two-item "True"/"False" list for Boolean settings. ValueKEY is filled but only
	''' DataVALUE is read.
	''' </summary>
	Private Shadows Function GetBooleanInitialValueList() As Infragistics.Win.ValueList
		Dim dt As New DataTable
		dt.Columns.Add("ValueKEY")
		dt.Columns.Add("DataVALUE")

		Dim dr As DataRow
		dr = dt.NewRow()
		dr("ValueKEY") = "True"
		dr("DataVALUE") = "True"

		Dim dr1 As DataRow
		dr1 = dt.NewRow()
		dr1("ValueKEY") = "False"
		dr1("DataVALUE") = "False"

		dt.Rows.Add(dr)
		dt.Rows.Add(dr1)

		Dim result As New Infragistics.Win.ValueList

		Dim rowEnum As System.Collections.IEnumerator = dt.Rows.GetEnumerator

		While rowEnum.MoveNext
			Dim row As DataRow = CType(rowEnum.Current, DataRow)
			result.ValueListItems.Add(row("DataVALUE").ToString)
		End While

		Return result

	End Function

	''' <summary>
	''' Picks the Initial_Value cell editor from the row's Data_Type. Boolean gets a checkbox and
	''' Number a non-negative double. String, a null Data_Type and any other value keep the
	''' default editor.
	''' </summary>
	Private Sub m_UltraGrid_BeforeCellActivate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableCellEventArgs) Handles m_ultraGrid.BeforeCellActivate

		Select Case e.Cell.Column.Key
			Case Unique.CAIRS.Common.Schema.View.SwitchGlobalSettingsDetailed.Fields.Initial_Value.ToString

				Dim settingDataType As Object = e.Cell.Row.Cells(Unique.CAIRS.Common.Schema.View.SwitchGlobalSettingsDetailed.Fields.Data_Type.ToString).Value

				If settingDataType Is System.DBNull.Value Then
					GoTo Exit_Public_m_UltraGrid_BeforeCellActivate
				End If

				'If the data type is Boolean then change the cell type to 'CheckBox'
				Select Case settingDataType.ToString
					Case "String"
					Case "Boolean"
						e.Cell.Style = ColumnStyle.CheckBox
						e.Cell.ValueList = GetBooleanInitialValueList()

					Case "Number"
						e.Cell.Style = ColumnStyle.DoubleNonNegative

				End Select

		End Select

Exit_Public_m_UltraGrid_BeforeCellActivate:
	End Sub

	''' <summary>
	''' CommonSettings only brings this form to the front. DefaultValue fills defaults for every
	''' row. Any other tool goes to the base class.
	''' </summary>
	Protected Overrides Sub ManageCustomActions(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

		Select Case e.Tool.Key
			Case CommonDefault.CommonSettings
				Me.Activate()

			Case CommonDefault.DefaultValue
				SetDefaultInitialValue()

			Case Else
				MyBase.ManageCustomActions(sender, e)

		End Select

	End Sub

	''' <summary>
	''' Overwrites Initial_Value in every grid row with the default parsed from its Description. A
	''' row whose description gives an empty default keeps its current value.
	''' </summary>
	Public Sub SetDefaultInitialValue()
		Dim rowEnum As RowEnumerator = m_frmList.TreeController.m_ultraGridControl.Rows.GetEnumerator
		While rowEnum.MoveNext
			Dim row As UltraGridRow = rowEnum.Current
			Dim settingDescription As String = CType(row.Cells(Unique.CAIRS.Common.Schema.View.SwitchCommonSettingsDetailed.Fields.Description.ToString).Value, String)
			Dim defaultValue As String = Me.GetDefaultInitialValue(settingDescription)
			If defaultValue <> "" Then
				row.Cells(Unique.CAIRS.Common.Schema.View.SwitchCommonSettingsDetailed.Fields.Initial_Value.ToString).Value = defaultValue
			End If

		End While
	End Sub

	''' <summary>
	''' Returns the text between the first ":" and the first "!", e.g. "Max retries:3!" gives
	''' "3" (start 12, end 12, length 1). Returns "" when either mark is missing, when "!" comes
	''' before ":", or for ":!" (length 0).
	''' </summary>
	Public Function GetDefaultInitialValue(ByVal Description As String) As String
		Dim defaultInitialValue As String = ""
		Dim startTagIndex As Integer = Description.IndexOf(":")
		Dim endTagIndex As Integer = Description.IndexOf("!")
		If startTagIndex = -1 Or endTagIndex = -1 Or startTagIndex > endTagIndex Then
		Else
			'Get the index of the first character after the tag
			Dim startIndex As Integer = startTagIndex + 1
			'Get the index of the last character before the tag
			Dim endIndex As Integer = endTagIndex - 1
			'The value we're looking for is the substring between the tags
			'the lengthe egqual to the difference between the indexes + 1
			Dim length As Integer = endIndex - startIndex + 1
			defaultInitialValue = Description.Substring(startIndex, length)
		End If
		Return defaultInitialValue

	End Function

#End Region

#End Region

End Class

''' <summary>
''' Tool keys matched in ManageCustomActions.
''' </summary>
Friend Class CommonDefault

	Friend Const CommonSettings As String = "CommonSettings"
	Friend Const DefaultValue As String = "DefaultValue"

End Class
