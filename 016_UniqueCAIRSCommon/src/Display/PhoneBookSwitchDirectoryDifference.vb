' Partial List layout for the PhoneBookSwitchDirectoryDifference view, with no parent field name.
' Fill fills the fields with ForExistingRecords, then limits rows by site, calling SetLimitBySite
' with localReloadAfterRefreshCache True and bolIsPhoneBookSubquery False.
Namespace Display
Partial Public Class Keys
    Public Class PhoneBookSwitchDirectoryDifference
        Inherits Interfaces.DisplayClassBase

        Partial Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.View.PhoneBookSwitchDirectoryDifference)

            Public Sub New()
            End Sub

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' The site limit is applied after the fields are filled and names the view's
                ' SiteGUID field.
                Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)

                'set the limit by site
                displaySchema.SetLimitBySite(Schema.View.PhoneBookSwitchDirectoryDifference.Fields.SiteGUID, localReloadAfterRefreshCache:=True, bolIsPhoneBookSubquery:=False)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    Return String.Empty
                End Get
            End Property

        End Class
    End Class

End Class
End Namespace
