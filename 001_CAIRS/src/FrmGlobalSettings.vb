' Lists global settings in the generic list and details form with only the SwitchGlobalSetting
' LIST and UPDATE actions, so no insert or delete action is supplied. The constructor hooks the
' grid's layout event to show row selectors and captures the inner grid. That grid's
' BeforeCellActivate handler switches the Initial_Value editor to a checkbox or a non-negative
' number, depending on the row's Data_Type.
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CAIRS.Common
Imports Unique.DTO
Imports Unique.Meta
Imports Unique.Utilities

Partial Public Class FrmGlobalSettings

	Inherits CAIRS.FrmGenericListDetails

#Region " ActionList "

#End Region

#Region " Global_Setting "

	Public Sub New()

		' Action names are positional: LIST comes first and UPDATE fourth, with Nothing in the
		' insert and delete slots.
		MyBase.New(New ControlUtilities.Generic.UniqueActionSet("SwitchGlobalSetting.LIST", Nothing, Nothing, "SwitchGlobalSetting.UPDATE", Nothing, Nothing), True, True)

		m_actionSet.CustomCaption = "Global Variables"

		InitializeComponent()
		AddHandler Me.GridControl1.UltraGrid.InitializeLayout, AddressOf InitializeGridLayout

		' Has to follow InitializeComponent, which creates GridControl1; assigning the WithEvents
		' field is what connects the BeforeCellActivate handler.
		m_UltraGrid = Me.GridControl1.uGrid

	End Sub

	Private Sub InitializeGridLayout(ByVal sender As Object, ByVal e As InitializeLayoutEventArgs)
		e.Layout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.True

	End Sub

	''' <summary>
	''' Left empty, so a request to edit a record does nothing on this form.
	''' </summary>
	Public Overrides Sub EditRecord(ByVal rowManager As ControlUtilities.GridTreeController.UniqueRowManager)

	End Sub

	Private WithEvents m_UltraGrid As UltraGrid

	''' <summary>
	''' Builds a two-item list, True then False, from a temporary table; only the DataVALUE column
	''' reaches the list.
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
	''' Applies the same editor rules as the common settings form. Boolean gets a checkbox with
	''' a True/False list and Number a non-negative double. String or a null Data_Type keep the
	''' default editor.
	''' </summary>
	Private Sub m_UltraGrid_BeforeCellActivate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableCellEventArgs) Handles m_UltraGrid.BeforeCellActivate

		Select Case e.Cell.Column.Key
			Case Schema.View.SwitchGlobalSettingsDetailed.Fields.Initial_Value.ToString

				Dim settingDataType As Object = e.Cell.Row.Cells(Schema.View.SwitchGlobalSettingsDetailed.Fields.Data_Type.ToString).Value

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

#End Region

End Class
