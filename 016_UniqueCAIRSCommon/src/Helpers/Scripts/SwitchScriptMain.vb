' Import helpers for three switch script and setting tables, all built on the generic import base
' class bound to a shared DataSet. Each one finds its GUID column position after the table is
' bound, names its key columns, and builds a comma-separated label from the current row.
' SwitchScriptMain names the script code and parameter tables as dependents.
' SwitchSettingDefinition and SwitchScriptRelease report no dependent tables by returning Nothing.
Imports System.Data
Imports System.Windows.Forms
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.Utilities.GlobalCode
Namespace Helpers.Scripts
''' <summary>
''' Summary description for SwitchScriptMain.
''' </summary>
Public Class SwitchScriptMain

    Inherits ImportCoreDataTableHelperBase(Of CAIRS.Common.Schema.SwitchScriptMain)

#Region " Constructors & Initializers "

    Public Sub New(ByVal dsMain As DataSet)
        MyBase.New(dsMain)
    End Sub

    ''' <summary>
    ''' Override function to handle the after initialization procedure
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub AfterTableInitialized()

        ' Without a bound table there is no column to locate, and m_posGUID is left unchanged.
        If (m_dtData Is Nothing = True) Then
            Exit Sub            'Return
        End If

        'Get the GUID column position
        m_posGUID = GetColumnPosition(SchemaRef.Fn(CAIRS.Common.Schema.SwitchScriptMain.Fields.GUID))

    End Sub

#End Region ' Constructors & Initializers

    Public Overrides ReadOnly Property [KeyFields]() As String()
        Get
            ' Category plus name form the key, so the same script name may appear under different
            ' categories.
            Return {SchemaRef.Fn(CAIRS.Common.Schema.SwitchScriptMain.Fields.Script_Category), SchemaRef.Fn(CAIRS.Common.Schema.SwitchScriptMain.Fields.Script_Name)}
        End Get
    End Property

    Public Overrides ReadOnly Property [AffectedTableFields]() As TableField()
        Get
            Dim SwitchScriptCodeTableSchema As New CAIRS.Common.Schema.SwitchScriptCode
            Dim SwitchScriptParameterTableSchema As New CAIRS.Common.Schema.SwitchScriptParameter
            ' Both SwitchScriptCode and SwitchScriptParameter refer to a script through their
            ' ScriptGUID column. The schema objects are created on each read only to get table and
            ' column names.
            Dim dataFieldList As TableField() = {New TableField(SwitchScriptCodeTableSchema.TableName, SwitchScriptCodeTableSchema.Fn(CAIRS.Common.Schema.SwitchScriptCode.Fields.ScriptGUID)),
                                                          New TableField(SwitchScriptParameterTableSchema.TableName, SwitchScriptParameterTableSchema.Fn(CAIRS.Common.Schema.SwitchScriptParameter.Fields.ScriptGUID))}
            Return dataFieldList
        End Get
    End Property

    Public Overrides ReadOnly Property [HelperResultsDefaultDataToImportForNewRow]() As String
        Get
            ' The label is "category, name": category "C" and name "N" give "C, N". DBNull parts
            ' become empty text.
            Return Convert.ToString(CurrentRow.Item(SchemaRef.Fn(CAIRS.Common.Schema.SwitchScriptMain.Fields.Script_Category))) & ", " & Convert.ToString(CurrentRow.Item(SchemaRef.Fn(CAIRS.Common.Schema.SwitchScriptMain.Fields.Script_Name)))
        End Get
    End Property

End Class

''' <summary>
''' Summary description for SwitchSettingDefinition.
''' </summary>
Public Class SwitchSettingDefinition

    Inherits ImportCoreDataTableHelperBase(Of CAIRS.Common.Schema.SwitchSettingDefinition)

