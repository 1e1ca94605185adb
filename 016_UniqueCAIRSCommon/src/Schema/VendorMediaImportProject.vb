' Describes the vendor media import project table to the schema framework: its fields, action
' classes, renamed or dropped columns, and the constraint, foreign key and index it adds to a
' DataSet. GetFields builds the field definitions once per instance, and DBFields caches them.
' DBFieldItem, Fn and SQLJoin all resolve names through that cache. The shared relationship
' helpers let other tables point a GUID column at this table's GUID.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
     Partial Public Class VendorMediaImportProject
          Implements IClsDatabaseSchema
          Implements Utilities.IClsDataDefinition
          Implements IClsChangedSchema

#Region "IClsDatabaseSchema"
          ''' <summary>
          ''' Builds a fresh MetaSchemaProperties on every call and registers the BillingAccount and
          ''' VendorInvoice action classes, in that order.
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
          ''' Old column names are literal strings because they are no longer Fields members.
          ''' Fiscal_Month is given with only a date, while Project_Name is paired with the current
          ''' Import_Name field name and a date.
          ''' </summary>
          Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
               GetChanges = New List(Of Utility.ChangeSchemaItem)
               GetChanges.Add(New Utility.ChangeSchemaItem("Fiscal_Month", New Date(2008, 11, 1)))
               GetChanges.Add(New Utility.ChangeSchemaItem("Project_Name", Fields.Import_Name.ToString, New Date(2009, 8, 5)))
          End Function

          ''' <summary>
          ''' Assigns the new collection to m_DbFields itself as well as returning it, so DBFields
          ''' ends up caching the same object. The numeric argument after the type appears only on
          ''' String fields.
          ''' </summary>
          Private Function GetFields() As Utilities.DBFieldCollection
               m_DbFields = New Utilities.DBFieldCollection

               m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
               m_DbFields.Add(New Utilities.DBField(TableName, Fields.VendorGUID.ToString, True, GetType(Guid), p_fieldDefaultValue:=Utilities.DbFieldDefault.RelationshipInsert, p_schemaRelationship:=Vendor.GUIDRelationship, p_fieldDescription:="The related vendor that the media is being imported for in this project."))
               m_DbFields.Add(New Utilities.DBField(TableName, Fields.Import_Name.ToString, False, GetType(String), 35, Utilities.DbFieldDefault.RelationshipInsert, p_fieldDescription:="The name of the media import project."))
               m_DbFields.Add(New Utilities.DBField(TableName, Fields.ExchangeRateGUID.ToString, False, GetType(Guid), p_fieldDefaultValue:=Utilities.DbFieldDefault.RelationshipInsert, p_schemaRelationship:=UCE_ExchangeRate.GUIDRelationship, p_fieldDescription:="The currency exchange rate."))

               ' Month is stored as a Byte, while its dropdown choices are driven by the Month
               ' type.
               Dim dbDDM As New Utilities.DBField.DropdownManagerClass(GetType(Month))
               m_DbFields.Add(New Utilities.DBField(TableName, Fields.Month.ToString, True, GetType(Byte), p_fieldDefaultValue:=Utilities.DbFieldDefault.RelationshipInsert, p_dropdownClass:=dbDDM, p_fieldDescription:="The month that the data to import relates to."))
               m_DbFields.Add(New Utilities.DBField(TableName, Fields.Fiscal_Year.ToString, True, GetType(String), 4, Utilities.DbFieldDefault.RelationshipInsert, p_fieldDescription:="The fiscal year that the data to import relates to."))
               m_DbFields.Add(New Utilities.DBField(TableName, Fields.Default_Install_Date.ToString, False, GetType(Date), p_fieldDefaultValue:=Utilities.DbFieldDefault.RelationshipInsert, p_fieldDescription:="The date that imported data with no install date should be set to.  If not specified, the current date is used."))

               Return m_DbFields
          End Function

          ''' <summary>
          ''' Lazy cache: GetFields runs only while m_DbFields is Nothing, so each instance builds
          ''' its field list once, on first access.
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
               ' GUID must be unique so that other tables can use it as the parent key through
               ' RelateToGuid.
               ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
          End Sub
          Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
               ' Rule.None for both delete and update means no action is taken on rows of this
               ' table when the related vendor row changes.
               Vendor.RelateToVendorGUID(dsNew, TableName, Fn(Fields.VendorGUID), Rule.None, Rule.None)
          End Sub

          Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
               ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.VendorGUID))
          End Sub

          ''' <summary>
          ''' The lookup key is the enum member's name, so each Fields member used must have been
          ''' added under that same name in GetFields.
          ''' </summary>
          Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
               Get
                    Return DBFields(WhichField.ToString)
               End Get
          End Property

          Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
               Get
                    ' Example: Fn(Fields.GUID, True) yields TableName, a dot, then the GUID
                    ' field's PermName; without the flag, only the PermName is returned.
                    Fn = DBFieldItem(WhichField).PermName
                    If IncludeTableInName Then Fn = TableName & "." & Fn
               End Get
          End Property
          Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
               ' Operator and Value are appended with nothing between them, so
               ' SQLJoin(Fields.VendorGUID, " = ", "@v") gives the qualified VendorGUID name
               ' followed by " = @v"; any spacing must come from the caller.
               Return Fn(WhichField, True) & [Operator] & Value
          End Function

          Public ReadOnly Property Description() As String
               Get
                    Return "A project for importing data from vendor files into the system for billing purposes."
               End Get
          End Property
          Public ReadOnly Property VisibleToUser() As Boolean
               Get
                    Return True
               End Get
          End Property

#End Region

#Region "Relationships"
          Friend Shared Function GUIDRelationship() As Utilities.DBField.SchemaRelationship
               ' A new instance is created only to read TableName. The relationship keys on GUID
               ' and passes Import_Name in its accompanying field list.
               Dim Tbl As New VendorMediaImportProject
               Return New Utilities.DBField.SchemaRelationship(Tbl, Fields.GUID.ToString, New String() {Fields.Import_Name.ToString})
          End Function

          Friend Shared Sub RelateToGuid(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_RelatedGuidFieldName As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
               Dim Tbl As New VendorMediaImportProject
               ' Links p_RelatedGuidFieldName in p_TableToRelate to this table's GUID column,
               ' passing the caller's delete and update rules through.
               ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, Tbl.TableName, p_RelatedGuidFieldName, Tbl.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
          End Sub

#End Region

         ''' <summary>
         ''' This class uses these members only through ToString, so their names, not their numeric
         ''' values, tie each one to the field collection.
         ''' </summary>
         Public Enum Fields
             Import_Name
             GUID
             VendorGUID
             ExchangeRateGUID
             Month
             Fiscal_Year
             Default_Install_Date
         End Enum
     End Class


End Namespace
