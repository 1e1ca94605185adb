' Describes the Vendor table's schema. It keeps a lazily built collection of field definitions
' keyed by the Fields enum, lookups that turn an enum member into a stored column name, and a hook
' that adds unique constraints to a DataSet. DBFields builds the collection on first access
' through GetFields and caches it in m_DbFields. DBFieldItem, Fn and SQLJoin all read through that
' cache, so column names come from each DBField's PermName rather than straight from the enum
' text. Shared helpers let other schema code add a foreign key to Vendor's GUID column or build a
' relationship on it.
Option Explicit On
Option Strict On
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
    ''' <summary>
    ''' One instance serves two interfaces. Instances hold only the field cache, so the shared
    ''' helpers below create a throwaway instance whenever they need a column name.
    ''' </summary>
    Public Class Vendor
        Implements IClsDatabaseSchema
        Implements Unique.Utilities.IClsDataDefinition

        ''' <summary>
        ''' Builds a new MetaSchemaProperties on every call with three action class entries. The
        ''' middle entry is TblName, so renaming the table constant also changes this list.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim objReturn As New MetaSchemaProperties()
            objReturn.ActionClass.Add("EquipmentServiceMain")
            objReturn.ActionClass.Add(TblName)
            objReturn.ActionClass.Add("VendorInvoice")
            Return objReturn
        End Function

        ''' <summary>
        ''' Serves as the table name stamped into every DBField built in GetFields and as the key
        ''' CreateTableConstraints uses to find the table in a DataSet. A DataSet built under a
        ''' different table name would not be found.
        ''' </summary>
        Public Const TblName As String = "Vendor"
        ''' <summary>
        ''' Returns the constant through the interface, so callers holding only IClsDataDefinition
        ''' get the same name as code using TblName directly.
        ''' </summary>
        Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        ''' <summary>
        ''' Assigns the new collection to m_DbFields as well as returning it, so any call replaces
        ''' the cached collection. Entries are added in the same order as the Fields enum. Each
        ''' entry's name is the enum member's ToString, and DBFieldItem looks fields up by that same
        ''' string. A Fields member without a matching Add here will fail at lookup time.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            ' New format for new DB Schema Class (replace DBSchema.vb)
            ' If isNameUnique is true, then it's name must be Unique and cannot duplicate other Unique fields with the same name (unless they
            ' are the Unique names of the same file/field (i.e., from a join query).
            ' You only find this information in the Data Dictionar (or the CAIRS.xls file).

            ' Dictionary Fields
            m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            ' Vendor_Name is the second entry flagged True, after GUID. These same two columns are
            ' the ones CreateTableConstraints makes unique in a DataSet.
            m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Name.ToString, True, GetType(System.String), 40, DbFieldDefault.TemplateDefault, , , , "Provides the Vendor Name for the item or service selected."))
            ' Shipping and billing blocks below use matching lengths: 50 for address lines, 30 for
            ' city and state, 40 for country and 20 for postal code. Keep them in step if one side
            ' changes.
            m_DbFields.Add(New DBField(Me.TableName, Fields.Shipping_Address_Line_1.ToString, False, GetType(System.String), 50, DbFieldDefault.TemplateDefault, , , , "Provides the Shipping Address for the Vendor."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Shipping_Address_Line_2.ToString, False, GetType(System.String), 50, DbFieldDefault.TemplateDefault, , , , "Provides addition information on the Shipping Address if necessary."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Shipping_City.ToString, False, GetType(System.String), 30, DbFieldDefault.TemplateDefault, , , , "Provides the Name of the City for the location of the Vendor."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Shipping_State.ToString, False, GetType(System.String), 30, DbFieldDefault.TemplateDefault, , , , "Provides the Name of the State for the location of the Vendor."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Shipping_Country.ToString, False, GetType(System.String), 40, DbFieldDefault.TemplateDefault, , , , "Provides the Name of the Country for the location of the  Vendor."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Shipping_Postal_Code.ToString, False, GetType(System.String), 20, DbFieldDefault.TemplateDefault, , , , "Provides the Postal Code information for the location of the Vendor."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Billing_Address_Line_1.ToString, False, GetType(System.String), 50, DbFieldDefault.TemplateDefault, , , , "Provides the Billing Address for the Vendor."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Billing_Address_Line_2.ToString, False, GetType(System.String), 50, DbFieldDefault.TemplateDefault, , , , "Provides addition information on the Billing Address in necessary."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Billing_City.ToString, False, GetType(System.String), 30, DbFieldDefault.TemplateDefault, , , , "Provides the Name of the City for the Billing location of the Vendor."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Billing_State.ToString, False, GetType(System.String), 30, DbFieldDefault.TemplateDefault, , , , "Provides the Name of the State for the Billing location of the Vendor."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Billing_Country.ToString, False, GetType(System.String), 40, DbFieldDefault.TemplateDefault, , , , "Provides the Name of the Country for the Billing location of the Vendor."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Billing_Postal_Code.ToString, False, GetType(System.String), 20, DbFieldDefault.TemplateDefault, , , , "Provides the Postal Code information for the Billing location of the Vendor."))
            ' Contact gets 20 characters, fewer than Vendor_Name's 40, so a contact name longer
            ' than that does not fit the declared length.
            m_DbFields.Add(New DBField(Me.TableName, Fields.Contact.ToString, False, GetType(System.String), 20, DbFieldDefault.TemplateDefault, , , , "Provides the name of the Contact at the Vendor."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Telephone_Number.ToString, False, GetType(System.String), 25, DbFieldDefault.TemplateDefault, , , , "Provides the Telephone Number for the Contact at the Vendor."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Fax_Number.ToString, False, GetType(System.String), 25, DbFieldDefault.TemplateDefault, , , , "Provides the Fax Number for the Contact at the Vendor."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Email_Address.ToString, False, GetType(System.String), 30, DbFieldDefault.TemplateDefault, , , , "Provides the E-mail address for the Contact at the Vendor."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Url.ToString, False, GetType(System.String), 50, DbFieldDefault.TemplateDefault, , , , "Provides the Vendor Website Address."))
            ' Notes is the only string entry here given a length of 0, unlike the fixed maxima on
            ' every other text field.
            m_DbFields.Add(New DBField(Me.TableName, Fields.Notes.ToString, False, GetType(System.String), 0, DbFieldDefault.TemplateDefault, , , , "Allows the User to input Notes regarding information relating to the Vendor."))
            ' The twenty-five miscellaneous fields share identical settings: not unique, string,
            ' length 255, template default and the same description. Each one needs a matching
            ' member in Fields.
            m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Miscellaneous_1.ToString, False, GetType(System.String), 255, DbFieldDefault.TemplateDefault, , , , "Provides additional information about the Vendor."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Miscellaneous_2.ToString, False, GetType(System.String), 255, DbFieldDefault.TemplateDefault, , , , "Provides additional information about the Vendor."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Miscellaneous_3.ToString, False, GetType(System.String), 255, DbFieldDefault.TemplateDefault, , , , "Provides additional information about the Vendor."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Miscellaneous_4.ToString, False, GetType(System.String), 255, DbFieldDefault.TemplateDefault, , , , "Provides additional information about the Vendor."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Miscellaneous_5.ToString, False, GetType(System.String), 255, DbFieldDefault.TemplateDefault, , , , "Provides additional information about the Vendor."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Miscellaneous_6.ToString, False, GetType(System.String), 255, DbFieldDefault.TemplateDefault, , , , "Provides additional information about the Vendor."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Miscellaneous_7.ToString, False, GetType(System.String), 255, DbFieldDefault.TemplateDefault, , , , "Provides additional information about the Vendor."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Miscellaneous_8.ToString, False, GetType(System.String), 255, DbFieldDefault.TemplateDefault, , , , "Provides additional information about the Vendor."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Miscellaneous_9.ToString, False, GetType(System.String), 255, DbFieldDefault.TemplateDefault, , , , "Provides additional information about the Vendor."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Miscellaneous_10.ToString, False, GetType(System.String), 255, DbFieldDefault.TemplateDefault, , , , "Provides additional information about the Vendor."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Miscellaneous_11.ToString, False, GetType(System.String), 255, DbFieldDefault.TemplateDefault, , , , "Provides additional information about the Vendor."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Miscellaneous_12.ToString, False, GetType(System.String), 255, DbFieldDefault.TemplateDefault, , , , "Provides additional information about the Vendor."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Miscellaneous_13.ToString, False, GetType(System.String), 255, DbFieldDefault.TemplateDefault, , , , "Provides additional information about the Vendor."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Miscellaneous_14.ToString, False, GetType(System.String), 255, DbFieldDefault.TemplateDefault, , , , "Provides additional information about the Vendor."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Miscellaneous_15.ToString, False, GetType(System.String), 255, DbFieldDefault.TemplateDefault, , , , "Provides additional information about the Vendor."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Miscellaneous_16.ToString, False, GetType(System.String), 255, DbFieldDefault.TemplateDefault, , , , "Provides additional information about the Vendor."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Miscellaneous_17.ToString, False, GetType(System.String), 255, DbFieldDefault.TemplateDefault, , , , "Provides additional information about the Vendor."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Miscellaneous_18.ToString, False, GetType(System.String), 255, DbFieldDefault.TemplateDefault, , , , "Provides additional information about the Vendor."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Miscellaneous_19.ToString, False, GetType(System.String), 255, DbFieldDefault.TemplateDefault, , , , "Provides additional information about the Vendor."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Miscellaneous_20.ToString, False, GetType(System.String), 255, DbFieldDefault.TemplateDefault, , , , "Provides additional information about the Vendor."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Miscellaneous_21.ToString, False, GetType(System.String), 255, DbFieldDefault.TemplateDefault, , , , "Provides additional information about the Vendor."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Miscellaneous_22.ToString, False, GetType(System.String), 255, DbFieldDefault.TemplateDefault, , , , "Provides additional information about the Vendor."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Miscellaneous_23.ToString, False, GetType(System.String), 255, DbFieldDefault.TemplateDefault, , , , "Provides additional information about the Vendor."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Miscellaneous_24.ToString, False, GetType(System.String), 255, DbFieldDefault.TemplateDefault, , , , "Provides additional information about the Vendor."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Vendor_Miscellaneous_25.ToString, False, GetType(System.String), 255, DbFieldDefault.TemplateDefault, , , , "Provides additional information about the Vendor."))

            ' Returns the very instance just stored in m_DbFields, so the caller and the cache
            ' share one collection.
            Return m_DbFields
        End Function

        ''' <summary>
        ''' Holds the cache. It is Nothing until DBFields is first read, and after that it is reused
        ''' for the life of the instance.
        ''' </summary>
        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' Every name-based member of this class routes through here, so the first call to
        ''' DBFieldItem, Fn or SQLJoin triggers the field build.
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                ' Builds only on the first read. Later reads return the cached collection without
                ' rebuilding it.
                If (m_DbFields Is Nothing) Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property
        ''' <summary>
        ''' Expects dsNew to already hold a table named by TableName. Two separate single-column
        ''' constraints are created, so GUID is unique on its own and Vendor_Name is unique on its
        ''' own. They are not unique as a pair. Column names come from Fn without the table prefix,
        ''' because they refer to columns inside that one table.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.Vendor_Name)})
        End Sub
        ''' <summary>
        ''' Vendor declares no foreign keys of its own. Tables that point at a vendor link to it
        ''' through RelateToVendorGUID instead.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        End Sub
        ''' <summary>
        ''' Declares no indexes for this table.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub
        ''' <summary>
        ''' Default property, so vendor(Fields.Contact) returns the Contact DBField. The lookup key
        ''' is the enum member's name, which must match the name used when the entry was added in
        ''' GetFields.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return Me.DBFields.Item(WhichField.ToString())
            End Get
        End Property
        ''' <summary>
        ''' Gives the PermName of the chosen field. With IncludeTableInName set to True it prefixes
        ''' the table name, so Fn(Fields.GUID, True) gives "Vendor." followed by the GUID field's
        ''' PermName.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            ' Returns the db field name
            Get
                Dim strReturn As String = DBFieldItem(WhichField).PermName
                If (IncludeTableInName = True) Then strReturn = TableName & "." & strReturn
                Return strReturn
            End Get
        End Property
        ''' <summary>
        ''' Concatenates the three parts with nothing between them. For example,
        ''' SQLJoin(Fields.GUID, " = ", "X.VendorGUID") gives the qualified GUID name, then " = ",
        ''' then "X.VendorGUID". Operator must therefore carry its own spacing, and Value must
        ''' already be a complete SQL expression.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return (Me.Fn(WhichField, True) & [Operator] & Value)
        End Function


        ''' <summary>
        ''' Lets another table's schema link one of its columns to Vendor's GUID column. A temporary
        ''' Vendor supplies the table name and the GUID column name through Fn, unqualified. Delete
        ''' and update rules default to Rule.None, so by default no cascading action is requested.
        ''' </summary>
        Friend Shared Sub RelateToVendorGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_VendorGUIDFieldToRelate As String, Optional ByVal DeleteRule As System.Data.Rule = System.Data.Rule.None, Optional ByVal UpdateRule As System.Data.Rule = System.Data.Rule.None)
            Dim objOtherTable As New Vendor
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, objOtherTable.TableName, p_VendorGUIDFieldToRelate, objOtherTable.Fn(Fields.GUID), _
                DeleteRule, "", UpdateRule)
        End Sub
        ''' <summary>
        ''' Builds a relationship on Vendor keyed by GUID, naming Vendor_Name and Telephone_Number
        ''' as its two further fields. These are passed as enum names via ToString, not as PermName
        ''' values from Fn.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim objVendor As Schema.Vendor = New Schema.Vendor
            Return New DBField.SchemaRelationship(objVendor, Fields.GUID.ToString, New String() {Fields.Vendor_Name.ToString, Fields.Telephone_Number.ToString})
        End Function