#Region " Constructors & Initializers "

    Public Sub New(ByVal dsMain As DataSet)
        MyBase.New(dsMain)
    End Sub

    ''' <summary>
    ''' Override function to handle the after initialization procedure
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub AfterTableInitialized()

        ' Same guard as SwitchScriptMain: with no bound table the GUID position is not looked up.
        If (m_dtData Is Nothing = True) Then
            Exit Sub            'Return
        End If

        'Get the GUID column position
        m_posGUID = GetColumnPosition(SchemaRef.Fn(CAIRS.Common.Schema.SwitchSettingDefinition.Fields.GUID))

    End Sub

#End Region ' Constructors & Initializers

    Public Overrides ReadOnly Property [KeyFields]() As String()
        Get
            ' Type, category and name together form the key, so one setting name can repeat across
            ' categories or types.
            Return {SchemaRef.Fn(CAIRS.Common.Schema.SwitchSettingDefinition.Fields.Setting_Type), SchemaRef.Fn(CAIRS.Common.Schema.SwitchSettingDefinition.Fields.Setting_Category), SchemaRef.Fn(CAIRS.Common.Schema.SwitchSettingDefinition.Fields.Setting_Name)}
        End Get
    End Property

    Public Overrides ReadOnly Property [AffectedTableFields]() As TableField()
        Get
            ' Returns Nothing rather than an empty array, so the base class gets no list of
            ' referring columns for this table.
            Return Nothing
        End Get
    End Property

    Public Overrides ReadOnly Property [HelperResultsDefaultDataToImportForNewRow]() As String
        Get
            ' The label is "setting type, category, name", with the type shown through
            ' SettingType.
            Return SettingType & ", " & Convert.ToString(CurrentRow.Item(SchemaRef.Fn(CAIRS.Common.Schema.SwitchSettingDefinition.Fields.Setting_Category))) & ", " & Convert.ToString(CurrentRow.Item(SchemaRef.Fn(CAIRS.Common.Schema.SwitchSettingDefinition.Fields.Setting_Name)))
        End Get
    End Property

    ReadOnly Property SettingType As String
        Get
            ' Uses CType then ToString. A defined value gives the member name, while an undefined
            ' one gives its number as text, so a stored 99 with no member reads "99".
            Return CType(CurrentRow.Item(SchemaRef.Fn(CAIRS.Common.Schema.SwitchSettingDefinition.Fields.Setting_Type)), Unique.DTO.Table.SwitchSettingDefinition.SettingType).ToString
        End Get
    End Property
End Class
''' <summary>
''' Summary description for SwitchScriptRelease.
''' </summary>
Public Class SwitchScriptRelease

    Inherits ImportCoreDataTableHelperBase(Of CAIRS.Common.Schema.SwitchScriptRelease)

#Region " Constructors & Initializers "

    Public Sub New(ByVal dsMain As DataSet)
        MyBase.New(dsMain)
    End Sub

    ''' <summary>
    ''' Override function to handle the after initialization procedure
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub AfterTableInitialized()

        If (m_dtData Is Nothing = True) Then
            Exit Sub            'Return
        End If

        'Get the GUID column position
        m_posGUID = GetColumnPosition(SchemaRef.Fn(CAIRS.Common.Schema.SwitchScriptRelease.Fields.GUID))

    End Sub

#End Region ' Constructors & Initializers

    Public Overrides ReadOnly Property [KeyFields]() As String()
        Get
            ' Release_Number alone is the key, so each release number counts once.
            Return {SchemaRef.Fn(CAIRS.Common.Schema.SwitchScriptRelease.Fields.Release_Number)}
        End Get
    End Property

    Public Overrides ReadOnly Property [AffectedTableFields]() As TableField()
        Get
            ' As in SwitchSettingDefinition, Nothing means no referring columns are reported.
            Return Nothing
        End Get
    End Property

    Public Overrides ReadOnly Property [HelperResultsDefaultDataToImportForNewRow]() As String
        Get
            ' The label is the release number alone, with DBNull shown as empty text.
            Return Convert.ToString(CurrentRow.Item(SchemaRef.Fn(CAIRS.Common.Schema.SwitchScriptRelease.Fields.Release_Number)))
        End Get
    End Property

End Class
End Namespace
