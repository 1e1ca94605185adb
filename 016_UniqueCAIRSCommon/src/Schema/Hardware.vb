' Defines two tables for the schema framework. Hardware is an inventory record keyed by GUID, with
' a unique identifier and optional links to hardware type, vendor, organization and site.
' BilledAssignmentHardwareAssoc ties one billed assignment to one hardware row. Each class builds
' its column list lazily into m_DbFields on the first read of DBFields. Its DataSet hooks then add
' unique constraints, foreign keys and indexes to tables looked up by TableName in the supplied
' DataSet, so those tables must already be there. Hardware also exposes shared helpers that other
' schemas call to point a GUID column at Hardware.
Option Explicit On

Imports System.Data.SqlClient
Imports Unique.Utilities
Imports System.Windows.Forms
Imports Unique.Utilities.MsgBox
Imports Unique.Meta.dbschema
Imports Unique.DTO
Imports Unique.DTO.Table

Namespace Schema


Partial Public Class Hardware
    Implements IClsDatabaseSchema, IClsDataDefinition

#Region "DB Mandatory Code"

#Region "Field Definitions"

#End Region   'Field Definitions

#Region "Table Name Properties"

    ''' <summary>
    ''' Uses the table name itself as the action class and allows work order attachments. It also
    ''' lists Hardware_Identifier among the fields that sync needs; because that entry comes from
    ''' Fn, it is the plain enum name.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim Props As MetaSchemaProperties

        Props = New MetaSchemaProperties
        Props.ActionClass.Add(TblName)
        Props.AllowWorkOrderAttachment = True
        Props.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.Hardware_Identifier))

        Return Props
    End Function

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

#End Region   'Table Name Properties

