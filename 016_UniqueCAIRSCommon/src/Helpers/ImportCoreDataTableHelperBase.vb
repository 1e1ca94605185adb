' Gives a shared base for import helpers that sit over one table of an imported DataSet. The
' constructor checks that the table named by the schema is present. Each subclass supplies its key
' fields, its GUID column position, the fields of other tables that hold its rows, and the default
' text for result rows. Rows can be indexed by GUID and by a composite key, and both lookups use
' the same separator, so a key built from the current row matches a dictionary entry. Message
' properties format the current row's key values for result reporting.
Imports System.Data
Imports Unique.CoreBase.DataHelpers

Namespace Helpers
    ''' <summary>
    ''' Immutable pair of a table name and a column name, used to describe where values from this
    ''' helper's rows appear in other tables.
    ''' </summary>
    Public Class TableField
        Private m_strTableName As String
        Private m_strFieldName As String
        Public Sub New(ByVal p_strTableName As String, ByVal p_strFieldName As String)
            m_strTableName = p_strTableName
            m_strFieldName = p_strFieldName
        End Sub
        Public ReadOnly Property TableName() As String
            Get
                Return m_strTableName
            End Get
        End Property
        Public ReadOnly Property FieldName() As String
            Get
                Return m_strFieldName
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Use this class to override functions if needed when importing Core data.
    ''' </summary>
    ''' <remarks></remarks>
    Public MustInherit Class ImportCoreDataTableHelperBase(Of S As {New, Utilities.IClsDataDefinition})
        Inherits TableHelperBase(Of S)
        Implements IImportCoreDataTableHelper

        Public MustOverride ReadOnly Property HelperResultsDefaultDataToImportForNewRow() As String Implements IImportCoreDataTableHelper.HelperResultsDefaultDataToImportForNewRow

        ''' <summary>
        ''' Columns in other tables that hold values from this table. In ExpansionModule this is the
        ''' ExpansionModuleGUID column of SetTypeBySwitchType.
        ''' </summary>
        Public MustOverride ReadOnly Property AffectedTableFields() As TableField() Implements IImportCoreDataTableHelper.AffectedTableFields
        ''' <summary>
        ''' Column names that together identify a row by name. They drive the composite dictionary
        ''' key, UpdateKeyFields and the message text, so the array must have at least one entry.
        ''' </summary>
        Public MustOverride ReadOnly Property KeyFields() As String() Implements IImportCoreDataTableHelper.KeyFields

        Protected dsMain As DataSet
        Sub New(ByVal dsMain As DataSet)
            MyBase.New(dsMain)

            Me.dsMain = dsMain
            ' The dataset is checked against the schema's table name right after base
            ' construction, so a helper is never built over a dataset missing its table.
            If Not dsMain.Tables.Contains(Me.TableName) Then Throw New Exception("The imported data does not contain the required table '" & Me.TableName & "'")
        End Sub

#Region "Used to override base definition according to requirement"
        '' Used to override base definition according to requirement

        Public Overrides Property Table() As DataTable Implements IImportCoreDataTableHelper.Table
            Get
                ' Passes straight through to the base; the override exists so that the interface's
                ' Table and CurrentRow members are mapped onto the base properties.
                Return MyBase.Table
            End Get
            Set(ByVal Value As DataTable)
                MyBase.Table = Value
            End Set
        End Property
        Public Overrides Property CurrentRow() As DataRow Implements IImportCoreDataTableHelper.CurrentRow
            Get
                Return MyBase.CurrentRow
            End Get
            Set(ByVal Value As DataRow)
                MyBase.CurrentRow = Value
            End Set
        End Property

