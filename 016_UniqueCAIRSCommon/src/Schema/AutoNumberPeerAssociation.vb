' Defines a table that pairs two auto-number components, each held as an Int32 column whose
' dropdown lists values of the Component type from the auto-number schema. The column definitions
' are built the first time DBFields is read and cached in m_DbFields for the life of the instance.
' DBFieldItem, Fn and SQLJoin all read through that cache by enum member name. Of the three
' schema-creation methods, only CreateTableConstraints adds anything: a composite unique
' constraint over the pair.
Imports Unique.Utilities.DBField
Namespace Schema
Public Class AutoNumberPeerAssociation
    Implements IClsDatabaseSchema
    Implements Unique.Utilities.IClsDataDefinition

#Region "Metadata"
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
        Dim mp As New Unique.Meta.DBSchema.MetaSchemaProperties
        mp.ActionClass.Add("SystemSettings")

        Return mp
    End Function
#End Region 'Metadata

#Region "Fields"
    Public Enum Fields
        From_Component
        To_Component
    End Enum

    Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Looks a column up by the enum member's name. This works because GetFields registers each
    ''' column under Fields.X.ToString, so renaming an enum member also renames the column key.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Unique.Utilities.DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property

    Private m_DbFields As Unique.Utilities.DBFieldCollection
    Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' Returns the column's PermName, optionally prefixed with the table name and a dot. For a
    ''' PermName P in table T with IncludeTableInName True, the result is T.P.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim strFn As String = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                strFn = TableName & "." & strFn
            End If
            Return strFn
        End Get
    End Property
    ''' <summary>
    ''' Joins the table-qualified name, the operator and the value with nothing in between, so any
    ''' spaces must be part of Operator. For column P of table T, Operator " = " with Value "5"
    ''' gives T.P = 5.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Dim strFn As String = Fn(WhichField, True)
        SQLJoin = strFn & [Operator] & Value
    End Function
    ''' <summary>
    ''' Both columns take their dropdown from the same shared factory. The collection is stored in
    ''' m_DbFields and also returned, and DBFields stores that same object again.
    ''' </summary>
    Private Function GetFields() As Unique.Utilities.DBFieldCollection
        m_DbFields = New Unique.Utilities.DBFieldCollection

        Dim dbFieldFrom As New Unique.Utilities.DBField(TableName, Fields.From_Component.ToString, True, GetType(System.Int32), , , Nothing, , , "Related auto number compoment. Work orders, troubles, account numbers, auth codes...", False, Nothing)
        dbFieldFrom.DropdownManager = DropdownManagerForComponenet
        m_DbFields.Add(dbFieldFrom)

        Dim dbFieldTo As New Unique.Utilities.DBField(TableName, Fields.To_Component.ToString, True, GetType(System.Int32), , , Nothing, , , "Related auto number compoment. Work orders, troubles, account numbers, auth codes...", False, Nothing)
        dbFieldTo.DropdownManager = DropdownManagerForComponenet
        m_DbFields.Add(dbFieldTo)

        Return m_DbFields
    End Function
    Public Shared Function DropdownManagerForComponenet() As Unique.Utilities.DBField.DropdownManagerClass
        Dim ddlm As New Unique.Utilities.DBField.DropdownManagerClass(GetType(Unique.DTO.Table.AutoNumberSchema.Component))
        Return ddlm
    End Function
#End Region 'Fields

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "Relates components together so they can update increment count toegther"
        End Get
    End Property
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

    End Sub
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub
    ''' <summary>
    ''' The unique pair rejects a second row with the same From and To values. A row with the two
    ''' values swapped counts as a different pair and is allowed. dsNew must already hold a table
    ''' named TableName.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

        Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables.Item(TableName), New String() {Fn(AutoNumberPeerAssociation.Fields.From_Component), Fn(AutoNumberPeerAssociation.Fields.To_Component)})

    End Sub
End Class
End Namespace