#Region "Field Definitions"

    ''' <summary>
    ''' Builds the 22 stored columns; the nine enum members after Hardware_Misc_5 get no column
    ''' here. Each foreign GUID column carries the relationship returned by its parent schema's
    ''' GUIDRelationship, and OrgData and Site are called with Nothing arguments.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGuid))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Hardware_Identifier.ToString, True, GetType(String), 150))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Hardware_Purchase_Date.ToString, False, GetType(DateTime), , , , , , "The date that the hardware was purchased."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.HardwareTypeGUID.ToString, False, GetType(Guid), , , Schema.HardwareType.GUIDRelationship, , , "Identifies the type of Hardware."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.VendorGUID.ToString, False, GetType(Guid), , , Schema.Vendor.GUIDRelationship))
        m_DbFields.Add(New DBField(Me.TableName, Fields.OrganizationGUID.ToString, False, GetType(Guid), , , Schema.OrgData.GUIDRelationship(Nothing)))
        m_DbFields.Add(New DBField(Me.TableName, Fields.SiteGUID.ToString, False, GetType(Guid), , , Schema.Site.GUIDRelationship(Nothing, False)))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Hardware_Manufacturer.ToString, False, GetType(String), 150))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Hardware_Model_Number.ToString, False, GetType(String), 150))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Hardware_Model_Description.ToString, False, GetType(String), 150))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Hardware_User_Name.ToString, False, GetType(String), 150))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Hardware_User_Phone.ToString, False, GetType(String), 150))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Hardware_User_Email.ToString, False, GetType(String), 150))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Hardware_Memo.ToString, False, GetType(String), 150))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Hardware_Date_1.ToString, False, GetType(Date)))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Hardware_Date_2.ToString, False, GetType(Date)))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Hardware_Date_3.ToString, False, GetType(Date)))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Hardware_Misc_1.ToString, False, GetType(String), 150))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Hardware_Misc_2.ToString, False, GetType(String), 150))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Hardware_Misc_3.ToString, False, GetType(String), 150))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Hardware_Misc_4.ToString, False, GetType(String), 150))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Hardware_Misc_5.ToString, False, GetType(String), 150))

        Return m_DbFields
    End Function

    ''' <summary>
    ''' The first read builds and caches the collection, and later reads return that same instance.
    ''' </summary>
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' Looks a column up by its enum name. Only the 22 members added in GetFields have entries.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return Me.DBFields.Item(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Returns the enum text directly and never touches DBFields, unlike the other schemas here. So
    ''' it also works for enum members that have no column, and it does not trigger GetFields. For
    ''' example, Fn(Fields.SiteGUID, True) gives TableName &amp; ".SiteGUID".
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim RetVal As String

            RetVal = WhichField.ToString
            If IncludeTableInName Then
                RetVal = TableName & "." & RetVal
            End If

            Return RetVal
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "Keeps track of Hardware."
        End Get
    End Property

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Adds two separate unique constraints: no two rows may share a GUID, and no two may share a
    ''' Hardware_Identifier. dsNew must already contain a table named TableName.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.Hardware_Identifier))
    End Sub

    ''' <summary>
    ''' Links the four optional GUID columns to their parent tables. Delete and update both use
    ''' Rule.None, so changes to a parent row are not propagated to Hardware rows.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        Vendor.RelateToVendorGUID(dsNew, TableName, Fn(Fields.VendorGUID), Rule.None, Rule.None)
        OrgData.RelateToOrganizationGUID(dsNew, TableName, Fn(Fields.OrganizationGUID), Rule.None, Rule.None)
        HardwareType.RelateToGUID(dsNew, TableName, Fn(Fields.HardwareTypeGUID), Rule.None, Rule.None)
        Site.RelateToSiteGuid(dsNew, TableName, Fn(Fields.SiteGUID), Rule.None, Rule.None)
    End Sub

    ''' <summary>
    ''' Adds a non-unique index on each of the four foreign key columns. GUID and
    ''' Hardware_Identifier get unique constraints in CreateTableConstraints instead.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.VendorGUID))
        CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SiteGUID))
        CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.OrganizationGUID))
        CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.HardwareTypeGUID))
    End Sub

    ''' <summary>
    ''' Other schemas call this to create a foreign key from p_GUIDFieldToRelate in p_TableToRelate
    ''' to Hardware's GUID column. A throwaway Hardware instance supplies the table and column
    ''' names, and the delete and update rules are passed through unchanged.
    ''' </summary>
    Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Data.Rule, ByVal UpdateRule As Data.Rule)
        Dim Test As New Hardware

        CreateForeignKey(p_dsNew, p_TableToRelate, Test.TableName, p_GUIDFieldToRelate, Test.Fn(Hardware.Fields.GUID), DeleteRule, "", UpdateRule)

    End Sub

    ''' <summary>
    ''' Builds the relationship a referencing DBField uses to point at Hardware.GUID.
    ''' Hardware_Identifier is the only entry in the accompanying string array.
    ''' </summary>
    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship

        Dim Test As New Hardware

        Return New DBField.SchemaRelationship(Test, Hardware.Fields.GUID.ToString, New String() {Hardware.Fields.Hardware_Identifier.ToString})

    End Function

#End Region   'Field Definitions

#End Region   'DB Mandatory Code

    ''' <summary>
    ''' Column names come from ToString, so reordering the members does not rename any column. The
    ''' last nine members have no column in GetFields.
    ''' </summary>
    Public Enum Fields
        Hardware_Identifier
        GUID
        Hardware_Purchase_Date
        HardwareTypeGUID
        VendorGUID
        OrganizationGUID
        SiteGUID
        Hardware_Manufacturer
        Hardware_Model_Number
        Hardware_Model_Description
        Hardware_User_Name
        Hardware_User_Phone
        Hardware_User_Email
        Hardware_Memo
        Hardware_Date_1
        Hardware_Date_2
        Hardware_Date_3
        Hardware_Misc_1
        Hardware_Misc_2
        Hardware_Misc_3
        Hardware_Misc_4
        Hardware_Misc_5
        HardwareKey
        DirectoryNumber
        Organization
        Equipment_Flag
        Platform_Name
        Assigned_Org_GUID
        Hardware_Type_GUID
        Assigned_Site_GUID
        Manufacturer_GUID
    End Enum
End Class

''' <summary>
''' This class can be used to build an association between Billed Assignments and other unique schema.
''' For example, this class is used to bill for Customer Premise Equipment (CPE).
''' </summary>
''' <remarks></remarks>
Partial Public Class BilledAssignmentHardwareAssoc
    Implements IClsDatabaseSchema, IClsDataDefinition, IClsBilledAssignmentAssociationSchema

#Region "DB Mandatory Code"

