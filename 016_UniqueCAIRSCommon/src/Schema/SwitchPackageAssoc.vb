' Defines the SwitchPackageAssoc table, which pairs a switch GUID with a package GUID, for the
' shared schema-building interfaces. The column list is built on the first read of DBFields and
' then kept on the instance, and DBFieldItem, Fn and SQLJoin all resolve names through that kept
' list. CreateTableConstraints and CreateForeignKeyConstraints look the table up in the given
' DataSet by TableName, so a table with that name must already be in the DataSet when they run.
Imports Unique.Utilities

Namespace Schema
Partial Public Class SwitchPackageAssoc
    Implements IClsDatabaseSchema, Utilities.IClsDataDefinition

    Public Sub New()

    End Sub

#Region " Field Table Definition "
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
        Dim props As New Meta.DBSchema.MetaSchemaProperties
        ' Tags the table with the "Switch" action class, the same tag that each of the four tables
        ' in these files adds.
        props.ActionClass.Add("Switch")

        Return props
    End Function

#End Region

#Region " Field Look-ups "

    Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Public Shared ReadOnly Property TblName() As String
        Get
            Return "SwitchPackageAssoc"
        End Get
    End Property

    ''' <summary>
    ''' Builds the columns, stores them in m_DbFields and returns the same collection. Column names
    ''' come from the Fields enum member names through ToString, so renaming an enum member also
    ''' renames the column it defines and the key used to look it up.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(TableName, SwitchPackageAssoc.Fields.GUID.ToString, True, GetType(Guid)))
        m_DbFields.Add(New DBField(TableName, SwitchPackageAssoc.Fields.SwitchGUID.ToString, True, GetType(Guid)))
        m_DbFields.Add(New DBField(TableName, SwitchPackageAssoc.Fields.Package_GUID.ToString, True, GetType(Guid), , DbFieldDefault.NoDefault, Nothing, , , "Identifies the Package."))

        Return m_DbFields
    End Function

    ''' <summary>
    ''' The lookup key is the enum member's name, which matches the name GetFields passed when it
    ''' added the field.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    Public ReadOnly Property DBFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
        Get
            'This code will make it so the field list is lazy loaded.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If

            Return m_DbFields
        End Get
    End Property


    ''' <summary>
    ''' For example, Fn(Fields.GUID, True) returns "SwitchPackageAssoc." followed by the GUID
    ''' field's PermName. Without the flag it returns the bare PermName.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim fieldname As String = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                fieldname = TableName & "." & fieldname
            End If
            Return fieldname
        End Get
    End Property

    ''' <summary>
    ''' This builds "Table.Field&lt;Operator&gt;Value". Value is appended as given, so it must already be a
    ''' valid SQL operand.
    ''' </summary>
    Public Overloads Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' No spaces are added, so SQLJoin(Fields.GUID, "=", "X.Y") returns the qualified GUID name
        ' immediately followed by "=X.Y".
        Return Fn(WhichField, True) & [Operator] & Value
    End Function
#End Region

#Region " Relationship Definition "


    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Both foreign keys pass Rule.None as the delete rule and the update rule, while the other
        ' tables in these files use Rule.Cascade for at least one key.
        SwitchPackageBySoftwareLoad.RelateToPackageGuid(dsNew, TableName, Fn(Fields.Package_GUID), Rule.None, Rule.None)
        Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), Rule.None, Rule.None)
    End Sub

#End Region

#Region " Constraints "

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' The first constraint makes GUID unique. The second makes the SwitchGUID and Package_GUID
        ' pair unique, so a given package can be associated with a given switch only once.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.SwitchGUID), Fn(Fields.Package_GUID)})
    End Sub

#End Region

#Region " Indexes "

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

#End Region

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "Identifies the Switch, Software Load, and Package."
        End Get
    End Property
    Public Enum Fields
        Package_GUID
        SwitchGUID
        GUID
    End Enum
End Class
End Namespace
