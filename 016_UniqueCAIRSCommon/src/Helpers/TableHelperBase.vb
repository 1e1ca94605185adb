Imports Unique.Utilities


Namespace Helpers

    ''' <summary>
    ''' This base class is used for all table helper classes. It contains functional members that
    ''' even helper classes that DON'T use generic schemas (i.e. IClsCAIRS_Common)  will need!
    ''' </summary>
    ''' <typeparam name="S">The schema used to build the table or view</typeparam>
    ''' <remarks>All protected members should have a publicly exposed property with identical functionality</remarks>
    Public MustInherit Class TableHelperBase(Of S As {IClsDataDefinition, New})
        Inherits TableHelperGenericBase(Of IClsDataDefinition)

        'always link to the same schema schema
        Private Shared m_schemaRef As S
        ''' <summary>
        ''' One schema instance is shared by all helpers of the same S, created on first use.
        ''' </summary>
        Private Shared ReadOnly Property SharedSchemaRef As S
            Get
                If m_schemaRef Is Nothing Then m_schemaRef = New S
                Return m_schemaRef
            End Get
        End Property

        Public ReadOnly Property SchemaRef() As S
            Get
                Return TableHelperBase(Of S).SharedSchemaRef
            End Get
        End Property


        Protected Sub New(ByVal schRef As S, ByVal dtData As DataTable)
            MyBase.New(schRef, dtData)
            ' Replaces the shared schema for every helper of S, including ones built earlier.
            ' AfterTableInitialized runs inside MyBase.New, before this line, so it still sees the
            ' previous shared schema.
            TableHelperBase(Of S).m_schemaRef = schRef
        End Sub

        Protected Sub New(ByVal dtData As DataTable)
            MyBase.New(TableHelperBase(Of S).SharedSchemaRef, dtData)
        End Sub


        Protected Sub New(ByVal dsData As DataSet)
            ' Looks the table up by the schema's TableOrViewName. If the DataSet has no table of
            ' that name, the helper gets Nothing as its table.
            MyBase.New(TableHelperBase(Of S).SharedSchemaRef, dsData.Tables(TableHelperBase(Of S).SharedSchemaRef.TableOrViewName))
        End Sub

        Protected Sub New()
            MyBase.New(TableHelperBase(Of S).SharedSchemaRef, Schema.Helpers.Utility.GetDataTableFromSchema(TableHelperBase(Of S).SharedSchemaRef, False, False))
        End Sub

    End Class
End Namespace
