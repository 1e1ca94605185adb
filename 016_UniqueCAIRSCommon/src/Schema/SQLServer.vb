' Defines the SuggestedIndexes table, nested inside the SQLServer class, so callers reach it as
' SQLServer.SuggestedIndexes. Its five String columns hold a table name, the columns suggested for
' an index on it, and how much the index would help, as the field descriptions state. DataFields
' builds the collection lazily through GetFields and caches it in m_DbFields, and DBFieldItem
' looks fields up in it by enum text. Fn and SQLJoin build names from the enum text alone, so they
' never touch the collection.
Imports Unique.CUtil
Imports Unique.Cairs.APIBase
Imports Unique.Cairs.APIBase.Schema
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
    Public Class SQLServer
        Public Class SuggestedIndexes
            Implements IClsDataDefinition

            Private m_DbFields As DBFieldCollection
            Public Const TblName As String = "SuggestedIndexes"

            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties _
 Implements IClsDataDefinition.GetMetaProperties
                GetMetaProperties = New Meta.DBSchema.MetaSchemaProperties
                GetMetaProperties.ActionClass.Add("SystemSettings")
            End Function

            Public ReadOnly Property TableOrViewName As String Implements IClsDataDefinition.TableOrViewName
                Get
                    Return TblName
                End Get
            End Property

            ''' <summary>
            ''' Every field is passed True as the third argument and GetType(String),
            ''' Index_Advantage included. Running this again replaces the cached collection with a
            ''' new one.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                m_DbFields = New DBFieldCollection
                m_DbFields.Add(New DBField(Me.TableOrViewName, Fields.Table_Name.ToString, True, GetType(String), , , , , , _
                                                "Name of the table that could use the index"))
                m_DbFields.Add(New DBField(Me.TableOrViewName, Fields.Equality_columns.ToString, True, GetType(String), , , , , , _
                                                "Lists the primary columns to index"))
                m_DbFields.Add(New DBField(Me.TableOrViewName, Fields.Inequality_columns.ToString, True, GetType(String), , , , , , _
                                                "Lists the secondary columns to index"))
                m_DbFields.Add(New DBField(Me.TableOrViewName, Fields.Included_columns.ToString, True, GetType(String), , , , , , _
                                                "Lists the columns who's data should be attached to the index entries"))
                m_DbFields.Add(New DBField(Me.TableOrViewName, Fields.Index_Advantage.ToString, True, GetType(String), , , , , , _
                                                "How much of an impact the index will make on data lookup.  Anything above 10,000 needs to be discussed."))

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
            ''' Default property, indexed by the enum; each Fields name must match a name added in
            ''' GetFields for the lookup to reach it.
            ''' </summary>
            Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
                Get
                    Return DataFields.Item(WhichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Fn(Fields.Table_Name, True) returns "SuggestedIndexes.Table_Name", and with False
            ''' only "Table_Name".
            ''' </summary>
            Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
                Get
                    Dim FieldName As String = WhichField.ToString
                    If IncludeTableInName Then FieldName = Me.TableOrViewName & "." & FieldName
                    Return FieldName
                End Get
            End Property

            ''' <summary>
            ''' Concatenates with no spaces and no quoting: SQLJoin(Fields.Table_Name, "=",
            ''' "'Orders'") gives "SuggestedIndexes.Table_Name='Orders'", so a string Value must
            ''' arrive already quoted.
            ''' </summary>
            Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
                Return Me.Fn(WhichField, True) & [Operator] & Value
            End Function

            ''' <summary>
            ''' GetFields and Fn both use these member names as column names through ToString, so
            ''' renaming a member renames the column everywhere.
            ''' </summary>
            Public Enum Fields
                Table_Name
                Equality_columns
                Inequality_columns
                Included_columns
                Index_Advantage
            End Enum

        End Class

    End Class

End Namespace
