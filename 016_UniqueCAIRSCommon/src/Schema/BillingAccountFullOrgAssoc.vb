' Defines a view that exposes the billing-account-to-organization association table under two view
' columns, and reports the action classes tied to the view. ViewFields builds the field list
' through GetFields on first use and caches it in m_DbFields. ViewFieldItem reads single fields
' from that cache by enum name. CreateViewSelectQueryText builds its own list, passes it to
' CreateSelectClause and selects from the association table alone. Fn turns a Fields value into
' its column name, optionally prefixed with the view name.
Namespace Schema
	Partial Public Class View
		Partial Public Class BillingAccountFullOrgAssoc
            Implements IClsDatabaseView, Utilities.IClsDataDefinition

			''' <summary>
			''' This view adds Organization to the two action classes listed by the BySiteAndOrg
			''' view.
			''' </summary>
			Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
                Dim Result As New Meta.DBSchema.MetaSchemaProperties
				Result.ActionClass.Add("BillingAccount")
				Result.ActionClass.Add("BilledAssignmentAccount")
				Result.ActionClass.Add("Organization")

				Return Result
			End Function

            ''' <summary>
            ''' ViewFields takes its list from GetFields_ByOrgData, while the SQL select uses
            ''' GetFields_ByBillingAccountOrgAssoc. Both must keep the same columns in the same
            ''' order, or the view text and the field metadata disagree.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Return GetFields_ByOrgData()
            End Function

            Private Function GetFields_ByOrgData() As DBFieldCollection
                Dim cBillingAccountOrgAssoc As New BillingAccountOrgAssoc
                Dim mFields As New DBFieldCollection()
                With mFields
                    ' Each association column is added under the view's own Fields name.
                    .Add(cBillingAccountOrgAssoc(cBillingAccountOrgAssoc.Fields.BillingAccountGUID), Fields.BillingAccountGUID.ToString)
                    .Add(cBillingAccountOrgAssoc(cBillingAccountOrgAssoc.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString)
                End With
                Return mFields
            End Function

            ''' <summary>
            ''' Adds the same two columns, under the same keys and in the same order, as
            ''' GetFields_ByOrgData.
            ''' </summary>
            Private Function GetFields_ByBillingAccountOrgAssoc() As DBFieldCollection
                Dim cBillingAccountOrgAssoc As New BillingAccountOrgAssoc
                Dim mFields As New DBFieldCollection()
                With mFields
                    .Add(cBillingAccountOrgAssoc(cBillingAccountOrgAssoc.Fields.BillingAccountGUID), Fields.BillingAccountGUID.ToString)
                    .Add(cBillingAccountOrgAssoc(cBillingAccountOrgAssoc.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString)
                End With
                Return mFields
            End Function

            Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get
                    ' sqlTextCapacity only sets the builder's starting size, and the builder grows
                    ' past it when needed.
                    Dim sqlQueryText As New System.Text.StringBuilder(sqlTextCapacity)
					Dim cBillingAccountOrgAssoc As New BillingAccountOrgAssoc
                    ' A new field list is built on every call instead of using the cached
                    ' ViewFields.
                    sqlQueryText.Append(CreateSelectClause(GetFields_ByBillingAccountOrgAssoc, databaseType))
                    sqlQueryText.Append(FROM)
                    ' With no join and no filter, every association row appears exactly once.
                    sqlQueryText.Append(cBillingAccountOrgAssoc.TableName)

                    Return sqlQueryText.ToString
				End Get
			End Property
			''' <summary>
			''' For example, Fn(Fields.OrganizationGUID, True) gives
			''' "BillingAccountFullOrgAssoc.OrganizationGUID", and without the flag it gives
			''' "OrganizationGUID". The prefix is a fixed literal, not the ViewName value.
			''' </summary>
			Public ReadOnly Property Fn(whichField As Fields, Optional includeViewName As Boolean = False) As String
				Get
					If includeViewName Then Return "BillingAccountFullOrgAssoc." & whichField.ToString
					Return whichField.ToString
				End Get
			End Property
			Public ReadOnly Property ViewFields As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					' After the first access, every later call returns the same cached collection
					' object.
					If m_DbFields Is Nothing Then m_DbFields = GetFields()
					Return m_DbFields
				End Get
			End Property
			Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
				Get
					' Going through ViewFields fills the cache when it is empty, so the lookup
					' below never runs against Nothing.
					If IsNothing(m_DbFields) Then m_DbFields = ViewFields()
					Return m_DbFields(whichField.ToString)
				End Get
			End Property

			Public ReadOnly Property ViewName As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get
					Return ViewNameShared
				End Get
			End Property
			''' <summary>
			''' Member names serve as the keys in the field collections and as the text Fn returns,
			''' so renaming a member changes both.
			''' </summary>
			Public Enum Fields
			    BillingAccountGUID
			    OrganizationGUID
			End Enum
		End Class
	End Class
End Namespace
