' Defines five association tables, each linking a billed assignment GUID to one kind of record:
' set main, set button, circuit, segment or organization. Each class describes its columns,
' uniqueness constraints and relations for schema building. Each class builds its
' DBFieldCollection lazily on the first read of DBFields, and Fn, the default DBFieldItem property
' and SQLJoin all read column names back out of that cached collection by enum name. The table
' named by TableName must already be in the DataSet handed to CreateTableConstraints and
' CreateForeignKeyConstraints, because both look it up by that name. Through
' IClsBilledAssignmentAssociationSchema each class reports its two linking column names and its
' BilledAssignment.ItemType, and returns itself as its own data definition.
Imports Unique.DTO.Table
Imports Unique.Utilities
Imports Unique.CAIRS.CirDTO


Namespace Schema


Partial Public Class BilledAssignmentSetMainAssoc
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    Implements IClsBilledAssignmentAssociationSchema


    ''' <summary>
    ''' Member names double as column keys: GetFields names each DBField with the member's ToString,
    ''' and DBFieldItem looks fields up with the same ToString. Renaming a member therefore renames
    ''' its column key, and every lookup through the enum follows.
    ''' </summary>
    Public Enum Fields
        BilledAssignmentGUID
        SetMainGUID
    End Enum


#Region "Component-Required Implementations"
    ''' <summary>
    ''' Returns a new MetaSchemaProperties on every call, tagged with the three ActionClass names
    ''' below, so changes a caller makes to the returned object are not seen by later callers.
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim response As New Meta.DBSchema.MetaSchemaProperties()
        response.ActionClass.Add("BillingAccount")
        response.ActionClass.Add("BilledAssignmentAccount")
        response.ActionClass.Add("SetManagement")
        Return response
    End Function

    ''' <summary>
    ''' One property implements both the association-schema TableName and the data-definition
    ''' TableOrViewName, so both interfaces report the same name, the value of TblName.
    ''' </summary>
    Public ReadOnly Property TableName() As String Implements IClsBilledAssignmentAssociationSchema.TableName, IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Cache for the field list; it stays Nothing until DBFields is first read and then holds that
    ''' same collection for the life of the object.
    ''' </summary>
    Private m_DbFields As DBFieldCollection

    ''' <summary>
    ''' Assigns a brand-new collection to m_DbFields and returns it, so a second call would drop the
    ''' earlier collection and any changes made to it; DBFields calls it only while the cache is
    ''' Nothing.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        ' Both columns are Guid typed with DbFieldDefault.NewGuid; the second uses the long
        ' constructor form, giving the remaining arguments explicitly as zero, empty string, False
        ' or Nothing.
        m_DbFields.Add(New DBField(Me.TableName, BilledAssignmentSetMainAssoc.Fields.BilledAssignmentGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.NewGuid))
        m_DbFields.Add(New DBField(Me.TableName, BilledAssignmentSetMainAssoc.Fields.SetMainGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.NewGuid, Nothing, Nothing, 0, "", False, Nothing, False, Nothing, Nothing))

        Return m_DbFields
    End Function
    ''' <summary>
    ''' The first read builds the collection through GetFields, and later reads return that same
    ''' instance, so Fn, DBFieldItem and SQLJoin all work against one shared list.
    ''' </summary>
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' Requests two uniqueness constraints on this table. The first, on SetMainGUID, has explicit
    ''' options: nonclustered and file group "Billing". The second, on BilledAssignmentGUID, uses
    ''' the two-argument overload with its own defaults. With both columns unique, a set main can
    ''' appear in only one row and a billed assignment in only one row, making the link one-to-one.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

        ' DataSet.Tables(name) yields Nothing when no table has that name, so the table must be
        ' added to dsNew before this method runs.
        Dim BCArgs As New ADOMod.BuildConstraintArgs With {.Table = dsNew.Tables(Me.TableName)}
        BCArgs.ClusteringOption = ADOMod.ClusterType.Nonclustered
        BCArgs.FileGroup = "Billing"
        ' Fn is called without the table prefix because the constraint names a column of this
        ' single table.
        BCArgs.SetFieldsToIndex(Fn(BilledAssignmentSetMainAssoc.Fields.SetMainGUID))
        ADOMod.CreateUNIQUEConstraint(BCArgs)
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(BilledAssignmentSetMainAssoc.Fields.BilledAssignmentGUID))

    End Sub
    ''' <summary>
    ''' Both rules on the billed assignment relation are Rule.None, so changes to a billed
    ''' assignment are not propagated here. Both rules on the set main relation are Rule.Cascade, so
    ''' updating or deleting a set main row carries through to its association row.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        BilledAssignment.RelateToBilledAssignmentGUID(dsNew, TableName, Fn(BilledAssignmentSetMainAssoc.Fields.BilledAssignmentGUID), System.Data.Rule.None, System.Data.Rule.None)
        SetMain.RelateToSetMainGuid(dsNew, TableName, Fn(BilledAssignmentSetMainAssoc.Fields.SetMainGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
    End Sub
    ''' <summary>
    ''' Adds nothing; the only column-level structures this class requests are the unique
    ''' constraints built in CreateTableConstraints.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

    ''' <summary>
    ''' Default property: obj(Fields.SetMainGUID) returns the DBField keyed by the enum name, going
    ''' through DBFields so the collection is built on first use.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As BilledAssignmentSetMainAssoc.Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property
    ''' <summary>
    ''' Returns the field's PermName, optionally prefixed with the table name and a dot; with
    ''' TableName "T", Fn(Fields.SetMainGUID, True) gives "T.SetMainGUID" when PermName equals the
    ''' enum name.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As BilledAssignmentSetMainAssoc.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim fieldName As String = Me.DBFieldItem(WhichField).PermName
            If IncludeTableInName Then fieldName = TableName & "." & fieldName
            Return fieldName
        End Get
    End Property
    Public Function SQLJoin(ByVal WhichField As BilledAssignmentSetMainAssoc.Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' Value is appended after Operator exactly as given. For example, SQLJoin(Fields.SetMainGUID,
        ' "=", "s.SetMainGUID") gives TableName & ".SetMainGUID=s.SetMainGUID" when PermName
        ' equals the enum name.
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

#End Region

#Region "Overridable Implementations"

#Region "Associations"

    ''' <summary>
    ''' Returns the enum name directly rather than the DBField's PermName, so it agrees with Fn only
    ''' while PermName equals the enum name.
    ''' </summary>
    ReadOnly Property BilledAssignmentGUIDFieldName() As String Implements IClsBilledAssignmentAssociationSchema.BilledAssignmentGUIDFieldName
        Get
            Return Fields.BilledAssignmentGUID.ToString
        End Get
    End Property
    ''' <summary>
    ''' Record side of the link: the column opposite BilledAssignmentGUIDFieldName, here holding the
    ''' set main GUID, again taken from the enum name rather than PermName.
    ''' </summary>
    Public ReadOnly Property RecordGuidFieldName() As String Implements IClsBilledAssignmentAssociationSchema.RecordGuidFieldName
        Get
            Return Fields.SetMainGUID.ToString
        End Get
    End Property

    ''' <summary>
    ''' Tells users of the association interface which BilledAssignment.ItemType the rows of this
    ''' table belong to; each of the five classes returns a different member.
    ''' </summary>
    Public ReadOnly Property AssignmentType() As Unique.DTO.Table.BilledAssignment.ItemType Implements IClsBilledAssignmentAssociationSchema.AssignmentType
        Get
            Return Unique.DTO.Table.BilledAssignment.ItemType.SetMain
        End Get
    End Property


#End Region

    ''' <summary>
    ''' VisibleToUser and Description are constants with no Implements clause, so code holding only
    ''' an interface reference cannot read them.
    ''' </summary>
    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "?"
        End Get
    End Property


#End Region

#Region "Interface Properties"
    ''' <summary>
    ''' Returns the same object, so the association view and the data-definition view share one
    ''' field cache and one table name.
    ''' </summary>
    Public ReadOnly Property SchemaDefinition() As IClsDataDefinition Implements IClsBilledAssignmentAssociationSchema.SchemaDefinition
        Get
            Return Me
        End Get
    End Property

#End Region


End Class

Partial Public Class BilledAssignmentSetButtonAssoc
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    Implements IClsBilledAssignmentAssociationSchema


    ''' <summary>
    ''' SetGUID is a third column that, unlike the other two, takes part in no constraint and no
    ''' relation of this class.
    ''' </summary>
    Public Enum Fields
        BilledAssignmentGUID
        SetButtonGUID
        SetGUID
    End Enum


#Region "Component-Required Implementations"
    ''' <summary>
    ''' Lists the same three action classes as BilledAssignmentSetMainAssoc.
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim response As New Meta.DBSchema.MetaSchemaProperties()
        response.ActionClass.Add("BillingAccount")
        response.ActionClass.Add("BilledAssignmentAccount")
        response.ActionClass.Add("SetManagement")
        Return response
    End Function

    Public ReadOnly Property TableName() As String Implements IClsBilledAssignmentAssociationSchema.TableName, IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Private m_DbFields As DBFieldCollection

    ''' <summary>
    ''' The first two fields follow the same pattern as the other association classes; only SetGUID
    ''' departs from it.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(Me.TableName, BilledAssignmentSetButtonAssoc.Fields.BilledAssignmentGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.NewGuid))
        m_DbFields.Add(New DBField(Me.TableName, BilledAssignmentSetButtonAssoc.Fields.SetButtonGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.NewGuid, Nothing, Nothing, 0, "", False, Nothing, False, Nothing, Nothing))
        ' SetGUID passes False as the third argument where the other two columns pass True,
        ' supplies no default, and omits the middle optional arguments before giving its
        ' description text in the tenth position.
        m_DbFields.Add(New DBField(Me.TableName, BilledAssignmentSetButtonAssoc.Fields.SetGUID.ToString, False, GetType(System.Guid), , , , , , "Set of the associated button (018 switch sync reads a set's button associations by it)"))

        Return m_DbFields
    End Function
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' Uniqueness is requested only on SetButtonGUID and BilledAssignmentGUID, so SetGUID may
    ''' repeat and several button rows can carry the same set.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

        Dim BCArgs As New ADOMod.BuildConstraintArgs With {.Table = dsNew.Tables(Me.TableName)}
        BCArgs.ClusteringOption = ADOMod.ClusterType.Nonclustered
        BCArgs.FileGroup = "Billing"
        BCArgs.SetFieldsToIndex(Fn(BilledAssignmentSetButtonAssoc.Fields.SetButtonGUID))
        ADOMod.CreateUNIQUEConstraint(BCArgs)
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(BilledAssignmentSetButtonAssoc.Fields.BilledAssignmentGUID))

    End Sub
    ''' <summary>
    ''' Only the billed assignment and set button columns are related here. SetGUID gets no foreign
    ''' key, so no update or delete rule ties it to another table.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        BilledAssignment.RelateToBilledAssignmentGUID(dsNew, TableName, Fn(BilledAssignmentSetButtonAssoc.Fields.BilledAssignmentGUID), System.Data.Rule.None, System.Data.Rule.None)
        SetButton.RelateToSetButtonGuid(dsNew, TableName, Fn(BilledAssignmentSetButtonAssoc.Fields.SetButtonGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
    End Sub
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As BilledAssignmentSetButtonAssoc.Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property
    ''' <summary>
    ''' IncludeTableInName defaults to False, which is the form the constraint and relation calls
    ''' above rely on.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As BilledAssignmentSetButtonAssoc.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim fieldName As String = Me.DBFieldItem(WhichField).PermName
            If IncludeTableInName Then fieldName = TableName & "." & fieldName
            Return fieldName
        End Get
    End Property
    Public Function SQLJoin(ByVal WhichField As BilledAssignmentSetButtonAssoc.Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

#End Region

#Region "Overridable Implementations"

#Region "Associations"

    ReadOnly Property BilledAssignmentGUIDFieldName() As String Implements IClsBilledAssignmentAssociationSchema.BilledAssignmentGUIDFieldName
        Get
            Return Fields.BilledAssignmentGUID.ToString
        End Get
    End Property
    ''' <summary>
    ''' The record column is SetButtonGUID, not SetGUID, so through the association interface billed
    ''' assignments link to buttons.
    ''' </summary>
    Public ReadOnly Property RecordGuidFieldName() As String Implements IClsBilledAssignmentAssociationSchema.RecordGuidFieldName
        Get
            Return Fields.SetButtonGUID.ToString
        End Get
    End Property

    Public ReadOnly Property AssignmentType() As Unique.DTO.Table.BilledAssignment.ItemType Implements IClsBilledAssignmentAssociationSchema.AssignmentType
        Get
            ' Returns ItemType.Old_SetButton, a different member from the ItemType.SetMain
            ' returned by BilledAssignmentSetMainAssoc.
            Return Unique.DTO.Table.BilledAssignment.ItemType.Old_SetButton
        End Get
    End Property


#End Region

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "?"
        End Get
    End Property


#End Region

#Region "Interface Properties"
    ''' <summary>
    ''' Returns Me, as in the other association classes, so callers reach DataFields and
    ''' TableOrViewName on this same instance.
    ''' </summary>
    Public ReadOnly Property SchemaDefinition() As IClsDataDefinition Implements IClsBilledAssignmentAssociationSchema.SchemaDefinition
        Get
            Return Me
        End Get
    End Property

#End Region


End Class


Partial Public Class BilledAssignmentCircuitAssoc
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    Implements IClsBilledAssignmentAssociationSchema


    Public Enum Fields
        BilledAssignmentGUID
        CircuitGUID
    End Enum


#Region "Component-Required Implementations"
    ''' <summary>
    ''' Besides the three action classes, this is the only association class here that also sets
    ''' AllowNewFromReport, turning it off on the returned properties.
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim response As New Meta.DBSchema.MetaSchemaProperties()
        response.ActionClass.Add("BillingAccount")
        response.ActionClass.Add("BilledAssignmentAccount")
        response.ActionClass.Add("Circuit")
        response.AllowNewFromReport = False
        Return response
    End Function

    Public ReadOnly Property TableName() As String Implements IClsBilledAssignmentAssociationSchema.TableName, IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Private m_DbFields As DBFieldCollection

    ''' <summary>
    ''' Same two-column shape as BilledAssignmentSetMainAssoc, with CircuitGUID as the record
    ''' column.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(Me.TableName, BilledAssignmentCircuitAssoc.Fields.BilledAssignmentGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.NewGuid))
        m_DbFields.Add(New DBField(Me.TableName, BilledAssignmentCircuitAssoc.Fields.CircuitGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.NewGuid, Nothing, Nothing, 0, "", False, Nothing, False, Nothing, Nothing))

        Return m_DbFields
    End Function
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' CircuitGUID gets the explicitly configured unique constraint (nonclustered, file group
    ''' "Billing"), and BilledAssignmentGUID gets the default one, so each circuit and each billed
    ''' assignment appear in at most one row.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

        Dim BCArgs As New ADOMod.BuildConstraintArgs With {.Table = dsNew.Tables(Me.TableName)}
        BCArgs.ClusteringOption = ADOMod.ClusterType.Nonclustered
        BCArgs.FileGroup = "Billing"
        BCArgs.SetFieldsToIndex(Fn(BilledAssignmentCircuitAssoc.Fields.CircuitGUID))
        ADOMod.CreateUNIQUEConstraint(BCArgs)
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(BilledAssignmentCircuitAssoc.Fields.BilledAssignmentGUID))

    End Sub
    ''' <summary>
    ''' Updating or deleting a circuit cascades to its association row, while the billed assignment
    ''' relation uses Rule.None for both rules.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        BilledAssignment.RelateToBilledAssignmentGUID(dsNew, TableName, Fn(BilledAssignmentCircuitAssoc.Fields.BilledAssignmentGUID), System.Data.Rule.None, System.Data.Rule.None)
        Circuit.RelateToCircuitGUID(dsNew, TableName, Fn(BilledAssignmentCircuitAssoc.Fields.CircuitGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
    End Sub
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

    ''' <summary>
    ''' Lookup goes by the enum name through DBFields, so it depends on GetFields having added a
    ''' field under that exact name.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As BilledAssignmentCircuitAssoc.Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property
    Public ReadOnly Property Fn(ByVal WhichField As BilledAssignmentCircuitAssoc.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim fieldName As String = Me.DBFieldItem(WhichField).PermName
            If IncludeTableInName Then fieldName = TableName & "." & fieldName
            Return fieldName
        End Get
    End Property
    ''' <summary>
    ''' The result puts the table-qualified column first, for example "T.CircuitGUID" followed by
    ''' Operator and Value exactly as passed.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As BilledAssignmentCircuitAssoc.Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

#End Region

#Region "Overridable Implementations"

#Region "Associations"

    ReadOnly Property BilledAssignmentGUIDFieldName() As String Implements IClsBilledAssignmentAssociationSchema.BilledAssignmentGUIDFieldName
        Get
            Return Fields.BilledAssignmentGUID.ToString
        End Get
    End Property
    ''' <summary>
    ''' Names CircuitGUID as the record column opposite BilledAssignmentGUID.
    ''' </summary>
    Public ReadOnly Property RecordGuidFieldName() As String Implements IClsBilledAssignmentAssociationSchema.RecordGuidFieldName
        Get
            Return Fields.CircuitGUID.ToString
        End Get
    End Property

    Public ReadOnly Property AssignmentType() As Unique.DTO.Table.BilledAssignment.ItemType Implements IClsBilledAssignmentAssociationSchema.AssignmentType
        Get
            ' Circuit rows report ItemType.Circuit, while the segment table below reports
            ' ItemType.Circuit_Segment.
            Return Unique.DTO.Table.BilledAssignment.ItemType.Circuit
        End Get
    End Property


#End Region

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "?"
        End Get
    End Property


#End Region

#Region "Interface Properties"
    Public ReadOnly Property SchemaDefinition() As IClsDataDefinition Implements IClsBilledAssignmentAssociationSchema.SchemaDefinition
        Get
            Return Me
        End Get
    End Property

#End Region


End Class




Partial Public Class BilledAssignmentSegmentAssoc
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    Implements IClsBilledAssignmentAssociationSchema


    Public Enum Fields
        BilledAssignmentGUID
        SegmentGUID
    End Enum


#Region "Component-Required Implementations"
    ''' <summary>
    ''' Uses the "Circuit" action class, like BilledAssignmentCircuitAssoc, but leaves
    ''' AllowNewFromReport at whatever MetaSchemaProperties sets by default.
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim response As New Meta.DBSchema.MetaSchemaProperties()
        response.ActionClass.Add("BillingAccount")
        response.ActionClass.Add("BilledAssignmentAccount")
        response.ActionClass.Add("Circuit")
        Return response
    End Function

    Public ReadOnly Property TableName() As String Implements IClsBilledAssignmentAssociationSchema.TableName, IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Private m_DbFields As DBFieldCollection

    ''' <summary>
    ''' SegmentGUID is built with the same long constructor form as the record columns of the other
    ''' classes.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(Me.TableName, BilledAssignmentSegmentAssoc.Fields.BilledAssignmentGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.NewGuid))
        m_DbFields.Add(New DBField(Me.TableName, BilledAssignmentSegmentAssoc.Fields.SegmentGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.NewGuid, Nothing, Nothing, 0, "", False, Nothing, False, Nothing, Nothing))

        Return m_DbFields
    End Function
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' Same pair of unique constraints, with SegmentGUID carrying the explicit nonclustered and
    ''' "Billing" options.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

        Dim BCArgs As New ADOMod.BuildConstraintArgs With {.Table = dsNew.Tables(Me.TableName)}
        BCArgs.ClusteringOption = ADOMod.ClusterType.Nonclustered
        BCArgs.FileGroup = "Billing"
        BCArgs.SetFieldsToIndex(Fn(BilledAssignmentSegmentAssoc.Fields.SegmentGUID))
        ADOMod.CreateUNIQUEConstraint(BCArgs)
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(BilledAssignmentSegmentAssoc.Fields.BilledAssignmentGUID))

    End Sub
    ''' <summary>
    ''' Updating or deleting a segment cascades to its association row through
    ''' Segment.RelateToSegmentGUID; the billed assignment side stays Rule.None.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        BilledAssignment.RelateToBilledAssignmentGUID(dsNew, TableName, Fn(BilledAssignmentSegmentAssoc.Fields.BilledAssignmentGUID), System.Data.Rule.None, System.Data.Rule.None)
        Segment.RelateToSegmentGUID(dsNew, TableName, Fn(BilledAssignmentSegmentAssoc.Fields.SegmentGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
    End Sub
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As BilledAssignmentSegmentAssoc.Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property
    ''' <summary>
    ''' Table prefixing is opt-in; constraint and relation code here passes the bare column name.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As BilledAssignmentSegmentAssoc.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim fieldName As String = Me.DBFieldItem(WhichField).PermName
            If IncludeTableInName Then fieldName = TableName & "." & fieldName
            Return fieldName
        End Get
    End Property
    Public Function SQLJoin(ByVal WhichField As BilledAssignmentSegmentAssoc.Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

#End Region

#Region "Overridable Implementations"

#Region "Associations"

    ReadOnly Property BilledAssignmentGUIDFieldName() As String Implements IClsBilledAssignmentAssociationSchema.BilledAssignmentGUIDFieldName
        Get
            Return Fields.BilledAssignmentGUID.ToString
        End Get
    End Property
    ''' <summary>
    ''' Names SegmentGUID as the record column opposite BilledAssignmentGUID.
    ''' </summary>
    Public ReadOnly Property RecordGuidFieldName() As String Implements IClsBilledAssignmentAssociationSchema.RecordGuidFieldName
        Get
            Return Fields.SegmentGUID.ToString
        End Get
    End Property

    Public ReadOnly Property AssignmentType() As Unique.DTO.Table.BilledAssignment.ItemType Implements IClsBilledAssignmentAssociationSchema.AssignmentType
        Get
            ' Returns ItemType.Circuit_Segment, the member that tells segment associations apart
            ' from circuit ones.
            Return Unique.DTO.Table.BilledAssignment.ItemType.Circuit_Segment
        End Get
    End Property


#End Region

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "?"
        End Get
    End Property


#End Region

#Region "Interface Properties"
    Public ReadOnly Property SchemaDefinition() As IClsDataDefinition Implements IClsBilledAssignmentAssociationSchema.SchemaDefinition
        Get
            Return Me
        End Get
    End Property

#End Region


End Class

Partial Public Class BilledAssignmentOrgAssoc
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    Implements IClsBilledAssignmentAssociationSchema


    Public Enum Fields
        BilledAssignmentGUID
        OrganizationGUID
    End Enum


#Region "Component-Required Implementations"
    ''' <summary>
    ''' Tags the table with the "Organization" action class in place of "SetManagement" or
    ''' "Circuit".
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim response As New Meta.DBSchema.MetaSchemaProperties()
        response.ActionClass.Add("BillingAccount")
        response.ActionClass.Add("BilledAssignmentAccount")
        response.ActionClass.Add("Organization")
        Return response
    End Function

    Public ReadOnly Property TableName() As String Implements IClsBilledAssignmentAssociationSchema.TableName, IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Private m_DbFields As DBFieldCollection

    ''' <summary>
    ''' OrganizationGUID is built with the same long constructor form as the record columns of the
    ''' other classes.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(Me.TableName, BilledAssignmentOrgAssoc.Fields.BilledAssignmentGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.NewGuid))
        m_DbFields.Add(New DBField(Me.TableName, BilledAssignmentOrgAssoc.Fields.OrganizationGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.NewGuid, Nothing, Nothing, 0, "", False, Nothing, False, Nothing, Nothing))

        Return m_DbFields
    End Function
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' Unique constraints again make the link one-to-one: OrganizationGUID gets the explicit
    ''' options, and BilledAssignmentGUID gets the defaults.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

        Dim BCArgs As New ADOMod.BuildConstraintArgs With {.Table = dsNew.Tables(Me.TableName)}
        BCArgs.ClusteringOption = ADOMod.ClusterType.Nonclustered
        BCArgs.FileGroup = "Billing"
        BCArgs.SetFieldsToIndex(Fn(BilledAssignmentOrgAssoc.Fields.OrganizationGUID))
        ADOMod.CreateUNIQUEConstraint(BCArgs)
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(BilledAssignmentOrgAssoc.Fields.BilledAssignmentGUID))

    End Sub
    ''' <summary>
    ''' The relation target comes from OrgData.RelateToOrganizationGUID; updating or deleting an
    ''' organization cascades to its association row, and the billed assignment side uses Rule.None.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        BilledAssignment.RelateToBilledAssignmentGUID(dsNew, TableName, Fn(BilledAssignmentOrgAssoc.Fields.BilledAssignmentGUID), System.Data.Rule.None, System.Data.Rule.None)
        OrgData.RelateToOrganizationGUID(dsNew, TableName, Fn(BilledAssignmentOrgAssoc.Fields.OrganizationGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
    End Sub
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As BilledAssignmentOrgAssoc.Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property
    ''' <summary>
    ''' Returns PermName, so if a DBField's PermName ever differs from its enum name, Fn and the
    ''' FieldName properties of this class return different strings.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As BilledAssignmentOrgAssoc.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim fieldName As String = Me.DBFieldItem(WhichField).PermName
            If IncludeTableInName Then fieldName = TableName & "." & fieldName
            Return fieldName
        End Get
    End Property
    Public Function SQLJoin(ByVal WhichField As BilledAssignmentOrgAssoc.Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

#End Region

#Region "Overridable Implementations"

#Region "Associations"

    ReadOnly Property BilledAssignmentGUIDFieldName() As String Implements IClsBilledAssignmentAssociationSchema.BilledAssignmentGUIDFieldName
        Get
            Return Fields.BilledAssignmentGUID.ToString
        End Get
    End Property
    ''' <summary>
    ''' Names OrganizationGUID as the record column opposite BilledAssignmentGUID.
    ''' </summary>
    Public ReadOnly Property RecordGuidFieldName() As String Implements IClsBilledAssignmentAssociationSchema.RecordGuidFieldName
        Get
            Return Fields.OrganizationGUID.ToString
        End Get
    End Property

    Public ReadOnly Property AssignmentType() As Unique.DTO.Table.BilledAssignment.ItemType Implements IClsBilledAssignmentAssociationSchema.AssignmentType
        Get
            ' Returns ItemType.Organization; like every class here, the value is fixed per class
            ' and independent of any row data.
            Return Unique.DTO.Table.BilledAssignment.ItemType.Organization
        End Get
    End Property


#End Region

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "?"
        End Get
    End Property


#End Region

#Region "Interface Properties"
    ''' <summary>
    ''' Returns Me, so the organization association and its data definition are one object with one
    ''' field cache.
    ''' </summary>
    Public ReadOnly Property SchemaDefinition() As IClsDataDefinition Implements IClsBilledAssignmentAssociationSchema.SchemaDefinition
        Get
            Return Me
        End Get
    End Property

#End Region


End Class


End Namespace
