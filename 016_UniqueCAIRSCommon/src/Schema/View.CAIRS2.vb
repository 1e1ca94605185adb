' Adds to TerminalFrameUsage a shared factory for a schema relationship keyed on the
' Connection_Path_GUID column.
Option Strict On
Option Explicit On
Imports Unique.Cairs.APIBase
Imports Unique.Utilities
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.CoreBase

Namespace Schema

Partial Public Class View


Partial Class TerminalFrameUsage

	Public Shared Function PathGUIDRelationship() As DBField.SchemaRelationship
		Dim Rec As New TerminalFrameUsage()
		' The target is a fresh TerminalFrameUsage, and the string array names the columns carried
		' alongside the key, all spelled from Fields enum member names.
		Return New DBField.SchemaRelationship(Rec, Fields.Connection_Path_GUID.ToString(),
											  New String() {Fields.Path_Number.ToString(), Fields.Binding_Post.ToString(), Fields.Frame_GUID.ToString(),
										 Fields.Frame_Name.ToString(),
										 Fields.Row_Number.ToString(),
										 Fields.Min_Block.ToString(), Fields.Max_Block.ToString(),
										 Fields.Min_Pin.ToString(), Fields.Max_Pin.ToString(),
										 Fields.Row_Number.ToString(), Fields.GUID.ToString(), Fields.CrossConnectGUID.ToString(), Fields.TerminalGUID.ToString()})

	End Function

End Class


End Class
End Namespace
