' Defines how the security monitor table is shown. The insert/update key fills through
' Fill_SkipGuidField. The list key hands Fill_CustomList a dictionary that shows five identity and
' session fields and hides four heartbeat and messaging fields, all read-only once the record
' exists. Both keys sort by last name; the list supplies no parent field, and both leave
' SkipFillSchema False.
Imports Unique.CAIRS.Common.Display.Interfaces

Namespace Display
Partial Public Class Keys
    Partial Public Class SecurityMonitor
        Inherits DisplayClassBase

        Public Class DisplayInsertUpdate
            Inherits DisplayItemBase(Of Schema.SecurityMonitor)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Display.Defaults.DisplaySchemaData, displayKey As String)
                ' Fields stay editable on insert but become read-only for existing records.
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {SchemaRef.Fn(Schema.SecurityMonitor.Fields.Last_Name)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Public Class DisplayList
            Inherits DisplayItemBase(Of Schema.SecurityMonitor)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Display.Defaults.DisplaySchemaData, displayKey As String)
                ' The options type is written with its full nested path through this class. It
                ' names the same CustomListFieldOptions used unqualified on the next lines.
                Dim dic As New Dictionary(Of String, Keys.SecurityMonitor.DisplayList.CustomListFieldOptions)
                ' Two shared option sets, visible or hidden, both read-only for existing records.
                ' Each dictionary entry reuses one of them, and a field listed twice would make
                ' Dictionary.Add throw.
                Dim visReadOnly = New CustomListFieldOptions(Schema.BaseDisplayCustomization.Visibility.TrueValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                Dim hidReadOnly = New CustomListFieldOptions(Schema.BaseDisplayCustomization.Visibility.FalseValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                With SchemaRef
                    dic.Add(.Fn(Schema.SecurityMonitor.Fields.Computer_Name), visReadOnly)
                    dic.Add(.Fn(Schema.SecurityMonitor.Fields.First_Name), visReadOnly)
                    ' Heartbeat is hidden along with HeartbeatVerification, Log_User_Out and
                    ' Message_To_User; the other five entries are visible.
                    dic.Add(.Fn(Schema.SecurityMonitor.Fields.Heartbeat), hidReadOnly)
                    dic.Add(.Fn(Schema.SecurityMonitor.Fields.IP_Address), visReadOnly)
                    dic.Add(.Fn(Schema.SecurityMonitor.Fields.Last_Name), visReadOnly)
                    dic.Add(.Fn(Schema.SecurityMonitor.Fields.Log_In_Time), visReadOnly)
                    dic.Add(.Fn(Schema.SecurityMonitor.Fields.HeartbeatVerification), hidReadOnly)
                    dic.Add(.Fn(Schema.SecurityMonitor.Fields.Log_User_Out), hidReadOnly)
                    dic.Add(.Fn(Schema.SecurityMonitor.Fields.Message_To_User), hidReadOnly)
                End With

                ' The visible, read-only-for-existing values passed here are the same two as
                ' visReadOnly, so the dictionary departs from them only in its hidden entries.
                Fill_CustomList(displaySchema, displayKey, Schema.BaseDisplayCustomization.Visibility.TrueValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, True, dic)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' Same sort as the insert/update key.
                    Return New String() {SchemaRef.Fn(Schema.SecurityMonitor.Fields.Last_Name)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

    End Class

End Class
End Namespace
