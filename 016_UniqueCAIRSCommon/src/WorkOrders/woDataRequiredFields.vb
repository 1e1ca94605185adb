' For each directory-line and subscriber add, modify or delete action, builds a list of required
' fields from freshly created schema objects. Each entry pairs a column name from the schema
' object's Fn with that object's table name.
Imports Unique.CAIRS.Common.Schema

Namespace WorkOrders
	<Serializable()>
	Public Class woDataRequiredFields

		Private Sub Do_DirLineDel(ByRef dc As DataComponent)
			Dim dirline As New DirectoryLine
			Dim workReqFields As New List(Of DataRequiredFields)
			' Uses the first lookup field of the NumberPlanListingGUID relationship and its
			' related table, so the relationship needs at least one lookup field.
			With dirline(DirectoryLine.Fields.NumberPlanListingGUID).Relationship
				workReqFields.Add(New DataRequiredFields(.LookupFields(0), .RelatedTable))
			End With

		End Sub

		Private Sub Do_DirLineMod(ByRef dc As DataComponent)
			Dim dirline As New DirectoryLine
			Dim workReqFields As New List(Of DataRequiredFields)
			' Modifying a directory line needs only the line's GUID.
			workReqFields.Add(New DataRequiredFields(dirline.Fn(DirectoryLine.Fields.GUID), dirline.TableName))
		End Sub

		Private Sub Do_DirLineAdd(ByRef dc As DataComponent)
			Dim dirline As New DirectoryLine
			Dim setIDX As New SetMain
			Dim sub_main As New SubscriberMain
			Dim workReqFields As New List(Of DataRequiredFields)
			' Adding a directory line needs the subscriber GUID, the line's number-plan listing
			' GUID and the set's switch GUID, each tagged with its own table.
			workReqFields.Add(New DataRequiredFields(sub_main.Fn(SubscriberMain.Fields.GUID), sub_main.TableName))
			workReqFields.Add(New DataRequiredFields(dirline.Fn(DirectoryLine.Fields.NumberPlanListingGUID), dirline.TableName))
			workReqFields.Add(New DataRequiredFields(setIDX.Fn(SetMain.Fields.SwitchGUID), setIDX.TableName))
		End Sub

		Private Sub Do_SubAdd(ByRef dc As DataComponent)
			Dim subMain As New SubscriberMain
			Dim profile As New Profile
			Dim nplts As New NumberPlanListing
			Dim workReqFields As New List(Of DataRequiredFields)

			' A new subscriber needs six subscriber-table fields plus a directory number from the
			' number-plan listing table.
			workReqFields.Add(New DataRequiredFields(subMain.Fn(SubscriberMain.Fields.Last_Name), subMain.TableName))
			workReqFields.Add(New DataRequiredFields(subMain.Fn(SubscriberMain.Fields.Email_Address), subMain.TableName))
			workReqFields.Add(New DataRequiredFields(subMain.Fn(SubscriberMain.Fields.First_Name), subMain.TableName))
			workReqFields.Add(New DataRequiredFields(subMain.Fn(SubscriberMain.Fields.User_Name), subMain.TableName))
			workReqFields.Add(New DataRequiredFields(subMain.Fn(SubscriberMain.Fields.Contact_Phone_Number), subMain.TableName))
			workReqFields.Add(New DataRequiredFields(subMain.Fn(SubscriberMain.Fields.ProfileGUID), subMain.TableName))

			workReqFields.Add(New DataRequiredFields(nplts.Fn(NumberPlanListing.Fields.Directory_Number), nplts.TableName))

		End Sub

		Private Sub Do_SubMod(ByRef dc As DataComponent)
			Dim SubMain As New SubscriberMain
			Dim workReqFields As New List(Of DataRequiredFields)
			' Modify and delete both require only the subscriber's last name.
			workReqFields.Add(New DataRequiredFields(SubMain.Fn(SubscriberMain.Fields.Last_Name), SubMain.TableName))

		End Sub

		Private Sub Do_SubDel(ByRef dc As DataComponent)
			Dim SubMain As New SubscriberMain
			Dim workReqFields As New List(Of DataRequiredFields)
			workReqFields.Add(New DataRequiredFields(SubMain.Fn(SubscriberMain.Fields.Last_Name), SubMain.TableName))
		End Sub

	End Class
End Namespace