#Region "<Enumerations>"
        ''' <summary>
        ''' Member order mirrors the Add order in GetFields. Each member's name is also the key
        ''' DBFieldItem uses, so renaming a member means renaming the string passed in GetFields as
        ''' well.
        ''' </summary>
        Public Enum Fields
            GUID
            Vendor_Name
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
            Vendor_Miscellaneous_1
            Vendor_Miscellaneous_2
            Vendor_Miscellaneous_3
            Vendor_Miscellaneous_4
            Vendor_Miscellaneous_5
            Vendor_Miscellaneous_6
            Vendor_Miscellaneous_7
            Vendor_Miscellaneous_8
            Vendor_Miscellaneous_9
            Vendor_Miscellaneous_10
            Vendor_Miscellaneous_11
            Vendor_Miscellaneous_12
            Vendor_Miscellaneous_13
            Vendor_Miscellaneous_14
            Vendor_Miscellaneous_15
            Vendor_Miscellaneous_16
            Vendor_Miscellaneous_17
            Vendor_Miscellaneous_18
            Vendor_Miscellaneous_19
            Vendor_Miscellaneous_20
            Vendor_Miscellaneous_21
            Vendor_Miscellaneous_22
            Vendor_Miscellaneous_23
            Vendor_Miscellaneous_24
            Vendor_Miscellaneous_25
        End Enum
#End Region 'Enumerations

        ''' <summary>
        ''' Always returns True for this table.
        ''' </summary>
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property
        ''' <summary>
        ''' Returns fixed text that summarises the fields defined in GetFields. It is not generated
        ''' from the field collection, so it must be edited by hand when fields change.
        ''' </summary>
        Public ReadOnly Property Description As String
            Get
                Return ("Provides detailed Vendor information related to any specific Item - Vendor Name, Shipping and Billing Address or " &
                        "Addresses, City, State, Country,  and Postal Code.  Also provides name of Contact at the Vendor, Contact Information " &
                        "- Telephone, Fax, E-Mail address, Website (if any).  Allows Information Notes to be attached.")
            End Get
        End Property

    End Class
End Namespace