#Region "Table Name Properties"

    ''' <summary>
    ''' Registers three action classes: billing account, billed assignment account and Hardware.
    ''' AllowNewFromReport is switched off.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim Props As MetaSchemaProperties

        Props = New MetaSchemaProperties
        Props.ActionClass.Add("BillingAccount")
        Props.ActionClass.Add("BilledAssignmentAccount")
        Props.ActionClass.Add("Hardware")
        Props.AllowNewFromReport = False

        Return Props
    End Function

    Public ReadOnly Property TableName() As String Implements IClsBilledAssignmentAssociationSchema.TableName, IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

#End Region   'Table Name Properties

#Region "Field Definitions"

    ''' <summary>
    ''' Two GUID columns, one for each side of the association.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(Me.TableName, Fields.BilledAssignmentGUID.ToString, True, GetType(Guid)))
        m_DbFields.Add(New DBField(Me.TableName, Fields.HardwareGUID.ToString, True, GetType(Guid), , , , , , ""))
        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' Both columns get a unique constraint, which makes the link one-to-one: a hardware row
    ''' appears at most once, and so does a billed assignment. The HardwareGUID constraint goes
    ''' through BuildConstraintArgs to ask for a nonclustered constraint in the "Billing" file
    ''' group.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        Dim Args As New BuildConstraintArgs

        Args.Table = dsNew.Tables(TableName)
        Args.ClusteringOption = ClusterType.NonClustered
        Args.FileGroup = "Billing"
        Args.SetFieldsToIndex(New String() {Fn(Fields.HardwareGUID)})
        CreateUNIQUEConstraint(Args)

        CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.BilledAssignmentGUID))
    End Sub

    ''' <summary>
    ''' The billed-assignment link uses Rule.None, but the Hardware link cascades. Deleting a
    ''' Hardware row therefore removes its association row, and a changed Hardware GUID is carried
    ''' over.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        'created from BilledAssignment
        BilledAssignment.RelateToBilledAssignmentGUID(dsNew, TableName, Fn(Fields.BilledAssignmentGUID), Rule.None, Rule.None)
        'Hardware
        Schema.Hardware.RelateToGUID(dsNew, TableName, Fn(Fields.HardwareGUID), Rule.Cascade, Rule.Cascade)

    End Sub

    ''' <summary>
    ''' Adds no indexes; the two unique constraints are the only extra structure for this table.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return Me.DBFields.Item(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Reads PermName from the field collection, unlike Hardware.Fn, so the first call builds
    ''' DBFields.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim RetVal As String

            RetVal = Me.DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                RetVal = TableName & "." & RetVal
            End If

            Return RetVal
        End Get
    End Property

    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String

        Return Fn(WhichField, True) & [Operator] & Value

    End Function

#End Region   'Field Definitions

#End Region   'DB Mandatory Code

#Region "IClsBilledAssignmentAssociationSchema Interface"

    ''' <summary>
    ''' These interface members return the enum text directly, not PermName.
    ''' </summary>
    Public ReadOnly Property BilledAssignmentGUIDFieldName As String Implements IClsBilledAssignmentAssociationSchema.BilledAssignmentGUIDFieldName
        Get
            Return Fields.BilledAssignmentGUID.ToString()
        End Get
    End Property

    Public ReadOnly Property RecordGuidFieldName As String Implements IClsBilledAssignmentAssociationSchema.RecordGuidFieldName
        Get
            Return Fields.HardwareGUID.ToString
        End Get
    End Property

    Public ReadOnly Property AssignmentType As Unique.DTO.Table.BilledAssignment.ItemType Implements IClsBilledAssignmentAssociationSchema.AssignmentType
        Get
            ' Every assignment linked through this table is billed as the Hardware item type.
            Return Unique.DTO.Table.BilledAssignment.ItemType.Hardware
        End Get
    End Property

#End Region   'IClsBilledAssignmentAssociationSchema Interface

    ''' <summary>
    ''' Returns False, whereas Hardware returns True.
    ''' </summary>
    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "?"
        End Get
    End Property

    ''' <summary>
    ''' Returns this instance, so callers using the interface reach the same cached DBFields.
    ''' </summary>
    Public ReadOnly Property SchemaDefinition As IClsDataDefinition Implements IClsBilledAssignmentAssociationSchema.SchemaDefinition
        Get
            Return Me
        End Get
    End Property
    Public Enum Fields
        BilledAssignmentGUID
        HardwareGUID
    End Enum
End Class


End Namespace
