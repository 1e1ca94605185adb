' Defines the table of imported ports: at most one row for each port name on each switch, holding
' the port's name, card type and card name, start option and status. The column list is built once
' per instance and cached as a clone. DBFieldItem, Fn and SQLJoin turn a Fields member into its
' column through that cache. The constraint and foreign key methods expect the DataSet to already
' hold a table named by TableName, and no indexes are created.
Namespace Schema
Partial Public Class PortImport
    Implements IClsDatabaseSchema
    Implements Unique.Utilities.IClsDataDefinition

    ''' <summary>
    ''' Each member's name is both the column name GetFields gives its field and the key DBFieldItem
    ''' looks up.
    ''' </summary>
    Public Enum Fields
        GUID
        SwitchGUID
        Port_Name
        Card_Type
        Card_Name
        Start_Option
        Status
    End Enum


    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
        Dim answer As New Unique.Meta.DBSchema.MetaSchemaProperties
        answer.ActionClass.Add("Switch")
        Return answer
    End Function

    Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Port_Name and Card_Name use the same lengths as the matching PortDetail columns, 40 and 50,
    ''' so a value that fits one fits the other. Card_Type, Start_Option and Status are Bytes with
    ''' no dropdown attached.
    ''' </summary>
    Private Function GetFields() As Unique.Utilities.DBFieldCollection
        m_DbFields = New Unique.Utilities.DBFieldCollection

        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, Unique.Utilities.DbFieldDefault.UniqueIdentify))
        Dim l_TheField As Unique.Utilities.DBField = New Unique.Utilities.DBField(Me.TableName, Fields.SwitchGUID.ToString, True, GetType(System.Guid))
        m_DbFields.Add(l_TheField)
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Port_Name.ToString, True, GetType(System.String), 40))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Card_Type.ToString, True, GetType(System.Byte)))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Card_Name.ToString, True, GetType(System.String), 50))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Start_Option.ToString, True, GetType(System.Byte)))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Status.ToString, True, GetType(System.Byte)))
        Return m_DbFields
    End Function

    Private m_DbFields As Unique.Utilities.DBFieldCollection
    Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
        Get
            ' The first read builds the columns and keeps a clone; later reads return that same
            ' collection.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields.Clone
            End If
            Return m_DbFields
        End Get
    End Property


    ''' <summary>
    ''' Besides a unique GUID, the pair SwitchGUID and Port_Name is unique. Unlike PortDetail's key,
    ''' no Channel column takes part.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Fn(Fields.GUID)})
        Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Fn(Fields.SwitchGUID), Fn(Fields.Port_Name)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' SwitchGUID is tied to the switch table through Switch.RelateToGroupGUID.
        Switch.RelateToGroupGUID(dsNew, Me.TableName, Fn(Fields.SwitchGUID))
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Unique.Utilities.DBField
        Get
            Return (DBFields(WhichField.ToString))
        End Get
    End Property
    ''' <summary>
    ''' Returns PermName, with the table name and a dot in front when IncludeTableInName is set;
    ''' SQLJoin always uses that prefixed form.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
        Get
            Dim sRtn As String = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                sRtn = TableName & "." & sRtn
            End If
            Return sRtn
        End Get
    End Property

    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Unique.Utilities.ADOMod.SQLJoin(Fn(WhichField, True), [Operator], Value)
    End Function

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return ""
        End Get
    End Property
End Class
End Namespace
