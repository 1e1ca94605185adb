' Describes the manufacturer table to the schema layer as twenty columns: a GUID key, a unique
' Manufacturer_Name, separate shipping and billing address blocks, contact details, a website and
' free-text Notes. GetFields builds the field list, and the DBFields property builds and caches it
' the first time it is read. DBFieldItem, Fn and SQLJoin all resolve column names through that
' cached list. CreateTableConstraints adds unique constraints to the table named TableName, which
' must already exist in the DataSet passed in. The shared RelateToManufacturerGUID and
' GUIDRelationship let other schema classes relate their columns to a manufacturer's GUID.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema

    Partial Public Class Manufacturer : Implements IClsDatabaseSchema
        Implements IClsDataDefinition

        Enum Fields
            GUID
            Manufacturer_Name
            Shipping_Address_Line_1
            Shipping_Address_Line_2
            Shipping_City
            Shipping_State
            Shipping_Country
            Shipping_Postal_Code
            Billing_Address_Line_1
            Billing_Address_Line_2
            Billing_City
            Billing_State
            Billing_Country
            Billing_Postal_Code
            Contact
            Telephone_Number
            Fax_Number
            Email_Address
            Url
            Notes
        End Enum
#Region "IClsDatabaseSchema Implementation"

        ''' <summary>
        ''' Unlike the other tables here, this one lists two action classes: EquipmentServiceMain
        ''' and this table's own name.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            GetMetaProperties = New MetaSchemaProperties()
            GetMetaProperties.ActionClass.Add("EquipmentServiceMain")
            GetMetaProperties.ActionClass.Add(TblName)
        End Function

        ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Creates the collection, stores it in m_DbFields and returns it, so a direct call throws
        ''' away any cached list. Each field name comes from a Fields member's ToString, which is
        ''' the same string DBFieldItem later looks up, so the enum and these Add calls must stay in
        ''' step.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            With m_DbFields
                ' GUID is added with only the first five arguments, without the default or
                ' description the other fields pass.
                .Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0))
                ' GUID and Manufacturer_Name are the only two fields that pass True as the third
                ' argument; every address, contact, website and notes field passes False.
                .Add(New DBField(TableName, Fields.Manufacturer_Name.ToString, True, GetType(System.String), 40, DbFieldDefault.NullGuid, , , , "Provides the Manufacturer Name for the item selected."))
                ' The shipping block allows 50 characters for each address line, 30 for city and
                ' state, 40 for country and 20 for postal code.
                .Add(New DBField(TableName, Fields.Shipping_Address_Line_1.ToString, False, GetType(system.String), 50, DbFieldDefault.NullGuid, , , , "Provides the Shipping Address for the selected Manufacturer."))
                .Add(New DBField(TableName, Fields.Shipping_Address_Line_2.ToString, False, GetType(system.String), 50, DbFieldDefault.NullGuid, , , , "Provides addition information on the Shipping Address for the selected Manufacturer if necessary."))
                .Add(New DBField(TableName, Fields.Shipping_City.ToString, False, GetType(System.String), 30, DbFieldDefault.NullGuid, , , , "Provides the Name of the City for the location of the selected Manufacturer."))
                .Add(New DBField(TableName, Fields.Shipping_State.ToString, False, GetType(System.String), 30, DbFieldDefault.NullGuid, , , , "Provides the Name of the State for the location of the selected Manufacturer."))
                .Add(New DBField(TableName, Fields.Shipping_Country.ToString, False, GetType(System.String), 40, DbFieldDefault.NullGuid, , , , "Provides the Name of the Country for the location of the selected Manufacturer."))
                .Add(New DBField(TableName, Fields.Shipping_Postal_Code.ToString, False, GetType(System.String), 20, DbFieldDefault.NullGuid, , , , "Provides the Postal Code information for the location of the selected Manufacturer."))
                ' The billing block repeats the shipping lengths column for column: 50, 50, 30,
                ' 30, 40 and 20.
                .Add(New DBField(TableName, Fields.Billing_Address_Line_1.ToString, False, GetType(System.String), 50, DbFieldDefault.NullGuid, , , , "Provides the Billing Address for the selected Manufacturer."))
                .Add(New DBField(TableName, Fields.Billing_Address_Line_2.ToString, False, GetType(system.String), 50, DbFieldDefault.NullGuid, , , , "Provides addition information on the Billing Address of the selected Manufacturer if necessary."))
                .Add(New DBField(TableName, Fields.Billing_City.ToString, False, GetType(System.String), 30, DbFieldDefault.NullGuid, , , , "Provides the Name of the City for the Billing location of the selected Manufacturer."))
                .Add(New DBField(TableName, Fields.Billing_State.ToString, False, GetType(System.String), 30, DbFieldDefault.NullGuid, , , , "Provides the Name of the State for the Billing location of the selected Manufacturer."))
                .Add(New DBField(TableName, Fields.Billing_Country.ToString, False, GetType(System.String), 40, DbFieldDefault.NullGuid, , , , "Provides the Name of the Country for the Billing location of the selected Manufacturer."))
                .Add(New DBField(TableName, Fields.Billing_Postal_Code.ToString, False, GetType(System.String), 20, DbFieldDefault.NullGuid, , , , "Provides the Postal Code information for the Billing location of the selected Manufacturer."))
                ' Contact is capped at 20 characters, the two phone numbers at 25 each, the email
                ' address at 30 and the website at 50.
                .Add(New DBField(TableName, Fields.Contact.ToString, False, GetType(System.String), 20, DbFieldDefault.NullGuid, , , , "Provides the name of the Main Contact at the selected Manufacturer."))
                .Add(New DBField(TableName, Fields.Telephone_Number.ToString, False, GetType(System.String), 25, DbFieldDefault.NullGuid, , , , "Provides the Telephone Number for the Contact at the selected Manufacturer."))
                .Add(New DBField(TableName, Fields.Fax_Number.ToString, False, GetType(System.String), 25, DbFieldDefault.NullGuid, , , , "Provides the Fax Number for the Contact at the selected Manufacturer."))
                .Add(New DBField(TableName, Fields.Email_Address.ToString, False, GetType(System.String), 30, DbFieldDefault.NullGuid, , , , "Provides the E-mail address for the Contact at the selected Manufacturer."))
                .Add(New DBField(TableName, Fields.Url.ToString, False, GetType(System.String), 50, DbFieldDefault.NullGuid, , , , "Provides the selected Manufacturer Website Address."))
                ' Notes is the only string column here that passes 0 as its length.
                .Add(New DBField(TableName, Fields.Notes.ToString, False, GetType(System.String), 0, DbFieldDefault.NullGuid, , , , "Allows the User to input Notes regarding Items Ordered from any selected Manufacturer."))
            End With
            Return m_DbFields
        End Function

        Private m_DbFields As DBFieldCollection

        ''' <summary>
        ''' Only the first read calls GetFields; later reads return the same collection.
        ''' </summary>
        ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Adds unique constraints on GUID and on Manufacturer_Name, so two rows cannot share a
        ''' manufacturer name. dsNew must already contain a table named TableName.
        ''' </summary>
        Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.Manufacturer_Name))
        End Sub


        ''' <summary>
        ''' Adds no foreign keys; other tables point at this one through RelateToManufacturerGUID
        ''' instead.
        ''' </summary>
        Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        End Sub


        Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub


        ''' <summary>
        ''' Finds the DBField by the enum member's name, for example Fields.Fax_Number looks up
        ''' "Fax_Number".
        ''' </summary>
        Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns PermName, or "TableName.PermName" when IncludeTableInName is True. SQLJoin uses
        ''' the second form.
        ''' </summary>
        ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim sReturn As String = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then sReturn = TableName & "." & sReturn
                Return sReturn
            End Get
        End Property

        ''' <summary>
        ''' Builds TableName.Column&lt;Operator&gt;Value with Value appended as given, so Value must already be
        ''' valid SQL text, such as a quoted literal or another qualified column.
        ''' </summary>
        Public Function SQLJoin(WhichField As Fields, [Operator] As String, Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

#End Region

        ''' <summary>
        ''' Makes a temporary Manufacturer only to get TableName and the GUID column's PermName. It
        ''' then calls ADOmod.CreateForeignKey from p_ManufacturerGUIDFieldToRelate in
        ''' p_TableToRelate to that column, and both rules default to Rule.None.
        ''' </summary>
        Friend Shared Sub RelateToManufacturerGUID(ByVal p_dsNew As DataSet, _
                                                    ByVal p_TableToRelate As String, _
                                                    ByVal p_ManufacturerGUIDFieldToRelate As String, _
                                                    Optional ByVal DeleteRule As System.Data.Rule = System.Data.Rule.None, _
                                                    Optional ByVal UpdateRule As System.Data.Rule = System.Data.Rule.None)
            Dim dep As New Manufacturer
            ADOmod.CreateForeignKey(p_dsNew, p_TableToRelate, dep.TableName, p_ManufacturerGUIDFieldToRelate, dep.Fn(Fields.GUID), DeleteRule, "", UpdateRule)

        End Sub

        ''' <summary>
        ''' Pairs the GUID and Manufacturer_Name field names, taken straight from the enum names
        ''' rather than PermName, in a SchemaRelationship built around a new instance.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim x As New Manufacturer
            GUIDRelationship = New DBField.SchemaRelationship(x, Manufacturer.Fields.GUID.ToString, Manufacturer.Fields.Manufacturer_Name.ToString)
        End Function

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property
        ''' <summary>
        ''' The text lists the column groups that GetFields defines, for display alongside the
        ''' table.
        ''' </summary>
        Public ReadOnly Property Description() As String
            Get
                Return "Provides detailed Manufacturer information related to any specific Item - Manufacturer Name, " & _
                        "Shipping and Billing Address or Addresses, City, State, Country,  " & _
                        "and Postal Code.  Also provides name of Contact at the Manufacturer, " & _
                        "Contact Information - Telephone, Fax, E-Mail address, Website (if any).  Allows Information Notes to be attached."
            End Get
        End Property

    End Class


End Namespace
