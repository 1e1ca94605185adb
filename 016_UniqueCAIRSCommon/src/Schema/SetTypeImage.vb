' Describes the SetTypeImage table, which pairs a set type GUID with a binary image, for schema
' creation and the data-definition interface. DBFields builds the field collection lazily into
' m_DbFields, and every name lookup goes through DBFieldItem to PermName. Schema setup makes
' SetTypeGUID unique, so each set type has at most one image row. It also links that column to the
' set type table with cascading delete and update, so removing or rekeying a set type carries its
' image row with it.
Imports Unique.Utilities

Namespace Schema
    Public Class SetTypeImage
        Implements IClsDatabaseSchema, IClsDataDefinition

        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "SetTypeImage"

        '//NOTE that the order below needs to be the same across: SetTypeImage
        Public Enum Fields
            SetTypeGUID
            Set_Image

        End Enum

        ''' <summary>
        ''' Each call returns a new object whose only action class is SetManagement.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim MetaProps As New Unique.Meta.DBSchema.MetaSchemaProperties

            'Set Action Classes so that this schema has the proper permissions
            '-------------
            MetaProps.ActionClass.Add("SetManagement")

            Return MetaProps
        End Function

        Public ReadOnly Property TableName() As String
            Get
                Return TblName
            End Get
        End Property

        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            ' No length or default is given for SetTypeGUID, unlike the GUID fields that default
            ' to a new Guid.
            m_DbFields.Add(New DBField(TableName, Fields.SetTypeGUID.ToString, True, GetType(System.Guid)))

            ' Images are typed as SqlBinary, so the column holds raw bytes.
            m_DbFields.Add(New DBField(TableName, Fields.Set_Image.ToString, True, GetType(System.Data.SqlTypes.SqlBinary),
                p_fieldDescription:="Provides Images of selected Set Types."))

            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields() As DBFieldCollection
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If

                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' The DataSet must already contain a table named SetTypeImage; the constraint on
            ' SetTypeGUID allows one image row per set type.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(Fields.SetTypeGUID)})
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' With Cascade for both rules, deleting a set type deletes its image row, and changing
            ' its GUID updates SetTypeGUID to match.
            SetType.RelateToSetTypeGuid(dsNew, Me.TableName, Me.Fn(Fields.SetTypeGUID), Rule.Cascade, Rule.Cascade)
        End Sub

        ''' <summary>
        ''' No indexes are defined for this table.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        'PermName based
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                ' Lookup is by enum name, so each Fields member must match a name that GetFields
                ' added.
                Return Me.DBFields.Item(WhichField.ToString)
            End Get
        End Property

        'This function was moved from Aliases to this inherited class. This change
        'also created a Meta File. Removed Aliases references
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim Purename As String

                ' Example: Set_Image with IncludeTableInName True gives "SetTypeImage." followed
                ' by that field's PermName.
                Purename = DBFieldItem(WhichField).PermName

                If IncludeTableInName = True Then
                    Return Me.TableName & "." & Purename
                Else
                    Return Purename
                End If
            End Get
        End Property

        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' Builds TableName.PermName<Operator>Value, with Value appended exactly as passed and no
            ' quoting.
            Return Me.Fn(WhichField, True) & [Operator] & Value
        End Function

        ''' <summary>
        ''' DB fields interface
        ''' </summary>
        Public ReadOnly Property DataFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' Forwards to DBFields, so both interfaces share the one cached collection.
                Return DBFields
            End Get
        End Property

        ''' <summary>
        ''' Gets the table or view name
        ''' </summary>
        Public ReadOnly Property TableOrViewName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TableName
            End Get
        End Property

        ''' <summary>
        ''' Gets if tne table visible to user
        ''' </summary>
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Identifies Set Types and provides an Image related to the selected Set Type."
            End Get
        End Property
    End Class
End Namespace
