' Describes SubscriberPasswordRequirements, a settings table that holds password rules: the length
' bounds, the set of allowed special characters, and the minimum counts of special, numeric,
' uppercase and lowercase characters. DBFields builds the column definitions on first access and
' caches them. Fn takes each column name from the DBField's PermName through DBFieldItem, not from
' the enum text. SQLJoin builds on Fn to make a comparison fragment qualified with the table name.
Option Explicit On
Option Strict On

Imports Unique.CUtil
Imports Unique.Meta
Imports Unique.Utilities

Namespace Schema
Public Class SubscriberPasswordRequirements : Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    Public Const TblName As String = "SubscriberPasswordRequirements"

    Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim ret As New DBSchema.MetaSchemaProperties
        ret.ActionClass.Add("Subscribers")

        Return ret
    End Function

    'ADD this line to the schema objects
    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return SubscriberPasswordRequirements.TblName
        End Get
    End Property

    'ADD an enum for each field.  this is required.
    Public Enum Fields
        ID
        Minimum_Length
        Maximum_Length
        Special_Characters
        Number_Of_Special_Characters
        Number_Of_Numeric_Characters
        Number_Of_Uppercase_Letters
        Number_Of_Lowercase_Letters
    End Enum

    Private m_DbFields As DBFieldCollection
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        ' ID is a Byte key, not a GUID, and it is the only column given a unique constraint.
        m_DbFields.Add(New DBField(TableName, Fields.ID.ToString, True, GetType(Byte), , DbFieldDefault.Required))
        m_DbFields.Add(New DBField(TableName, Fields.Minimum_Length.ToString, True, GetType(Int32), , DbFieldDefault.Required, , , , "Minimum length of password"))
        m_DbFields.Add(New DBField(TableName, Fields.Maximum_Length.ToString, True, GetType(Int32), , DbFieldDefault.Required, , , , "Maximum length of password"))
        m_DbFields.Add(New DBField(TableName, Fields.Special_Characters.ToString, True, GetType(String), 50, DbFieldDefault.Required, , , , "Special characters used for password"))
        m_DbFields.Add(New DBField(TableName, Fields.Number_Of_Special_Characters.ToString, True, GetType(Int32), , DbFieldDefault.Required, , , , "Number of Special Characters required; if 0 then none required."))
        m_DbFields.Add(New DBField(TableName, Fields.Number_Of_Numeric_Characters.ToString, True, GetType(Int32), , DbFieldDefault.Required, , , , "Number of Numeric Characters required; if 0 then none required."))
        m_DbFields.Add(New DBField(TableName, Fields.Number_Of_Uppercase_Letters.ToString, True, GetType(Int32), , DbFieldDefault.Required, , , , "Number of UPPERCASE letters required; if 0 then none required."))
        m_DbFields.Add(New DBField(TableName, Fields.Number_Of_Lowercase_Letters.ToString, True, GetType(Int32), , DbFieldDefault.Required, , , , "Number of lowercase letters required; if 0 then none required."))
        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' The first read fills m_DbFields, and every later read reuses the same collection.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

        ' dsNew must already contain this table, because the DataTableCollection indexer returns
        ' Nothing for a missing name.
        CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Me.Fn(Fields.ID)})

    End Sub
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints


    End Sub
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        Return
    End Sub


    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            ' The enum name is the collection key, so GetFields must register each column under
            ' the matching Fields name.
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
        Get
            ' This goes through DBFieldItem, so the first call also makes DBFields build the
            ' collection. The returned name is whatever PermName the DBField reports, which need
            ' not be the enum text.
            Dim ret As String = Me.DBFieldItem(WhichField).PermName
            If IncludeTableInName = True Then
                ret = TableName & "." & ret
            End If
            Return ret
        End Get
    End Property

    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' Joins the parts with no spaces and no quoting. If Minimum_Length's PermName is
        ' "Minimum_Length", then SQLJoin(Fields.Minimum_Length, " >= ", "8") returns
        ' "SubscriberPasswordRequirements.Minimum_Length >= 8". String values must arrive already
        ' quoted, and any spacing must be inside Operator.
        Return Me.Fn(WhichField, True) & [Operator] & Value
    End Function

   
    ReadOnly Property Description As String
        Get
            Return "Table with only one row of Password Requirements."
        End Get
    End Property

    ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property


End Class
End Namespace
