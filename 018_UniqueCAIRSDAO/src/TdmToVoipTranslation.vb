' Handles TDM-to-VoIP translation tables. Settings sets the list and insert/update displays, sorts
' on Translation_Table_Name and uses the TDMToVoipTranslationMain schema. No custom action key is
' accepted, and a delete first removes the table's child translation items and then lets the base
' class delete the main record.
Option Strict Off
Option Explicit On
Imports System.Collections.Generic
Imports Unique.CoreBase
Imports Unique.Lib.Model.Display
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports Unique.Lib.Model
Imports Unique.CAIRS.Common

Public Class TdmToVoipTranslation : Inherits DAOBase

#Region " Constructor(s) "

	Public Sub New()
		' Settings is called here without parentheses, which Visual Basic allows for a call with
		' no arguments.
		MyBase.New(Settings)
	End Sub

#End Region

#Region " Settings "

	Private Shared Function Settings() As DAOBase.DAOBaseHelper
		Dim helper As New DAOBase.DAOBaseHelper(New Common.Actions.TdmToVoipTranslation, "TdmToVoipTranslation")
		helper.Displays.InsertUpdate = "TdmToVoipTranslation.InsertUpdate"
		helper.Displays.List = "TdmToVoipTranslation.List"

		helper.PrimarySortField = Common.Schema.TDMToVoipTranslationMain.Fields.Translation_Table_Name.ToString
		helper.SourceSchema = New Common.Schema.TDMToVoipTranslationMain
		Return helper
	End Function


#End Region

#Region " Protected Overrides "

	Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
		' The Select has only a Case Else, so every custom key throws, with the key formatted into
		' the InvalidAction resource text.
		Select Case p_modelState.ActionKey
			Case Else
				Throw New Exception(String.Format(My.Resources.Resources.InvalidAction, p_modelState.ActionKey))
		End Select
	End Sub

	Protected Overrides Sub DoDelete(ByVal p_ModelState As Utilities.ModelState)
		'DELETE CHILD TRANSLATION ITEMS
		Dim list = [Lib].Model.Display.TDMToVoipTranslationItem.Fetch(String.Format("WHERE {0}=@0", "TDMToVoipTranslationMainGuid"), p_ModelState.HashTable("GUID"))
		For Each obj As [Lib].Model.Display.TDMToVoipTranslationItem In list
			obj.Delete()
		Next
		MyBase.DoDelete(p_ModelState)
	End Sub

#End Region

End Class
