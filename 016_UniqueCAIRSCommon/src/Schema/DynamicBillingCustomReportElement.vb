' Describes the database table that holds one element of a custom billing report section: its
' columns, its key, its link to the owning section and its index. Column names come from the
' Fields enum through ToString, so DBFields, DBFieldItem and Fn all resolve the same names.
' DBFields builds the column list on first read and caches it in m_DbFields. The Create* methods
' then apply constraints and an index to a DataSet that must already contain a table named
' TableName, because each one looks that table up by name.
Option Explicit On
Option Strict On

Imports Unique.Utilities

Namespace Schema

''' <summary>
''' Defines an element within a section of the custom billing report.
''' </summary>
Partial Public Class DynamicBillingCustomReportElement
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    ''' <summary>
    ''' Each member's name is used as a column name through ToString, so renaming a member also
    ''' renames the column that DBFields, DBFieldItem and Fn refer to.
    ''' </summary>
    Public Enum Fields
        GUID
        DynamicBillingCustomReportSectionGUID
        Position
        Element_Heading
        Prefix_Text
        Element_Data_Source
        Element_Data_Mask
        Replacement_Text_If_Empty
        Prompt_User_for_Value
        Suffix_Text
        ' Name the client's report setup form (FrmDynamicBillingCustomReportSetupDetail) sets on a new row when found; no column of the table holds it.
        IsFixedSize
    End Enum 'Fields

    ''' <summary>
    ''' Returns a new instance on each call, and the two action class names are the only metadata
    ''' set here.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim oProps As New Meta.DBSchema.MetaSchemaProperties

        oProps.ActionClass.Add("BillingAccount")
        oProps.ActionClass.Add("BillingReportTemplate")

        Return oProps
    End Function

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property 'TableName

    ''' <summary>
    ''' Replaces m_DbFields with a new collection and fills it, so each call discards the earlier
    ''' list; DBFields calls it only when the cache is empty. Columns are added in order with the
    ''' key GUID first, and only the GUID column leaves out the WizardEditable default and the
    ''' description.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New Utilities.DBFieldCollection

        m_dbfields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(Guid), 0))
        m_dbfields.Add(New DBField(Me.TableName, Fields.DynamicBillingCustomReportSectionGUID.ToString, True, GetType(Guid), 0, Utilities.DbFieldDefault.WizardEditable, , , , "Relates to the section"))
        m_dbfields.Add(New DBField(Me.TableName, Fields.Position.ToString, True, GetType(Int32), 0, Utilities.DbFieldDefault.WizardEditable, , , , "The position relative to the other elements.  The elements are combined in order by position, from lowest to highest."))
        m_dbfields.Add(New DBField(Me.TableName, Fields.Element_Heading.ToString, False, GetType(String), 0, Utilities.DbFieldDefault.WizardEditable, , , , String.Format("The heading for the element.  This is also used as the prompt caption when {0} is true.", Fields.Prompt_User_for_Value.ToString)))
        m_dbfields.Add(New DBField(Me.TableName, Fields.Prefix_Text.ToString, False, GetType(String), 0, Utilities.DbFieldDefault.WizardEditable, , , , "This text is always included before any data, regardless of the value."))
        ' The dropdown is built from this table's name, and unlike the section's data source
        ' column this one also carries a SchemaRelationshipFilter.
        m_dbfields.Add(New DBField(Me.TableName, Fields.Element_Data_Source.ToString, False, GetType(String), 0, Utilities.DbFieldDefault.WizardEditable, , , , "The source of the data for this element.  This value varies depending on the data source defined in the section.", , New DynamicBillingCustomReportMain.DataSourceDropdown(TableName), , New DBField.SchemaRelationshipFilter))
        m_dbfields.Add(New DBField(Me.TableName, Fields.Element_Data_Mask.ToString, False, GetType(String), 0, Utilities.DbFieldDefault.WizardEditable, , , , "A mask to transform the data value.  Masks can be combined with the pipe (|) character."))
        m_dbfields.Add(New DBField(Me.TableName, Fields.Replacement_Text_If_Empty.ToString, False, GetType(String), 0, Utilities.DbFieldDefault.WizardEditable, , , , "If the data value is empty, this is the replacement text for that value."))
        m_dbfields.Add(New DBField(Me.TableName, Fields.Prompt_User_for_Value.ToString, True, GetType(Boolean), 0, Utilities.DbFieldDefault.WizardEditable, , , , "If true, the system will prompt the user for this information every time they export data.  The prompt only occurs once at the beginning of the report."))
        m_dbfields.Add(New DBField(Me.TableName, Fields.Suffix_Text.ToString, False, GetType(String), 0, Utilities.DbFieldDefault.WizardEditable, , , , "This text is always included after any data, regardless of the value."))

        Return m_dbfields
    End Function 'GetFields    

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' Lazy cache: the first read builds the list, and later reads return that same
            ' collection instance.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property 'DBFields

    Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Makes GUID unique within the DataSet table, so that rows can be found by it and
        ' referenced by it.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Me.Fn(Fields.GUID))
    End Sub

    Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Cascading delete and update rules mean that deleting or re-keying a section row deletes
        ' or updates its element rows.
        DynamicBillingCustomReportSection.RelateToGUID(dsNew, Me.TableName, Me.Fn(Fields.DynamicBillingCustomReportSectionGUID), Rule.Cascade, Rule.Cascade)
    End Sub 'CreateForeignKeyConstraints

    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' A single non-unique index over the section link and then Position, which matches the
        ' per-section, lowest-to-highest order in which elements are combined; two elements may
        ' share a Position.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Me.Fn(Fields.DynamicBillingCustomReportSectionGUID), Me.Fn(Fields.Position))
    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            ' Reading this triggers the DBFields cache if it has not been built yet, and the
            ' lookup goes by the enum member's name.
            Return Me.DBFields.Item(WhichField.ToString)
        End Get
    End Property 'DBFieldItem

    ''' <summary>
    ''' Return field with table name if requested
    ''' </summary>
    ''' <param name="WhichField">the field</param>
    ''' <param name="IncludeTableInName">if true, prefix the response with the table name.</param>
    ''' <returns>the field string</returns>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim sReturn As String = WhichField.ToString

            ' Example: Fn(Fields.Position) gives "Position", while Fn(Fields.Position, True) gives
            ' TableName & ".Position", which is useful where column names from several tables
            ' could clash.
            If IncludeTableInName Then
                sReturn = Me.TableName & "." & sReturn
            End If

            Return sReturn
        End Get
    End Property 'Fn

    Public ReadOnly Property Description() As String
        Get
            Return "Defines an element in a dynamic billing report section."
        End Get
    End Property 'Description

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property 'VisibleToUser

End Class

End Namespace
