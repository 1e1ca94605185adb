' Defines the table that translates a call type name found in a vendor media file into a call type
' record, one row per template and imported name. GetFields fills m_DbFields once through the
' DBFields cache, and the lookup helpers resolve names from it. The DataSet setup methods then add
' the uniqueness rules, foreign keys to the template and call type, and indexes.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
    Partial Public Class VendorMediaImportTemplateCallType
           Implements IClsDatabaseSchema
           Implements Utilities.IClsDataDefinition

#Region "IClsDatabaseSchema"
          ''' <summary>
          ''' Registers the same two action classes, in the same order, as the project table.
          ''' </summary>
          Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
               GetMetaProperties = New MetaSchemaProperties()
               GetMetaProperties.ActionClass.Add(StoredProcs.ActionClasses.BillingAccount.ToString())
               GetMetaProperties.ActionClass.Add(StoredProcs.ActionClasses.VendorInvoice.ToString())
          End Function

          Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
               Get
                    Return TblName
               End Get
          End Property

          ''' <summary>
          ''' The template reference carries no schema relationship here, while CallTypeGUID gets
          ''' one from UCE_CallTypes.
          ''' </summary>
          Private Function GetFields() As Unique.Utilities.DBFieldCollection
               m_DbFields = New Unique.Utilities.DBFieldCollection

               m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
               m_DbFields.Add(New Utilities.DBField(TableName, Fields.VendorMediaImportTemplateGUID.ToString, True, GetType(Guid), p_fieldDefaultValue:=Utilities.DbFieldDefault.RelationshipInsert, p_fieldDescription:="The related vendor media import template."))
               m_DbFields.Add(New Utilities.DBField(TableName, Fields.CallTypeGUID.ToString, True, GetType(Guid), p_fieldDefaultValue:=Utilities.DbFieldDefault.RelationshipInsert, p_schemaRelationship:=UCE_CallTypes.GUIDRelationship(Nothing), p_fieldDescription:="The related call type in cairs.net"))
               m_DbFields.Add(New Utilities.DBField(TableName, Fields.Imported_Call_Type.ToString, True, GetType(String), 45, Utilities.DbFieldDefault.RelationshipInsert, p_fieldDescription:="The call type being imported."))

               Return m_DbFields
          End Function

          ''' <summary>
          ''' Cached after the first call, so later calls return the same collection.
          ''' </summary>
          Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
               Get
                    If m_DbFields Is Nothing Then
                         m_DbFields = GetFields()
                    End If

                    Return m_DbFields
               End Get
          End Property

          Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
               ' The composite key lets each template hold a given imported call type name at most
               ' once, so a name in a file maps to a single call type for that template.
               ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.VendorMediaImportTemplateGUID), Fn(Fields.Imported_Call_Type))
               ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
          End Sub

          Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
               ' Cascade on the template link removes or updates these translation rows along with
               ' their template; the call type link uses Rule.None, which takes no action on these
               ' rows.
               VendorMediaImportTemplate.RelateToGuid(dsNew, TableName, Fn(Fields.VendorMediaImportTemplateGUID), Rule.Cascade, Rule.Cascade)
               UCE_CallTypes.RelateToGUID(dsNew, TableName, Fn(Fields.CallTypeGUID), Rule.None, Rule.None)
          End Sub

          Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
               ' Both foreign key columns get their own non-unique index; the template column also
               ' leads the composite unique constraint.
               ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.CallTypeGUID))
               ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.VendorMediaImportTemplateGUID))
          End Sub

          Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
               Get
                    Return DBFields(WhichField.ToString)
               End Get
          End Property

          Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
               Get
                    ' Example: Fn(Fields.CallTypeGUID, True) returns TableName, a dot, and that
                    ' field's PermName.
                    Fn = DBFieldItem(WhichField).PermName
                    If IncludeTableInName Then Fn = TableName & "." & Fn
               End Get
          End Property

          Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
               ' Concatenates with no separator, so any spaces around the operator must be
               ' supplied by the caller in Operator or Value.
               Return Fn(WhichField, True) & [Operator] & Value
          End Function

          Public ReadOnly Property Description() As String
               Get
                    Return "Used for translating call types from a name in a vendor media file to a name in cairs.net"
               End Get
          End Property
          Public ReadOnly Property VisibleToUser() As Boolean
               Get
                    Return True
               End Get
          End Property

#End Region


         ''' <summary>
         ''' Members are matched to fields by their names through ToString, not by their numeric
         ''' values.
         ''' </summary>
         Public Enum Fields
             GUID
             VendorMediaImportTemplateGUID
             CallTypeGUID
             Imported_Call_Type
             ImportedCallType
         End Enum
     End Class
End Namespace
