' Defines the ImportCoreDataResults table for the IClsDataDefinition interface as two String
' columns named after the Fields enum. DataFields builds the column collection through GetFields
' on first use and caches it in m_DbFields. DBFieldItem, Fn and SQLJoin all read through that
' cache, so callers need no setup call first. Fn and SQLJoin take column names from each DBField's
' PermName rather than from the enum text.
Imports Unique.CUtil
Imports Unique.Cairs.APIBase
Imports Unique.Cairs.APIBase.Schema
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema

    ''' <summary>
    ''' Table to keep track all file's import results.
    ''' </summary>
    Public Class ImportCoreDataResults
        Implements IClsDataDefinition

        ''' <summary>
        ''' Stays Nothing until DataFields is first read; after that it holds the collection every
        ''' lookup uses.
        ''' </summary>
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "ImportCoreDataResults"

        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties _
 Implements IClsDataDefinition.GetMetaProperties
            GetMetaProperties = New Meta.DBSchema.MetaSchemaProperties
            GetMetaProperties.ActionClass.Add("Switch")
        End Function

        Public ReadOnly Property TableOrViewName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Replaces m_DbFields with a fresh collection each time it runs, so calling it outside the
        ''' lazy check in DataFields would discard the cached fields.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(Me.TableOrViewName, Fields.Data_To_Import.ToString, False, GetType(String),,,,,, _
                                            "None"))

            m_DbFields.Add(New DBField(Me.TableOrViewName, Fields.Action_Performed.ToString, False, GetType(String),,,,,, _
                                            "None"))

            Return m_DbFields
        End Function

        Public ReadOnly Property DataFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then   'You have to lazy-load this to make sure that it is not null when used in user-defined classes
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Looks a field up by the enum member's text, so each Fields name must match a name added
        ''' in GetFields for the lookup to reach it.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DataFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' With IncludeTableInName True, Action_Performed gives "ImportCoreDataResults." followed
        ''' by that field's PermName; with False, only the PermName.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim FieldName As String = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName Then FieldName = Me.TableOrViewName & "." & FieldName
                Return FieldName
            End Get
        End Property

        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' Builds Table.Column<Operator>Value with Value inserted as written, so a string literal must
            ' arrive already quoted.
            Return Me.Fn(WhichField, True) & [Operator] & Value
        End Function

        ''' <summary>
        ''' GetFields turns these member names into column names through ToString, so renaming a
        ''' member renames its column.
        ''' </summary>
        Public Enum Fields
            Data_To_Import
            Action_Performed
        End Enum

    End Class

End Namespace