#End Region

        Public Overridable ReadOnly Property HelperResultsManualResolutionMessage() As String Implements IImportCoreDataTableHelper.HelperResultsManualResolutionMessage
            Get
                ' Each message appends RecordUniqueFieldsValuesHelperMessage, so the text reflects
                ' whatever row is current when the property is read.
                Return "The import data contains a conflict that must be resolved manually:  " & vbNewLine & _
                        Me.RecordUniqueFieldsValuesHelperMessage
            End Get
        End Property
        Public Overridable ReadOnly Property HelperResultsUpdateExistingOnGUIDMatchMessage() As String Implements IImportCoreDataTableHelper.HelperResultsUpdateExistingOnGUIDMatchMessage
            Get
                Return "Updated existing combination: " & vbNewLine & _
                    Me.RecordUniqueFieldsValuesHelperMessage
            End Get
        End Property
        Public Overridable ReadOnly Property HelperResultsUpdateGUIDMessage() As String Implements IImportCoreDataTableHelper.HelperResultsUpdateGUIDMessage
            Get
                Return "The matching record in CAIRS.Net database was updated with the import data." & vbNewLine & _
                                        Me.RecordUniqueFieldsValuesHelperMessage
            End Get
        End Property

        Public ReadOnly Property RecordUniqueFieldsValuesHelperMessage() As String
            Get
                Dim strVal As String

                ' Builds one "Field: 'value'" line per key field, joined by new lines. For
                ' example, keys {K1, K2} with values a and b give "K1: 'a'", a new line, then "K2:
                ' 'b'". Convert.ToString turns DBNull into "", so a null key prints as ''.
                strVal = KeyFields(0) & ": '" & Convert.ToString(Me.CurrentRow(KeyFields(0))) & "'"

                For intIndex As Integer = 1 To KeyFields.Length - 1
                    strVal &= vbNewLine & KeyFields(intIndex) & ": '" & Convert.ToString(Me.CurrentRow(KeyFields(intIndex))) & "'"
                Next

                Return strVal

            End Get
        End Property

        Protected m_posGUID As Integer
        Public Property [GUID]() As System.Guid Implements IImportCoreDataTableHelper.GUID
            Get
                ' m_posGUID is set by the subclass's AfterTableInitialized. The stored object is
                ' converted to Guid, so the column must hold a Guid value.
                Return m_drCurrent(m_posGUID)
            End Get
            Set(ByVal Value As System.Guid)
                m_drCurrent(m_posGUID) = Value
            End Set
        End Property

        Protected m_dictByName As Dictionary(Of String, DataRow)
        Protected m_dictByGuid As Dictionary(Of System.Guid, DataRow)
        ''' <summary>
        ''' Placed between the values of several key fields to form one string key. It is shared by
        ''' GetCurrentRowDictionaryKey and InitializeDictionaries, so that keys built for lookups
        ''' match stored keys.
        ''' </summary>
        Private Const m_dictSeparator As String = "/?/"

        Public ReadOnly Property DictByGuid() As Dictionary(Of System.Guid, DataRow) Implements IImportCoreDataTableHelper.DictByGuid
            Get
                Return m_dictByGuid
            End Get
        End Property
        Public ReadOnly Property DictByName() As Dictionary(Of String, DataRow) Implements IImportCoreDataTableHelper.DictByName
            Get
                Return m_dictByName
            End Get
        End Property

        Public Function GetCurrentRowDictionaryKey() As String Implements IImportCoreDataTableHelper.GetCurrentRowDictionaryKey
            ' Produces the same composite key format as DictByName for the current row, so the
            ' result can be used directly to look a row up there.
            Return Utilities.ADOMod.GetMultiStringKeyForDictionary(Me.CurrentRow, Me.KeyFields, m_dictSeparator)
        End Function

        Public Sub InitializeDictionaries() Implements IImportCoreDataTableHelper.InitializeDictionaries
            ' Builds both indexes from the whole table: one by the GUID column and one by the
            ' joined KeyFields values. DictByGuid and DictByName return Nothing until this has
            ' run.
            m_dictByGuid = Utilities.ADOMod.TransferDataTableToDictionary(m_dtData, m_dtData.Columns(m_posGUID).ColumnName)
            m_dictByName = Utilities.ADOMod.TransferDataTableToDictionaryWithMultiStringKey(m_dtData, KeyFields, m_dictSeparator)

        End Sub
        ''' <summary>
        ''' Empty hook that subclasses can override to load further name lookups.
        ''' </summary>
        Public Overridable Sub LoadAdditionalNamesDictionaries()
            ' Do nothing
        End Sub

        Public Sub UpdateKeyFields(ByVal newHelperObject As IImportCoreDataTableHelper) Implements IImportCoreDataTableHelper.UpdateKeyFields
            ' Copies every key field from the other helper's current row onto this helper's
            ' current row, so both need a current row that has columns with these names.
            For Each fld In Me.KeyFields
                Me.CurrentRow(fld) = newHelperObject.CurrentRow(fld)
            Next
        End Sub

        Public ReadOnly Property TableName() As String Implements IImportCoreDataTableHelper.TableName
            Get
                ' Comes from the schema, and the constructor uses it for its table check.
                Return Me.SchemaRef.TableOrViewName
            End Get
        End Property


    End Class
End Namespace
