' Sets up the list display for external-system sync field defaults. Rows are tied to their parent
' through WorkOrderExternalSystemSyncMainGUID. They are sorted by Alternate_Order_Number in the
' default direction, because no " DESC" suffix is appended.
Namespace Display
Partial Public Class Keys
	Public Class WorkOrderExternalSystemSyncFieldDefault
		Inherits Interfaces.DisplayClassBase

		Partial Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.WorkOrderExternalSystemSyncFieldDefault)

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return SchemaRef(Of Schema.WorkOrderExternalSystemSyncFieldDefault).Fn(Schema.WorkOrderExternalSystemSyncFieldDefault.Fields.WorkOrderExternalSystemSyncMainGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return {SchemaRef(Of Schema.WorkOrderExternalSystemSyncFieldDefault).Fn(Schema.WorkOrderExternalSystemSyncFieldDefault.Fields.Alternate_Order_Number)}
                End Get
            End Property

            ''' <summary>
            ''' Returns False, the opposite of WorkTicket's DisplayList, which returns True after
            ''' filling its own fields.
            ''' </summary>
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
				Get
					Return False
				End Get
			End Property

		End Class

	End Class

End Class
End Namespace
