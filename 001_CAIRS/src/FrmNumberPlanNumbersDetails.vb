Imports Unique.CAIRS.Common.Actions

Public Class FrmNumberPlanNumbersDetails

	Public Sub New()
        ' The base list screen runs the AllForNumberPlan lookup action; the other action slots are
        ' left empty.
        MyBase.New(New CAIRS.ControlUtilities.Generic.UniqueActionSet("DirectoryNumberLookup.LIST.AllForNumberPlan", Nothing, Nothing, Nothing, Nothing, Nothing), True, True)
		' This call is required by the Windows Form Designer.
		InitializeComponent()

		' Add any initialization after the InitializeComponent() call.

	End Sub

End Class
