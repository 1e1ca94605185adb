' Plain data holders that describe database structure. ConstraintAndIndexInfo names a constraint
' or index with its table, kind, file group and column. ForeignKeyInfo adds the referenced table
' and column. MissingIndexInfo carries column lists as text.
Imports System.ComponentModel.DataAnnotations

Namespace Root.DAOCore.DDL.Component

    Public Class ConstraintAndIndexInfo

        Public Name As String
        Public TableName As String
        Public IndexType As EnumIndexType

        Public FileGroupName As String
        Public Column As String


        ''' <summary>
        ''' Returning Name makes lists and debugger views show the constraint or index name.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Name
        End Function

        Public Enum EnumIndexType
            Constraint
            Index
            Unique
            Foreign_Key
            Primary_Key
        End Enum

    End Class

    Public Class ForeignKeyInfo
        Inherits ConstraintAndIndexInfo

        Public PrimaryKeyTable As String
        Public PrimaryKeyColumn As String

        ''' <summary>
        ''' This read-only field hides the base IndexType. The constructor sets both to Foreign_Key,
        ''' so code reading through either a base or a derived reference sees the same kind.
        ''' </summary>
        Public Shadows ReadOnly IndexType As EnumIndexType
        Public Sub New()
            IndexType = EnumIndexType.Foreign_Key
            MyBase.IndexType = EnumIndexType.Foreign_Key
        End Sub

    End Class

    Public Class MissingIndexInfo

        Public TableName As String
        Public EqualityCoulumns As String
        Public InequalityCoulumns As String
        Public IncludedCoulumns As String

    End Class

End Namespace
