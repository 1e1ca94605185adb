Imports Unique.CUtil.StringMod
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod

Namespace Schema
    Partial Public Class VendorInvoiceStatus
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim MetaInfo As New Meta.DBSchema.MetaSchemaProperties
            'associate this schema with these Meta.Action's ActionClass 
            MetaInfo.ActionClass.Add("BillingAccount")
            MetaInfo.ActionClass.Add("VendorInvoice")
            Return MetaInfo
        End Function

#Region " Table "
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        Private Function GetFields() As DBFieldCollection
            'create the collection to hold all of the DBFields for the table
            m_DbFields = New DBFieldCollection
            'now add individual fields to the field collection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
            'And New Field
            m_DbFields.Add(New DBField(TableName, Fields.Vendor_Invoice_Status.ToString, True, GetType(String), 100, DbFieldDefault.Empty,,, DBField.SqlAggregateType.Count, "Name to identify the status of an invoice."))
            Return m_DbFields
        End Function
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' GetFields both fills m_DbFields and returns it, so the field list is built once
                ' on first access. Calling GetFields again would replace the cached collection.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property
        Private m_DbFields As DBFieldCollection

        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Both the key and the status name must be unique, so two statuses with the same name
            ' are rejected in the DataSet.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
            CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(VendorInvoiceStatus.Fields.Vendor_Invoice_Status))
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            'there are no up-relationships in this table
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

#End Region

#Region " Table Specific Code "

        ''' <summary>
        ''' Member names are used as column names through ToString, so renaming a member renames the
        ''' column and breaks lookups by that name.
        ''' </summary>
        Public Enum Fields
            GUID
            Vendor_Invoice_Status
        End Enum


#End Region

#Region " IClsDataDefinition Implementation "

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                ' This works only because GetFields registers each field under the same enum name.
                ' For example, Fields.GUID finds the field named "GUID".
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim FullFieldName As String = WhichField.ToString
                ' For example, Fn(Fields.GUID, True) gives TableName & ".GUID", and without the
                ' flag it gives just "GUID".
                If IncludeTableInName Then FullFieldName = TableName & "." & FullFieldName
                Return FullFieldName
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Provides a status dropdown for Vendor Invoice records."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

#End Region
        ''' <summary>
        ''' Used to relate a new table to this table by its GUID
        ''' </summary>
        ''' <param name="p_dsNew">DataSet in which the new relationships should exist</param>
        ''' <param name="p_TableToRelate">Tablename to be related to this schema</param>
        ''' <param name="p_GUIDFieldToRelate">Fieldname which contains the GUID in the other table</param>
        ''' <param name="DeleteRule">Delete environment rule</param>
        ''' <param name="UpdateRule">Update environment rule</param>
        ''' <remarks></remarks>
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, _
                                ByVal p_GUIDFieldToRelate As String, _
                                ByVal DeleteRule As Data.Rule, ByVal UpdateRule As Data.Rule)
            Dim objFriend As New VendorInvoiceStatus
            ' An instance is created only to read this table's name and its GUID column name. The
            ' foreign key runs from the other table's field to this GUID.
            CreateForeignKey(p_dsNew, p_TableToRelate, objFriend.TableName, p_GUIDFieldToRelate, objFriend.Fn(Fields.GUID), _
                DeleteRule, "", UpdateRule)
        End Sub

        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            ' The relationship is keyed on GUID, with the status name as the only other column
            ' listed.
            Dim objFriend As New VendorInvoiceStatus
            'current table's related schema is this table by the GUID
            Dim retVal As New DBField.SchemaRelationship(objFriend, VendorInvoiceStatus.Fields.GUID.ToString, New String() {VendorInvoiceStatus.Fields.Vendor_Invoice_Status.ToString})
            Return retVal
        End Function
    End Class
End Namespace
