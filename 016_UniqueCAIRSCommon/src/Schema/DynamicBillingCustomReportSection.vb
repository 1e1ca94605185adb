' Describes the table that holds the sections of a custom billing report, each linked to a main
' report record and ordered by Position. It follows the same pattern as the element table:
' enum-named columns, a DBFields list built once and cached in m_DbFields, and Create* methods.
' Those methods add a unique GUID, a cascading key to the main record and a lookup index to a
' DataSet that already holds the table. Its two shared helpers let the element table point a
' foreign key at a section's GUID and describe that link for navigation.
Option Explicit On
Option Strict On

Imports Unique.Utilities

Namespace Schema

''' <summary>
''' Defines a section of text or tabular data.
''' </summary>
Partial Public Class DynamicBillingCustomReportSection
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    ''' <summary>
    ''' Member names become column names through ToString, so they must match the columns that
    ''' GetFields adds and that the stored table holds.
    ''' </summary>
    Public Enum Fields
        GUID
        DynamicBillingCustomReportMainGUID
        Position
        Header_Text
        Section_Data_Source
        Blank_Lines_After_Data
        Section_Style
    End Enum 'Fields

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
    ''' Rebuilds the collection on each call and stores it in m_DbFields before returning it;
    ''' DBFields calls it only when the cache is empty.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New Utilities.DBFieldCollection

        m_dbfields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(Guid), 0))
        m_dbfields.Add(New DBField(Me.TableName, Fields.DynamicBillingCustomReportMainGUID.ToString, True, GetType(Guid), 0, Utilities.DbFieldDefault.WizardEditable, , , , "Relates to the main custom report record."))
        m_dbfields.Add(New DBField(Me.TableName, Fields.Position.ToString, True, GetType(Int32), 0, Utilities.DbFieldDefault.WizardEditable, , , , "The position of this section relative to other sections in this report."))
        m_dbfields.Add(New DBField(Me.TableName, Fields.Header_Text.ToString, False, GetType(String), 0, Utilities.DbFieldDefault.WizardEditable, , , , "The heading for this section, if any.  This text will appear at the top of the section."))
        ' Unlike the element table's data source column, this dropdown has no relationship filter;
        ' the value chosen here is what the element's data source choices are described as
        ' depending on.
        m_dbfields.Add(New DBField(Me.TableName, Fields.Section_Data_Source.ToString, False, GetType(String), 0, Utilities.DbFieldDefault.WizardEditable, , , , "The source of the data for this section.  This value has predefined custom dropdown values.", , New DynamicBillingCustomReportMain.DataSourceDropdown(TableName)))
        m_dbfields.Add(New DBField(Me.TableName, Fields.Blank_Lines_After_Data.ToString, False, GetType(Int32), 0, Utilities.DbFieldDefault.WizardEditable, , , , "The number of blank lines after all data has been reported.  The default is zero if not provided."))
        ' Stored as a Byte and edited through a dropdown generated from the SectionStyle enum, so
        ' the choices offered follow that enum's members.
        m_dbfields.Add(New DBField(Me.TableName, Fields.Section_Style.ToString, False, GetType(Byte), 0, Utilities.DbFieldDefault.WizardEditable, , , , "The way that the section is rendered (Tabular_Record_with_Header: One row per line with column headings. Raw_Text: The text is all on one line, unless there is an explicit line break.  The data is output in the following order: Prefix Text, Column header, source data (or empty replacement text), text suffix.", , New DBField.EnumDropdownManagerClass(Of Unique.DTO.Table.DynamicBillingCustomReportSection.SectionStyle)))

        Return m_dbfields
    End Function 'GetFields    

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' Same lazy cache as in the element table: the list is built on first read and reused
            ' after that.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property 'DBFields

    Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Me.Fn(Fields.GUID))
    End Sub

    Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Cascade rules mean that deleting a main report record deletes its sections, and the
        ' element table's own cascade then deletes their elements too.
        DynamicBillingCustomReportMain.RelateToGUID(dsNew, Me.TableName, Me.Fn(Fields.DynamicBillingCustomReportMainGUID), Rule.Cascade, Rule.Cascade)
    End Sub 'CreateForeignKeyConstraints

    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' The index on the main-record link and then Position serves reading one report's sections
        ' in order.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Me.Fn(Fields.DynamicBillingCustomReportMainGUID), Me.Fn(Fields.Position))
    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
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

            ' Example: Fn(Fields.Header_Text, True) yields TableName & ".Header_Text", while
            ' without the flag it is just "Header_Text".
            If IncludeTableInName Then
                sReturn = Me.TableName & "." & sReturn
            End If

            Return sReturn
        End Get
    End Property 'Fn

    Public ReadOnly Property Description() As String
        Get
            Return "Defines a section in a dynamic billing custom report."
        End Get
    End Property 'Description

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property 'VisibleToUser

    ''' <summary>
    ''' Called from a child table's CreateForeignKeyConstraints, where the element table passes its
    ''' section link column, so that p_GUIDFieldToRelate in p_TableToRelate references this table's
    ''' GUID. A temporary instance supplies TableName and the GUID column name because those members
    ''' are not Shared. Both tables must already be in p_dsNew.
    ''' </summary>
    Friend Shared Sub RelateToGUID(p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
        Dim oDef As New DynamicBillingCustomReportSection
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, oDef.TableName, p_GUIDFieldToRelate, oDef.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub

    ''' <summary>
    ''' Builds a relationship keyed on this table's GUID, with Header_Text as the only listed
    ''' display column, so a section is shown by its heading when the relationship is navigated.
    ''' </summary>
    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
        Dim oDef As New DynamicBillingCustomReportSection
        Return New DBField.SchemaRelationship(oDef, Fields.GUID.ToString, New String() {Fields.Header_Text.ToString}) ' A list of fields from this table that will be shown when navigating the relationship
    End Function

End Class

End Namespace
